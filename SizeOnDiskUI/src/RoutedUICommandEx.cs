/*
 * A routed UI command that also carries an image for buttons and menu items. Every shorter
 * constructor passes defaults on to the six-argument one, which loads the image from an
 * application pack URI and registers a key gesture.
 */
using System;
using System.Windows.Input;
using System.Windows.Media;
using System.Windows.Media.Imaging;

namespace SizeOnDisk.UI
{
    /// <summary>
    /// An extension of RoutedUICommand that also holds an image for UI buttons
    /// </summary>
    public class RoutedUICommandEx : RoutedUICommand
    {
        private ImageSource _image;

        public RoutedUICommandEx()
            : base()
        {

        }

        public RoutedUICommandEx(string text, string name, Type ownerType)
            : this(text, name, ownerType, string.Empty, Key.None, ModifierKeys.None)
        {

        }

        public RoutedUICommandEx(string text, string name, Type ownerType, Key key)
            : this(text, name, ownerType, string.Empty, key, ModifierKeys.None)
        {

        }

        public RoutedUICommandEx(string text, string name, Type ownerType, Key key, ModifierKeys modifierKeys)
            : this(text, name, ownerType, string.Empty, key, modifierKeys)
        {

        }


        public RoutedUICommandEx(string text, string name, Type ownerType, string imageResourceUri)
            : this(text, name, ownerType, imageResourceUri, Key.None, ModifierKeys.None)
        {

        }

        public RoutedUICommandEx(string text, string name, Type ownerType, string imageResourceUri, Key key)
            : this(text, name, ownerType, imageResourceUri, key, ModifierKeys.None)
        {

        }

        public RoutedUICommandEx(string text, string name, Type ownerType, string imageResourceUri, Key key, ModifierKeys modifierKeys)
            : base(text, name, ownerType)
        {
            if (imageResourceUri != string.Empty)
            {
                _image = new BitmapImage(new Uri(string.Format("pack://application:,,,{0}", imageResourceUri)));
            }
            
            // With Key.None no gesture is added, so modifier keys alone never register a shortcut.
            if (key != Key.None)
            {
                InputGestures.Add(new KeyGesture(key, modifierKeys));
            }
        }

        /// <summary>
        /// MenuButton and ToolBarButton read this when coercing their icon or content, wrapping it
        /// in an AutoGreyableImage.
        /// </summary>
        public ImageSource Image
        {
            get { return _image; }
            set { _image = value; }
        }
    }
}
