using System;
using System.Windows.Data;

namespace SellaVia.SoftReg.Auto.Converter
{
    /// <summary>
    /// This converter derives the Width of the Header of a GroupBox
    /// from a given width
    /// </summary>
    internal class GroupBoxHeaderWidthConverter : IValueConverter
    {
        public object Convert(object value, Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            double number;

            // The value must not be null, and parsing uses the current culture. For example, 300
            // gives 250, and anything below 100 gives the floor of 50.
            if (Double.TryParse(value.ToString(), out number))
            {
                return Math.Max(50, number - 50);
            }

            // Input that cannot be parsed gets 200.
            return 200;
        }
        
        public object ConvertBack(object value, Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            throw new NotSupportedException();
        }
    }
}
