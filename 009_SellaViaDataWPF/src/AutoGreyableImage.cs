/*
 * Greys out an image whenever the control is disabled and restores the colour image when it is
 * enabled again, driven by a callback attached to the inherited IsEnabled property. The grey copy
 * is rebuilt from the current source's URI, and the colour bitmap becomes the opacity mask so that
 * transparent areas stay transparent.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media.Imaging;
using System.Windows.Media;

namespace SellaVia.Data.WPF
{
    public class AutoGreyableImage : Image
    {
        static AutoGreyableImage()
        {
            // Overriding the metadata for this type only leaves IsEnabled on other elements
            // untouched, and the default of true means a new image starts in colour.
            UIElement.IsEnabledProperty.OverrideMetadata(
            typeof(AutoGreyableImage),
             new FrameworkPropertyMetadata(true, new PropertyChangedCallback(OnAutoGreyScaleImageIsEnabledPropertyChanged)));
        }
        private static void OnAutoGreyScaleImageIsEnabledPropertyChanged(DependencyObject source, DependencyPropertyChangedEventArgs args)
        {
            AutoGreyableImage ctl = source as AutoGreyableImage;
            Boolean NewValue = Convert.ToBoolean(args.NewValue);

            try
            {
                if (ctl != null)
                {
                    if (ctl.Source != null)
                    {
                        if (NewValue == false)
                        {
                            // Reloading from the source's string form needs that string to be an
                            // absolute URI; otherwise the Uri constructor throws, and the empty
                            // catch leaves the image as it was.
                            BitmapImage image = new BitmapImage(new Uri(ctl.Source.ToString()));
                            ctl.Source = new FormatConvertedBitmap(image,
                                              PixelFormats.Gray32Float, null, 0);
                            ctl.OpacityMask = new ImageBrush(image);
                        }
                        else
                        {
                            // Unwraps the grey converter to get back the bitmap that was loaded
                            // when the control was disabled.
                            ctl.Source = (ctl.Source as FormatConvertedBitmap).Source;
                            ctl.OpacityMask = null;
                        }
                    }
                }
            }
            catch (Exception)
            {
            }
        }
    }
}
