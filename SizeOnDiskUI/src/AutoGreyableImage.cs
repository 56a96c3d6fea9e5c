/*
 * An Image that shows a grey, slightly faded copy of its picture while disabled and the colour
 * picture when enabled, switched by a callback that runs when IsEnabled changes.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media.Imaging;
using System.Windows.Media;

namespace SizeOnDisk.UI
{
    public class AutoGreyableImage : Image
    {
      static AutoGreyableImage()
      {
        IsEnabledProperty.OverrideMetadata(typeof(AutoGreyableImage), new FrameworkPropertyMetadata(true,
          new PropertyChangedCallback(OnAutoGreyScaleImageIsEnabledPropertyChanged)));
      }

      static void OnAutoGreyScaleImageIsEnabledPropertyChanged(DependencyObject source, DependencyPropertyChangedEventArgs args)
      {
        AutoGreyableImage img = source as AutoGreyableImage;
        bool isEnabled = Convert.ToBoolean(args.NewValue);

        if (img != null)
        {
          if (!isEnabled)
          {
            BitmapImage greyableImage = new BitmapImage(new Uri(img.Source.ToString()));
            
            // The grey pixel format carries no alpha, so the colour bitmap is reused as an opacity
            // mask to keep the picture's transparent areas see-through.
            img.Source = new FormatConvertedBitmap(greyableImage, PixelFormats.Gray32Float, null, 0);
            img.OpacityMask = new ImageBrush(greyableImage);
            img.Opacity = 0.8;
          }
          else
          {
            // Unwraps the grey converter back to the colour BitmapImage that was loaded when the
            // image was disabled.
            img.Source = ((FormatConvertedBitmap)img.Source).Source;
            img.OpacityMask = null;
            img.Opacity = 1.0;
          }
        }
      }
    }
}
