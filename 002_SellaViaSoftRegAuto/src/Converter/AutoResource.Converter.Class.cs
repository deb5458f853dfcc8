using System;
using System.Windows.Controls;
using System.Windows.Data;

namespace SellaVia.SoftReg.Auto.Converter
{
    /// <summary>
    /// This Class converts a Culture Info to the Image of the matching flag.
    /// </summary>
    internal class FlagsConverter : IValueConverter
    {
        ///<summary>
        /// Constructor
        ///</summary>
	    public FlagsConverter()
	    {
	    }

        /// <summary>
        /// This Method is called by WPF for coverting from a one type to another.
        /// 
        /// The Method is used by WPF automatically - normally it does not have to be called by the user.
        /// </summary>
        public object Convert(object value, Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            // Any value that is not a CultureInfo, including null, falls through to UnsetValue.
            var cultureInfo = value as System.Globalization.CultureInfo;
            if (cultureInfo != null)
            {
                // ToString gives the culture name, so matching is exact and case-sensitive. A
                // neutral culture such as "de", or any unlisted one, gets no flag.
                switch (cultureInfo.ToString())
                {
                    case "en-US":
                        return Design.Images.Media.Flags_32x24.USA;
                    case "de-DE":
                        return Design.Images.Media.Flags_32x24.GER;
                    case "nb-NO":
                        return Design.Images.Media.Flags_32x24.NOR;
                    case "zh-CN":
                        return Design.Images.Media.Flags_32x24.CN;
                    case "nl-NL":
                        return Design.Images.Media.Flags_32x24.NL;
                    case "pl-PL":
                        return Design.Images.Media.Flags_32x24.PL;
                    case "en-GB":
                        return Design.Images.Media.Flags_32x24.GBR;
                    case "cs-CZ":
                        return Design.Images.Media.Flags_32x24.CSR;
                    case "es-ES":
                        return Design.Images.Media.Flags_32x24.SPA;
                    case "fr-FR":
                        return Design.Images.Media.Flags_32x24.FRA;
                    // This name uses the same flag as de-DE.
                    case "EC2D":
                        return Design.Images.Media.Flags_32x24.GER;
                    case "it-IT":
                        return Design.Images.Media.Flags_32x24.ITA;
                    case "ru-RU":
                        return Design.Images.Media.Flags_32x24.RU;
                }
            }
            // UnsetValue tells WPF that no value was produced, so the binding's FallbackValue or
            // the property default is used.
            return System.Windows.DependencyProperty.UnsetValue;
        }

        /// <summary>
        /// Only one-way bindings are supported.
        /// </summary>
        public object ConvertBack(object value, Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            throw new NotSupportedException();
        }
    }
}
