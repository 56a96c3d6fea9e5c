using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Input;

namespace SizeOnDisk.UI
{	
    /// <summary>
    /// This class extends Button and behaves like it, except that
    /// it uses the Image from its Command as its content
    /// if Content is not otherwise set, or else the Command's text.
    /// 
    /// ToolBarButton gets its style from the ToolBar's button style, rather
    /// than the [Button] Type.
    /// </summary>
    public class ToolBarButton : Button
    {
        /// <summary>
        /// Class constructor.
        /// </summary>
        static ToolBarButton()
        {
            // Registering the change callback for this type makes any new Command re-run the
            // Content coercion below.
            CommandProperty.AddOwner(typeof(ToolBarButton), new FrameworkPropertyMetadata(null,
                                                                                          new PropertyChangedCallback(OnCommandChanged)));
            // With a null default and a coerce callback, an unset Content is still coerced, so it
            // can come from the Command.
            ContentControl.ContentProperty.OverrideMetadata(typeof(ToolBarButton), new FrameworkPropertyMetadata(null, new CoerceValueCallback(CoerceContent)));
            // Looks up the ToolBar's button style instead of the plain Button style.
            DefaultStyleKeyProperty.OverrideMetadata(typeof(ToolBarButton), new FrameworkPropertyMetadata(ToolBar.ButtonStyleKey));
        }

        /// <summary>
        /// This is the handler for the CommandProperty's changed event.
        /// </summary>
        private static void OnCommandChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
        {
            var toolBarButton = ((ToolBarButton)d);
            toolBarButton.OnCommandChanged((ICommand)e.OldValue, (ICommand)e.NewValue);
        }

        private void OnCommandChanged(ICommand oldCommand, ICommand newCommand)
        {
            // Re-coerces so the Content follows a Command that is set or replaced after the
            // Content was first worked out.
            CoerceValue(ContentProperty);
        }

        /// <summary>
        /// This is the handler for coercing the Content to be the Command's Image.
        /// </summary>
        private static object CoerceContent(DependencyObject d, object value)
        {
            var toolBarButton = ((ToolBarButton)d);

            // A Content set explicitly always wins over anything taken from the Command.
            if (value != null)
                return value;

            var routedUICommandEx = toolBarButton.Command as RoutedUICommandEx;
            if (routedUICommandEx != null && routedUICommandEx.Image != null)
            {
                return new AutoGreyableImage { Source = routedUICommandEx.Image };
            }

            // This also covers a RoutedUICommandEx without an image, which then shows its Text.
            var routedUiCommand = toolBarButton.Command as System.Windows.Input.RoutedUICommand;
            if (routedUiCommand != null)
                return routedUiCommand.Text;

            // There is no Command, or it is not a RoutedUICommand, so the Content stays null.
            return value;
        }
    }
}
