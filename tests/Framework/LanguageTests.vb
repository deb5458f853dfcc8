Imports System.IO
Imports SellaVia
Imports Xunit

''' <summary>
''' The language tables that ship with the program (Language\Language-BRA.*), read through
''' Language.Obj the way the forms do.
''' </summary>
<Trait("Process", "Language")>
Public Class LanguageTests
    Private Shared ReadOnly _Folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Language") & Path.DirectorySeparatorChar

    <Fact>
    Public Sub SectionStringsFollowTheChosenLanguage()
        Dim lang As Language = Language.Obj
        Dim changed As Integer = 0
        Dim handler As Language.ChangedEventHandler = Sub(s, e) changed += 1
        lang.SetLanguage(Language.eLanguage.German, False)
        lang.Init(_Folder, "Language-BRA")
        AddHandler lang.Changed, handler
        Try
            lang.Load("frmPartsList")
            Assert.Equal("Stückliste", lang.GetString("Caption"))
            lang.Clear()
            ' a key that is not loaded comes back as the key, or as the caller's default
            Assert.Equal("Caption", lang.GetString("Caption"))
            Assert.Equal("NULL", lang.GetString("1001", "NULL"))

            lang.SetLanguage(Language.eLanguage.English)
            Assert.Equal(1, changed)
            lang.Load("frmOptions")
            lang.Load("General")
            Assert.Equal("Options", lang.GetString("Caption"))
            Assert.Equal("Cancel", lang.GetString("Cancel"))
            Assert.Equal("Error", lang.ErrorStr)
            Assert.Equal(".ENG", lang.FileExtension)
            ' German and English ship, English (UK) has no table and is not offered
            Assert.True(lang.IsAvailabl(Language.eLanguage.German - 1))
            Assert.True(lang.IsAvailabl(Language.eLanguage.English - 1))
            Assert.False(lang.IsAvailabl(Language.eLanguage.UK - 1))
        Finally
            RemoveHandler lang.Changed, handler
            lang.Clear()
            lang.SetLanguage(Language.eLanguage.German, False)
        End Try
    End Sub
End Class
