Imports System.Windows.Forms
Imports SellaVia
Imports Xunit

''' <summary>
''' The windows frmMain joins after the splash, in frmMain's order: sketch, input
''' (Display(data, calculation, graphic)), result, messages and internal forces on one CalBRA;
''' then the language is set as the splash sets it. One session serves all tests of the
''' collection, as one main window serves all positions.
''' </summary>
Public Class BraSession
    Public ReadOnly Data As SolutionData = SolutionData.GetInstance()
    Public ReadOnly Calculation As New CalBRA
    Public ReadOnly Graphic As New BRAGraphic
    Public ReadOnly Input As New frmInput
    Public ReadOnly Result As New frmResult
    Public ReadOnly Skizze As New frmSkizze
    Public ReadOnly Message As New frmMessage
    Public ReadOnly Forces As New frmInternalForces

    Public Sub New()
        Language.Obj.Init(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Language") & IO.Path.DirectorySeparatorChar, "Language-BRA")
        Skizze.Display(Calculation)
        Input.frmSkizze = Skizze
        Input.Display(Data, Calculation, Graphic)
        Input.Show()
        Input.Norm = Data_Element.eNorm.DIN
        Input.GeoCase = 1
        Result.frmSkizze = Skizze
        Result.Display(Calculation)
        Input.frmResult = Result
        Message.Calculation = Calculation
        Message.Show()
        Forces.Calculation = Calculation
        Forces.Show()
        Language.Obj.SetLanguage(Language.eLanguage.English)
        Calculation.ArtNum.SetValues()
    End Sub

    ''' <summary>
    ''' A new position under the given norm with the defaults frmMain sets. SetDefaultValues keeps
    ''' the lengths of the last position, so they are entered here (l 500, left 50, right 50 cm).
    ''' </summary>
    Public Sub NewPosition(norm As Data_Element.eNorm)
        Input.Norm = norm
        Input.SetDefaultValues()
        Enter("neL", 500)
        Enter("neLleft", 50)
        Enter("neLright", 50)
    End Sub

    Public Function Find(Of T As Control)(form As Form, name As String) As T
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    Public Sub Enter(name As String, value As Double)
        Find(Of SellaVia.Windows.NumEdit)(Input, name).Value = value
    End Sub

    Public Sub Choose(name As String, index As Integer)
        Find(Of ComboBox)(Input, name).SelectedIndex = index
    End Sub

    Public Sub Calculate()
        Find(Of Button)(Input, "Btn_Cal").PerformClick()
        Application.DoEvents()
    End Sub
End Class

<CollectionDefinition("BRA session")>
Public Class BraSessionCollection
    Implements ICollectionFixture(Of BraSession)
End Class
