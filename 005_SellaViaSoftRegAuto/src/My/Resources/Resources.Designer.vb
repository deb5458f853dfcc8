Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SellaVia.SoftRegAuto.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ApparentlyNoNetworkConnection() As String
            Get
                Return ResourceManager.GetString("ApparentlyNoNetworkConnection", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Ball_blue() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Ball_blue", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Ball_green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Ball_green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Ball_red() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Ball_red", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Ball_yellow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Ball_yellow", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property btnEmail_Offline_Registration() As String
            Get
                Return ResourceManager.GetString("btnEmail_Offline_Registration", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property btnHelp_NotImplementedYet() As String
            Get
                Return ResourceManager.GetString("btnHelp_NotImplementedYet", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanNotWrite_NoFileNameSpecified() As String
            Get
                Return ResourceManager.GetString("CanNotWrite_NoFileNameSpecified", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanNotWrite_UnauthorizedException() As String
            Get
                Return ResourceManager.GetString("CanNotWrite_UnauthorizedException", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Check() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Check", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CN() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CN", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Configuration() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Configuration", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property copy() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copy", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CreatingEMailFailed() As String
            Get
                Return ResourceManager.GetString("CreatingEMailFailed", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CZ() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CZ", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property DataPrivacyStatement() As String
            Get
                Return ResourceManager.GetString("DataPrivacyStatement", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DE", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property DoYouWantToAlternativelyRequest() As String
            Get
                Return ResourceManager.GetString("DoYouWantToAlternativelyRequest", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property edit_property_32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("edit_property_32x32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Email_Body() As String
            Get
                Return ResourceManager.GetString("Email_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Email_DoNotChangeText() As String
            Get
                Return ResourceManager.GetString("Email_DoNotChangeText", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Email_No_Newsletter() As String
            Get
                Return ResourceManager.GetString("Email_No_Newsletter", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Email_SoftwareRegistration_DE() As String
            Get
                Return ResourceManager.GetString("Email_SoftwareRegistration_DE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Email_Subject() As String
            Get
                Return ResourceManager.GetString("Email_Subject", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Email_TheAnswerCouldNotBeProcessed() As String
            Get
                Return ResourceManager.GetString("Email_TheAnswerCouldNotBeProcessed", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Email_Yes_Newsletter() As String
            Get
                Return ResourceManager.GetString("Email_Yes_Newsletter", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Error_EmailPattern() As String
            Get
                Return ResourceManager.GetString("Error_EmailPattern", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Error_EmailRequired() As String
            Get
                Return ResourceManager.GetString("Error_EmailRequired", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Error_img() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Error_img", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ErrorProviderConsentNotObtained() As String
            Get
                Return ResourceManager.GetString("ErrorProviderConsentNotObtained", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ES() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ES", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property fax() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fax", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FR() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FR", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property GB() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GB", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Dalnono_MELTETIX_Logo_120dpi_110x85() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dalnono_MELTETIX_Logo_120dpi_110x85", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Dalnono_MELTETIX_Logo_120dpi_150x116() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dalnono_MELTETIX_Logo_120dpi_150x116", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Dalnono_MELTETIX_Logo_144dpi_110x85() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dalnono_MELTETIX_Logo_144dpi_110x85", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Dalnono_MELTETIX_Logo_144dpi_150x116() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dalnono_MELTETIX_Logo_144dpi_150x116", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Dalnono_MELTETIX_Logo_96dpi_110x85() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dalnono_MELTETIX_Logo_96dpi_110x85", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Dalnono_MELTETIX_Logo_96dpi_150x116() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dalnono_MELTETIX_Logo_96dpi_150x116", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Dalnono_without_MELTETIX_ERP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dalnono_without_MELTETIX_ERP", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Dalnono_without_MELTETIX_ERP_80_x_96_dpi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dalnono_without_MELTETIX_ERP_80_x_96_dpi", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property HeaderSteel_Dalnono_Logo_816x104x96__dpi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HeaderSteel_Dalnono_Logo_816x104x96__dpi", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property image002() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("image002", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Info_48_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Info_48_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Info_IsExpiredNeedOfActivation() As String
            Get
                Return ResourceManager.GetString("Info_IsExpiredNeedOfActivation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Info_Maturity() As String
            Get
                Return ResourceManager.GetString("Info_Maturity", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Info_RuningLimitedTimePeriod() As String
            Get
                Return ResourceManager.GetString("Info_RuningLimitedTimePeriod", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Info_RuningWithGracePeriod() As String
            Get
                Return ResourceManager.GetString("Info_RuningWithGracePeriod", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Info_RuningWithoutLimitations() As String
            Get
                Return ResourceManager.GetString("Info_RuningWithoutLimitations", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Information16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Information16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Information24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Information24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property IT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Language() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Language", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Mail_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Mail_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_DSGVO_QuestionRegistraton() As String
            Get
                Return ResourceManager.GetString("Msg_DSGVO_QuestionRegistraton", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_EmailNotProcessedByAutomatedSystem() As String
            Get
                Return ResourceManager.GetString("Msg_EmailNotProcessedByAutomatedSystem", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_EnterAuthorisationCode() As String
            Get
                Return ResourceManager.GetString("Msg_EnterAuthorisationCode", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_Error_ProgramNotInDB_0() As String
            Get
                Return ResourceManager.GetString("Msg_Error_ProgramNotInDB_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_Error_ProgramNotInDB_1() As String
            Get
                Return ResourceManager.GetString("Msg_Error_ProgramNotInDB_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_Error_WebSeviceRespondNull() As String
            Get
                Return ResourceManager.GetString("Msg_Error_WebSeviceRespondNull", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_Info_ProgramWasActivatedWithPlusKey() As String
            Get
                Return ResourceManager.GetString("Msg_Info_ProgramWasActivatedWithPlusKey", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_InformationUnsubscribe() As String
            Get
                Return ResourceManager.GetString("Msg_InformationUnsubscribe", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_InformationUnsubscribe_Withdraw() As String
            Get
                Return ResourceManager.GetString("Msg_InformationUnsubscribe_Withdraw", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_InformNewPrivacyPolicy() As String
            Get
                Return ResourceManager.GetString("Msg_InformNewPrivacyPolicy", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_InformNewPrivacyPolicy_Titel() As String
            Get
                Return ResourceManager.GetString("Msg_InformNewPrivacyPolicy_Titel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_InsufficientAccessRights() As String
            Get
                Return ResourceManager.GetString("Msg_InsufficientAccessRights", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_NoRegistrationWithoutConsent() As String
            Get
                Return ResourceManager.GetString("Msg_NoRegistrationWithoutConsent", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_OfflineRegistrationRequestTitle() As String
            Get
                Return ResourceManager.GetString("Msg_OfflineRegistrationRequestTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_OfflineRequestFileSaved() As String
            Get
                Return ResourceManager.GetString("Msg_OfflineRequestFileSaved", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_PleaseEnterE_MailAddress() As String
            Get
                Return ResourceManager.GetString("Msg_PleaseEnterE_MailAddress", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_PLeaseInformUsWithEmail() As String
            Get
                Return ResourceManager.GetString("Msg_PLeaseInformUsWithEmail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_Question_WantRequestNewCodeOnline() As String
            Get
                Return ResourceManager.GetString("Msg_Question_WantRequestNewCodeOnline", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_QuestionRenewTimeLimit() As String
            Get
                Return ResourceManager.GetString("Msg_QuestionRenewTimeLimit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_ReplacedByOtherVersion() As String
            Get
                Return ResourceManager.GetString("Msg_ReplacedByOtherVersion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_RequiresElevatedPrivileges() As String
            Get
                Return ResourceManager.GetString("Msg_RequiresElevatedPrivileges", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_SoftReg_Check_CheckDigit_0() As String
            Get
                Return ResourceManager.GetString("Msg_SoftReg_Check_CheckDigit_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_SoftReg_Check_CheckDigit_1() As String
            Get
                Return ResourceManager.GetString("Msg_SoftReg_Check_CheckDigit_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_SoftReg_Check_Expired_0() As String
            Get
                Return ResourceManager.GetString("Msg_SoftReg_Check_Expired_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_SoftReg_Check_Expired_1() As String
            Get
                Return ResourceManager.GetString("Msg_SoftReg_Check_Expired_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_SoftReg_Check_Expired_2() As String
            Get
                Return ResourceManager.GetString("Msg_SoftReg_Check_Expired_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_SoftReg_Check_Failed() As String
            Get
                Return ResourceManager.GetString("Msg_SoftReg_Check_Failed", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_SoftReg_HintForCorrectKeyPattern() As String
            Get
                Return ResourceManager.GetString("Msg_SoftReg_HintForCorrectKeyPattern", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_Title_CeckRemaingDays() As String
            Get
                Return ResourceManager.GetString("Msg_Title_CeckRemaingDays", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_TypeOfKeysNotYetImplemented() As String
            Get
                Return ResourceManager.GetString("Msg_TypeOfKeysNotYetImplemented", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_UserDataFailedToRead() As String
            Get
                Return ResourceManager.GetString("Msg_UserDataFailedToRead", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_vaildEmailIsRequired() As String
            Get
                Return ResourceManager.GetString("Msg_vaildEmailIsRequired", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_VersionIsNoApproved() As String
            Get
                Return ResourceManager.GetString("Msg_VersionIsNoApproved", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_WebserviceDoesntRespond() As String
            Get
                Return ResourceManager.GetString("Msg_WebserviceDoesntRespond", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Msg_WelcomeAndDisplayDatadialog() As String
            Get
                Return ResourceManager.GetString("Msg_WelcomeAndDisplayDatadialog", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property MsgBox_Caption() As String
            Get
                Return ResourceManager.GetString("MsgBox_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property MsgBoxCaption_AutomSoftwareRegistration() As String
            Get
                Return ResourceManager.GetString("MsgBoxCaption_AutomSoftwareRegistration", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property MsgBoxCaption_CreatingEMailFailed() As String
            Get
                Return ResourceManager.GetString("MsgBoxCaption_CreatingEMailFailed", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property MsgCaption_ErrorWhileSendingEmailForRegRequest() As String
            Get
                Return ResourceManager.GetString("MsgCaption_ErrorWhileSendingEmailForRegRequest", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property NL() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NL", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property NO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NO", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property NoNetworkAdapter_0() As String
            Get
                Return ResourceManager.GetString("NoNetworkAdapter_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property NoNetworkAdapter_1() As String
            Get
                Return ResourceManager.GetString("NoNetworkAdapter_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property NoValideVersionFound_0() As String
            Get
                Return ResourceManager.GetString("NoValideVersionFound_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property NoValideVersionFound_1() As String
            Get
                Return ResourceManager.GetString("NoValideVersionFound_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property NumberForRequestByFAX() As String
            Get
                Return ResourceManager.GetString("NumberForRequestByFAX", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property NumberForRequestByPhone() As String
            Get
                Return ResourceManager.GetString("NumberForRequestByPhone", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PL() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PL", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property PleaseNoteX0InstallationProcedureWithNoGracePeriod() As String
            Get
                Return ResourceManager.GetString("PleaseNoteX0InstallationProcedureWithNoGracePeriod", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property PleaseRequestRegistrationViaWebservice() As String
            Get
                Return ResourceManager.GetString("PleaseRequestRegistrationViaWebservice", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PlusKey() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PlusKey", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Print() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Print", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Question_24_24_RGBA() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Question_24_24_RGBA", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ReplacedByNewVersion_0() As String
            Get
                Return ResourceManager.GetString("ReplacedByNewVersion_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ReplacedByNewVersion_1() As String
            Get
                Return ResourceManager.GetString("ReplacedByNewVersion_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ReplacedByNewVersion_2() As String
            Get
                Return ResourceManager.GetString("ReplacedByNewVersion_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property RequestIsRunning() As String
            Get
                Return ResourceManager.GetString("RequestIsRunning", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property RU() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RU", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SecurityException_0() As String
            Get
                Return ResourceManager.GetString("SecurityException_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SecurityException_1() As String
            Get
                Return ResourceManager.GetString("SecurityException_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SecurityException_2() As String
            Get
                Return ResourceManager.GetString("SecurityException_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SecurityException_3() As String
            Get
                Return ResourceManager.GetString("SecurityException_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property tel_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tel_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Tel_24x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tel_24x24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Term_Email_Company() As String
            Get
                Return ResourceManager.GetString("Term_Email_Company", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Term_Email_Country() As String
            Get
                Return ResourceManager.GetString("Term_Email_Country", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Term_Email_Email() As String
            Get
                Return ResourceManager.GetString("Term_Email_Email", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Term_Email_Name() As String
            Get
                Return ResourceManager.GetString("Term_Email_Name", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Term_Email_RequestCode() As String
            Get
                Return ResourceManager.GetString("Term_Email_RequestCode", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Term_Email_Street() As String
            Get
                Return ResourceManager.GetString("Term_Email_Street", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Term_Email_Town() As String
            Get
                Return ResourceManager.GetString("Term_Email_Town", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Term_Email_UserID() As String
            Get
                Return ResourceManager.GetString("Term_Email_UserID", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Term_OK() As String
            Get
                Return ResourceManager.GetString("Term_OK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Term_RemainingDays() As String
            Get
                Return ResourceManager.GetString("Term_RemainingDays", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Term_Salutaion_female() As String
            Get
                Return ResourceManager.GetString("Term_Salutaion_female", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Term_Salutaion_male() As String
            Get
                Return ResourceManager.GetString("Term_Salutaion_male", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Term_Start() As String
            Get
                Return ResourceManager.GetString("Term_Start", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ThankYouForRegistering() As String
            Get
                Return ResourceManager.GetString("ThankYouForRegistering", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ThankYourForRegistrationPlusKey() As String
            Get
                Return ResourceManager.GetString("ThankYourForRegistrationPlusKey", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ToolTip_AdviceImmediateActivation() As String
            Get
                Return ResourceManager.GetString("ToolTip_AdviceImmediateActivation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ToolTip_AllowedRange() As String
            Get
                Return ResourceManager.GetString("ToolTip_AllowedRange", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ToolTip_ApplicationTerminatedWithoutActivation() As String
            Get
                Return ResourceManager.GetString("ToolTip_ApplicationTerminatedWithoutActivation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ToolTip_btnCancel() As String
            Get
                Return ResourceManager.GetString("ToolTip_btnCancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ToolTip_btnCopy() As String
            Get
                Return ResourceManager.GetString("ToolTip_btnCopy", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ToolTip_btnEditUserData() As String
            Get
                Return ResourceManager.GetString("ToolTip_btnEditUserData", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ToolTip_btnEmail() As String
            Get
                Return ResourceManager.GetString("ToolTip_btnEmail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ToolTip_btnInternet() As String
            Get
                Return ResourceManager.GetString("ToolTip_btnInternet", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ToolTip_btnLanguage() As String
            Get
                Return ResourceManager.GetString("ToolTip_btnLanguage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ToolTip_btnRequestOnline() As String
            Get
                Return ResourceManager.GetString("ToolTip_btnRequestOnline", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ToolTip_btnSettings() As String
            Get
                Return ResourceManager.GetString("ToolTip_btnSettings", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ToolTip_btnStart() As String
            Get
                Return ResourceManager.GetString("ToolTip_btnStart", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ToolTip_CloseThisDialog() As String
            Get
                Return ResourceManager.GetString("ToolTip_CloseThisDialog", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ToolTip_CloseThisDialogBox() As String
            Get
                Return ResourceManager.GetString("ToolTip_CloseThisDialogBox", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ToolTip_HintRunOnlyGracePeriod3Days() As String
            Get
                Return ResourceManager.GetString("ToolTip_HintRunOnlyGracePeriod3Days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ToolTip_InputFieldAuthorisationCode() As String
            Get
                Return ResourceManager.GetString("ToolTip_InputFieldAuthorisationCode", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ToolTip_ManuallyActivation() As String
            Get
                Return ResourceManager.GetString("ToolTip_ManuallyActivation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ToolTip_OnlineActivationNotPossible() As String
            Get
                Return ResourceManager.GetString("ToolTip_OnlineActivationNotPossible", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ToolTip_SpecialKey() As String
            Get
                Return ResourceManager.GetString("ToolTip_SpecialKey", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ToolTip_StatusBlue_Indifferent() As String
            Get
                Return ResourceManager.GetString("ToolTip_StatusBlue_Indifferent", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ToolTip_StatusGreen_Online() As String
            Get
                Return ResourceManager.GetString("ToolTip_StatusGreen_Online", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ToolTip_StatusRed_Offline() As String
            Get
                Return ResourceManager.GetString("ToolTip_StatusRed_Offline", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ToolTip_StatusYellow() As String
            Get
                Return ResourceManager.GetString("ToolTip_StatusYellow", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UnexpectedError_0() As String
            Get
                Return ResourceManager.GetString("UnexpectedError_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UnexpectedError_1() As String
            Get
                Return ResourceManager.GetString("UnexpectedError_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property US() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("US", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property user_offline() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("user_offline", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property user_online() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("user_online", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UserData_EmailAddress_Caption() As String
            Get
                Return ResourceManager.GetString("UserData_EmailAddress_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UserData_EmailAdress() As String
            Get
                Return ResourceManager.GetString("UserData_EmailAdress", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UserData_MarketingQuestion() As String
            Get
                Return ResourceManager.GetString("UserData_MarketingQuestion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UserData_MarketingQuestion_Caption() As String
            Get
                Return ResourceManager.GetString("UserData_MarketingQuestion_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UserDataInformationChangedTitle() As String
            Get
                Return ResourceManager.GetString("UserDataInformationChangedTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property YourModifiedDataWereTransmitted() As String
            Get
                Return ResourceManager.GetString("YourModifiedDataWereTransmitted", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
