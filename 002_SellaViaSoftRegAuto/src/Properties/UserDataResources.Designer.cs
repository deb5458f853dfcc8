using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Diagnostics;
using System.Globalization;
using System.Resources;
using System.Runtime.CompilerServices;

namespace SellaVia.SoftReg.Auto.Properties
{
    [GeneratedCode("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"), DebuggerNonUserCode]
    internal class UserDataResources
    {
        internal static string ConsentToUsePersonalData
        {
            get
            {
                return global::SellaVia.SoftReg.Auto.Properties.UserDataResources.ResourceManager.GetString("ConsentToUsePersonalData", global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceCulture);
            }
        }

        internal static string Copy
        {
            get
            {
                return global::SellaVia.SoftReg.Auto.Properties.UserDataResources.ResourceManager.GetString("Copy", global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceCulture);
            }
        }

        internal static string EMail
        {
            get
            {
                return global::SellaVia.SoftReg.Auto.Properties.UserDataResources.ResourceManager.GetString("EMail", global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceCulture);
            }
        }

        internal static string FirstName
        {
            get
            {
                return global::SellaVia.SoftReg.Auto.Properties.UserDataResources.ResourceManager.GetString("FirstName", global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceCulture);
            }
        }

        internal static string LastName
        {
            get
            {
                return global::SellaVia.SoftReg.Auto.Properties.UserDataResources.ResourceManager.GetString("LastName", global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceCulture);
            }
        }

        internal static string MyData
        {
            get
            {
                return global::SellaVia.SoftReg.Auto.Properties.UserDataResources.ResourceManager.GetString("MyData", global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceCulture);
            }
        }

        internal static string OptionalDataHeader
        {
            get
            {
                return global::SellaVia.SoftReg.Auto.Properties.UserDataResources.ResourceManager.GetString("OptionalDataHeader", global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceCulture);
            }
        }

        internal static string Phone
        {
            get
            {
                return global::SellaVia.SoftReg.Auto.Properties.UserDataResources.ResourceManager.GetString("Phone", global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceCulture);
            }
        }

        internal static string PleaseEnterYourContactInformations
        {
            get
            {
                return global::SellaVia.SoftReg.Auto.Properties.UserDataResources.ResourceManager.GetString("PleaseEnterYourContactInformations", global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceCulture);
            }
        }

        internal static string PostalCode
        {
            get
            {
                return global::SellaVia.SoftReg.Auto.Properties.UserDataResources.ResourceManager.GetString("PostalCode", global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceCulture);
            }
        }

        internal static string Salutation
        {
            get
            {
                return global::SellaVia.SoftReg.Auto.Properties.UserDataResources.ResourceManager.GetString("Salutation", global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceCulture);
            }
        }

        internal static string Salutation_Female
        {
            get
            {
                return global::SellaVia.SoftReg.Auto.Properties.UserDataResources.ResourceManager.GetString("Salutation_Female", global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceCulture);
            }
        }

        internal static string Salutation_Male
        {
            get
            {
                return global::SellaVia.SoftReg.Auto.Properties.UserDataResources.ResourceManager.GetString("Salutation_Male", global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceCulture);
            }
        }

        internal static string StreetNo
        {
            get
            {
                return global::SellaVia.SoftReg.Auto.Properties.UserDataResources.ResourceManager.GetString("StreetNo", global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceCulture);
            }
        }

        internal static string UserData_EmailAddress_Caption
        {
            get
            {
                return global::SellaVia.SoftReg.Auto.Properties.UserDataResources.ResourceManager.GetString("UserData_EmailAddress_Caption", global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceCulture);
            }
        }

        internal static string UserData_EmailAdress
        {
            get
            {
                return global::SellaVia.SoftReg.Auto.Properties.UserDataResources.ResourceManager.GetString("UserData_EmailAdress", global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceCulture);
            }
        }

        internal static string UserId
        {
            get
            {
                return global::SellaVia.SoftReg.Auto.Properties.UserDataResources.ResourceManager.GetString("UserId", global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceCulture);
            }
        }

        internal static string UserIdHeader
        {
            get
            {
                return global::SellaVia.SoftReg.Auto.Properties.UserDataResources.ResourceManager.GetString("UserIdHeader", global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceCulture);
            }
        }

        internal static string UseWebServiceDescription
        {
            get
            {
                return global::SellaVia.SoftReg.Auto.Properties.UserDataResources.ResourceManager.GetString("UseWebServiceDescription", global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceCulture);
            }
        }

        internal static string Webservice
        {
            get
            {
                return global::SellaVia.SoftReg.Auto.Properties.UserDataResources.ResourceManager.GetString("Webservice", global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceCulture);
            }
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        internal static ResourceManager ResourceManager
        {
            get
            {
                if (object.ReferenceEquals(global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceMan, null))
                {
                    global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceMan = new ResourceManager("SellaVia.SoftReg.Auto.Properties.UserDataResources", typeof(global::SellaVia.SoftReg.Auto.Properties.UserDataResources).Assembly);
                }
                return global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceMan;
            }
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        internal static CultureInfo Culture
        {
            get
            {
                return global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceCulture;
            }
            set
            {
                global::SellaVia.SoftReg.Auto.Properties.UserDataResources.resourceCulture = value;
            }
        }

        internal UserDataResources()
        {
        }

        private static ResourceManager resourceMan;

        private static CultureInfo resourceCulture;
    }
}
