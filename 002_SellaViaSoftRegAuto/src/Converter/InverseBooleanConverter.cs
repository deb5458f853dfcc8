/*
 * Negates a bool for one-way WPF bindings, such as enabling a control while a flag is false.
 */
using System;
using System.Windows.Data;

namespace SellaVia.SoftReg.Auto.Converter
{
    [ValueConversion(typeof(bool), typeof(bool))]
    public class InverseBooleanConverter : IValueConverter
    {
        public object Convert(object value, Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            // target Type ist bool
            if (targetType != typeof(bool))
                throw new InvalidOperationException("The target must be bool.");

            // A null or non-bool value throws on the cast.
            return !(bool)value;
        }

        /// <summary>
        /// Writing back throws, so two-way bindings cannot use this converter.
        /// </summary>
        public object ConvertBack(object value, Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            throw new NotSupportedException();
        }
    }
}
