Imports System.Threading.Thread


''' <summary>
''' Static helper that compares the running CLR version with a fixed minimum and warns the user when
''' it is lower.
''' </summary>
Public Class CLRCheck

#Region " Pubilc Shared Methods "
    ''' <summary>
    ''' Detects the minimum .NET version requirement
    ''' </summary>
    ''' <returns>Returns TRUE if the actual .NET Version is at least the minimum version else return false</returns>
    ''' <remarks></remarks>
    Public Shared Function DetectFrameworkVersion() As Boolean
        ' Stays at its default False on the warning path; only the comparison branch sets True.
        Dim R_bln_Result As Boolean
        Dim I_bln_SystemLanguageIsGerman As Boolean = True
        Dim I_Ver_FrameworkMinimumVersion As Version = New Version(4, 0, 30319, 42000)

        'Get the currently major version number
        Dim I_int_MajorVersion As Integer = Environment.Version.Major
        Dim I_int_MinorVersion As Integer = Environment.Version.Minor
        Dim I_int_Revision As Integer = Environment.Version.Revision
        Dim I_Str_FrameworkVersionAsString As String = Environment.Version.ToString

        ' Version.CompareTo compares major, minor, build and revision in turn, so a running
        ' 4.0.30319.42000 or anything newer gives True, while 4.0.30319.1 gives False.
        If (I_Ver_FrameworkMinimumVersion.CompareTo(Environment.Version) <= 0) Then
            R_bln_Result = True
        Else
            Dim I_str_CurrentThreadCulture As String = String.Empty
            Dim I_Str_MessageBoxText As String = String.Empty
            'Get the current culture
            I_bln_SystemLanguageIsGerman = CurrentThread.CurrentUICulture.Name.Contains("de")

            ' Any UI culture name containing "de", such as "de-DE" or "de-CH", gets the German
            ' text; every other culture gets English.
            If I_bln_SystemLanguageIsGerman = True Then
                If I_bln_SystemLanguageIsGerman = True Then
                    I_Str_MessageBoxText = String.Format("Dieses Programm ist mit einer neueren .NET Framework Version erstellt. Bitte führen sie ein Update auf Version {0} oder aktueller aus um ggf. Probleme bzw. Laufzeitfehler zu vermeiden.",
                                                        GetPrintableFrameworkVersion(I_Ver_FrameworkMinimumVersion))
                End If
            Else
                I_Str_MessageBoxText = String.Format("This application is build with a newer version of .NET Framework. Please update to version {0} or later to avoid problems and runtime errors.",
                                                    GetPrintableFrameworkVersion(I_Ver_FrameworkMinimumVersion))
            End If
            ' The dialog is modal, so the method returns only after the user has closed it.
            MsgBox(String.Format(I_Str_MessageBoxText, GetPrintableFrameworkVersion(I_Ver_FrameworkMinimumVersion)), MsgBoxStyle.OkOnly, ".NET Framework update")
        End If
        Return R_bln_Result
    End Function
#End Region


#Region " Pivate Methods "
    ''' <summary>
    ''' Convert the version info object to a string representation.
    ''' </summary>
    ''' <param name="version">
    ''' Version object.
    ''' </param>
    ''' <returns>
    ''' Version as a string.
    ''' </returns>
    Private Shared Function GetPrintableFrameworkVersion(ByVal version As System.Version) As String
        Dim I_Str_Result As String

        'We are using this well-known approach, which relies on the
        ' major and revision numbers to create a printable version.
        If ((version.Major = 4) AndAlso (version.Revision >= 42000)) Then
            'For now, we can easily tell that this is version 4.6
            I_Str_Result = "4.6"
        Else
            ' Any version that is not major 4 with a revision of 42000 or higher is shown as
            ' "x.x".
            I_Str_Result = "x.x"
        End If

        Return I_Str_Result
    End Function
#End Region

#Region " Private Deleagates Methods "
    ''' <summary>
    ''' Checks the version of the .NET framework v4.5 .
    ''' </summary>
    ''' <param name="releaseKey">
    ''' Key representing a released version of .NET Framework.
    ''' </param>
    ''' <returns>
    ''' String corresponding to the released version.
    ''' </returns>
    ''' <remarks>
    ''' Checking the version using >= will enable forward compatibility.
    ''' </remarks>
    Private Shared Function CheckFor45DotVersion(ByVal releaseKey As Int32) As String
        Dim R_Str_Result As String
        Dim sb As String = "or later"

        ' Thresholds are tested from the highest down, so the newest matching release wins; a key
        ' below every threshold still returns a 4.5 text.
        If releaseKey >= 393295 Then
            R_Str_Result = String.Format("4.6 {0}", sb)
        ElseIf releaseKey >= 379893 Then
            R_Str_Result = String.Format("4.5.2 {0}", sb)
        ElseIf releaseKey >= 378675 Then
            R_Str_Result = String.Format("4.5.1 {0}", sb)
        ElseIf releaseKey >= 378389 Then
            R_Str_Result = String.Format("4.5 {0}", sb)
        Else
            R_Str_Result = "4.5 or later version detected "
        End If
        Return R_Str_Result
    End Function
#End Region


End Class
