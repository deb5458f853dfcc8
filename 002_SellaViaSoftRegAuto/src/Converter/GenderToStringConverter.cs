/*
 * Turns a Gender value into its localized salutation for WPF bindings; converting back is not
 * supported.
 */
using SellaVia.SoftReg.Auto.Class;
using SellaVia.SoftReg.Auto.Properties;
using System;
using System.Windows.Data;

namespace SellaVia.SoftReg.Auto.Converter
{
    [ValueConversion(typeof(Gender), typeof(string))]
    public class GenderToStringConverter : IValueConverter
    {
        public object Convert(object value, Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            // A null value throws on this cast. Any value other than male or female shows as an
            // empty string.
            switch ((Gender)value)
            {
                case Gender.male:
                    return UserDataResources.Salutation_Male;
                case Gender.female:
                    return UserDataResources.Salutation_Female;
                default:
                    return string.Empty;
            }
        }

        public object ConvertBack(object value, Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            throw new NotSupportedException();
        }
    }
}
