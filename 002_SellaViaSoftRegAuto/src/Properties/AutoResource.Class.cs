using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Diagnostics;
using System.Globalization;
using System.Resources;
using System.Runtime.CompilerServices;
using System.Windows;

namespace SellaVia.SoftReg.Auto.Properties
{
	[GeneratedCode("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"), DebuggerNonUserCode]
	internal class Resources
	{
		internal static string About
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("About", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Activate
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Activate", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Activation
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Activation", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string ApparentlyNoNetworkConnection
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("ApparentlyNoNetworkConnection", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Apply
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Apply", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string AuthorisationCode
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("AuthorisationCode", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string CommonSettings
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("CommonSettings", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string ContactDataLanguage
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("ContactDataLanguage", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string CreatingEMailFailed
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("CreatingEMailFailed", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string DoYouWantToAlternativelyRequest
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("DoYouWantToAlternativelyRequest", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Email_Body
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Email_Body", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Email_DoNotChangeText
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Email_DoNotChangeText", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Email_No_Newsletter
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Email_No_Newsletter", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Email_SoftwareRegistration_DE
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Email_SoftwareRegistration_DE", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Email_SoftwareRegistration_DE1
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Email_SoftwareRegistration_DE1", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Email_Subject
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Email_Subject", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Email_TheAnswerCouldNotBeProcessed
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Email_TheAnswerCouldNotBeProcessed", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Email_Yes_Newsletter
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Email_Yes_Newsletter", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string ExpirationDate
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("ExpirationDate", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string FreeAuthorisationCode
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("FreeAuthorisationCode", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Info_IsExpiredNeedOfActivation
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Info_IsExpiredNeedOfActivation", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Info_RuningLimitedTimePeriod
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Info_RuningLimitedTimePeriod", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Info_RuningWithGracePeriod
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Info_RuningWithGracePeriod", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Info_RuningWithoutLimitations
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Info_RuningWithoutLimitations", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string IWantToRegisterOffline
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("IWantToRegisterOffline", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_EmailNotProcessedByAutomatedSystem
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_EmailNotProcessedByAutomatedSystem", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_EnterAuthorisationCode
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_EnterAuthorisationCode", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_Error_ProgramNotInDB_0
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_Error_ProgramNotInDB_0", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_Error_ProgramNotInDB_1
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_Error_ProgramNotInDB_1", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_Error_WebSeviceRespondNull
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_Error_WebSeviceRespondNull", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_Info_ProgramWasActivatedWithPlusKey
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_Info_ProgramWasActivatedWithPlusKey", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_InsufficientAccessRights
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_InsufficientAccessRights", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_NoRegistrationWithoutConsent
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_NoRegistrationWithoutConsent", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_OfflineRegistrationRequestTitle
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_OfflineRegistrationRequestTitle", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_OfflineRequestFileSaved
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_OfflineRequestFileSaved", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_PleaseEnterE_MailAddress
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_PleaseEnterE_MailAddress", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_PLeaseInformUsWithEmail
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_PLeaseInformUsWithEmail", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_Question_WantRequestNewCodeOnline
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_Question_WantRequestNewCodeOnline", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_QuestionRenewTimeLimit
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_QuestionRenewTimeLimit", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_ReplacedByOtherVersion
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_ReplacedByOtherVersion", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_RequiresElevatedPrivileges
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_RequiresElevatedPrivileges", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_SoftReg_Check_CheckDigit_0
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_SoftReg_Check_CheckDigit_0", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_SoftReg_Check_CheckDigit_1
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_SoftReg_Check_CheckDigit_1", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_SoftReg_Check_Expired_0
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_SoftReg_Check_Expired_0", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_SoftReg_Check_Expired_1
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_SoftReg_Check_Expired_1", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_SoftReg_Check_Expired_2
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_SoftReg_Check_Expired_2", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_SoftReg_Check_Failed
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_SoftReg_Check_Failed", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_SoftReg_HintForCorrectKeyPattern
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_SoftReg_HintForCorrectKeyPattern", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_Title_CeckRemaingDays
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_Title_CeckRemaingDays", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_UserDataFailedToRead
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_UserDataFailedToRead", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_vaildEmailIsRequired
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_vaildEmailIsRequired", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_VersionIsNoApproved
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_VersionIsNoApproved", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_VersionIsNoApproved1
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_VersionIsNoApproved1", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_WebserviceDoesntRespond
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_WebserviceDoesntRespond", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Msg_WelcomeAndDisplayDatadialog
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Msg_WelcomeAndDisplayDatadialog", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string MsgBox_Caption
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("MsgBox_Caption", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string MsgBoxCaption_CreatingEMailFailed
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("MsgBoxCaption_CreatingEMailFailed", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string MsgCaption_ErrorWhileSendingEmailForRegRequest
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("MsgCaption_ErrorWhileSendingEmailForRegRequest", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string NoValideVersionFound_0
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("NoValideVersionFound_0", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string NoValideVersionFound_1
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("NoValideVersionFound_1", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string OfflineRegistration
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("OfflineRegistration", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string OnlineActivation
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("OnlineActivation", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string PleaseNoteX0InstallationProcedureWithNoGracePeriod
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("PleaseNoteX0InstallationProcedureWithNoGracePeriod", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string PleaseRequestRegistrationViaWebservice
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("PleaseRequestRegistrationViaWebservice", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string PlusKeyToolTip
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("PlusKeyToolTip", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string RegistrationInfo
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("RegistrationInfo", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string RemainingDays
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("RemainingDays", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string ReplacedByNewVersion_0
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("ReplacedByNewVersion_0", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string ReplacedByNewVersion_1
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("ReplacedByNewVersion_1", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string ReplacedByNewVersion_2
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("ReplacedByNewVersion_2", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string RequestIsRunning
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("RequestIsRunning", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string RequestViaEMail
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("RequestViaEMail", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string RequestViaEMailOrOffline
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("RequestViaEMailOrOffline", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string RequestViaWebBrowser
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("RequestViaWebBrowser", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string SaveToFile
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("SaveToFile", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string SendYourRequestByEMail
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("SendYourRequestByEMail", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string ShowMyData
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("ShowMyData", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Term_Email_Company
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Term_Email_Company", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Term_Email_Country
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Term_Email_Country", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Term_Email_Email
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Term_Email_Email", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Term_Email_Name
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Term_Email_Name", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Term_Email_RequestCode
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Term_Email_RequestCode", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Term_Email_Street
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Term_Email_Street", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Term_Email_Town
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Term_Email_Town", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Term_Email_UserID
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Term_Email_UserID", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string ThankYouForRegistering
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("ThankYouForRegistering", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string ThankYourForRegistrationPlusKey
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("ThankYourForRegistrationPlusKey", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string Title
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("Title", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string ToolTip_AdviceImmediateActivation
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("ToolTip_AdviceImmediateActivation", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string ToolTip_btnRequestOnline
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("ToolTip_btnRequestOnline", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string ToolTip_OnlineActivationNotPossible
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("ToolTip_OnlineActivationNotPossible", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string UnexpectedError_0
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("UnexpectedError_0", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string UnexpectedError_1
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("UnexpectedError_1", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string UserID
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("UserID", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal static string YourContactDataForRequestingAnAuthorisationCode
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.ResourceManager.GetString("YourContactDataForRequestingAnAuthorisationCode", global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture);
			}
		}

		internal Resources()
		{
		}

		[EditorBrowsable(EditorBrowsableState.Advanced)]
		internal static ResourceManager ResourceManager
		{
			get
			{
				if (object.ReferenceEquals(global::SellaVia.SoftReg.Auto.Properties.Resources.resourceMan, null))
				{
					global::SellaVia.SoftReg.Auto.Properties.Resources.resourceMan = new ResourceManager("SellaVia.SoftReg.Auto.Properties.Resources", typeof(global::SellaVia.SoftReg.Auto.Properties.Resources).Assembly);
				}
				return global::SellaVia.SoftReg.Auto.Properties.Resources.resourceMan;
			}
		}

		[EditorBrowsable(EditorBrowsableState.Advanced)]
		internal static CultureInfo Culture
		{
			get
			{
				return global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture;
			}
			set
			{
				global::SellaVia.SoftReg.Auto.Properties.Resources.resourceCulture = value;
			}
		}

		private static ResourceManager resourceMan;

		private static CultureInfo resourceCulture;
	}
}
