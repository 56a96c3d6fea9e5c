using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Controls.Primitives;

namespace SizeOnDisk.UI
{
    /// <summary>
    /// This class extends MenuItem and behaves like it, except that
    /// it uses the Image from its Command as its icon
    /// if Icon is not otherwise set.
    /// </summary>
    public class MenuButton : MenuItem
    {
        static MenuButton()
        {
            ButtonBase.CommandProperty.AddOwner(typeof(MenuButton), new FrameworkPropertyMetadata(null,
                                                                   new PropertyChangedCallback(OnCommandChanged)));
            // The null default plus coercion lets an unset Icon be filled from the Command's
            // image.
            MenuItem.IconProperty.OverrideMetadata(typeof(MenuButton), new FrameworkPropertyMetadata(null,
                                                                   new CoerceValueCallback(CoerceIcon)));
        }

        /// <summary>
        /// This is the handler for the CommandProperty's changed event.
        /// </summary>
        private static void OnCommandChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
        {
            var menuButton = ((MenuButton)d);
            menuButton.OnCommandChanged((ICommand)e.OldValue, (ICommand)e.NewValue);
        }

        private void OnCommandChanged(ICommand oldCommand, ICommand newCommand)
        {
            // Re-coerces so the Icon follows a Command that is assigned or replaced later.
            CoerceValue(IconProperty);
        }

        /// <summary>
        /// This is the handler for coercing the Icon to be the Command's Image.
        /// </summary>
        private static object CoerceIcon(DependencyObject d, object value)
        {
            var menuButton = ((MenuButton)d);

            // An Icon set explicitly is kept as it is.
            if (value != null)
                return value;

            var routedUICommandEx = menuButton.Command as RoutedUICommandEx;
            if (routedUICommandEx != null && routedUICommandEx.Image != null)
            {
                // Every coercion builds a new image, so it can grey out with the menu item when
                // that is disabled.
                return new AutoGreyableImage { Source = routedUICommandEx.Image };
            }

            // Unlike ToolBarButton there is no text fallback, so the Icon stays null.
            return value;
        }
    }
}
