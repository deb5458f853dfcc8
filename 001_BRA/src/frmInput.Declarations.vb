' Declares the fields of the input form and its designer constructor and disposal. Fields hold
' culture, data, graphic and validation state. The constructor builds the controls through
' InitializeComponent, and Dispose releases the designer's component container.
Imports BRA.EnvDICT, BRA.FrmTextEdit
Imports BRA.MessageData
Imports SellaVia.Controls.Geometry, SellaVia.Controls.Enumerations
Imports SellaVia.Calculations
Imports SellaVia.Foundations
Imports SellaVia.ImportExport.TXT.ASCII.Classic
Imports SellaVia.ImportExport.TXT.ASCII.Classic.Enumerations
Imports SellaVia.Windows.Controls.Enumerations
Imports SellaVia.Windows.MsdnMag.DotNet2003
Imports Microsoft.Office.Interop

Partial Public Class frmInput
    Inherits System.Windows.Forms.Form
    Implements ViewGraphic.IViewClickHandle, SellaVia.Data.IDataSelectedElementHandling


#Region " Deklarationen "

#Region " Set-Methoden "

#End Region

#End Region

#Region " Dim "

#Region " Lokale Variablen "

    ''' <summary>
    ''' The separator is read from the current culture once, when the form instance is created, so a
    ''' later culture change on the thread is not picked up.
    ''' </summary>
    Private _NumberDecimalSeparator As Char = CChar(System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
    Private _DataElement As New Data_Element
    Private OK As Boolean = False
    Private _MLine_Outstand As Integer = 5


#End Region

#End Region

#Region " Myinf "

#Region " hh_NumEdit "

#End Region


#End Region

#Region " Übergreifende Funktionen "

#Region " Graphic Variablen "

    Private graphicMenu1 As New SellaVia.Windows.MsdnMag.GraphicMenu


#End Region

    Private _Ds As GeoInputLabel = New GeoInputLabel


    ''' <summary>
    ''' Visual Basic array bounds are upper indices, so _spv holds four strings, _lblBRALength two
    ''' and _Stbtxt thirty-two; ReadOnly fixes each array reference, but its elements can still be
    ''' assigned.
    ''' </summary>
    Private ReadOnly _spv(3) As String
    Private ReadOnly _lblBRALength(1) As String
    Private ReadOnly _Stbtxt(31) As String

#End Region

#Region " Übergreifende Funktionen 2 "

    ''' <summary>
    ''' WithEvents handlers attach only once an instance is assigned; assigning a new object moves
    ''' them to it.
    ''' </summary>
    Private WithEvents _ViewClickNumEdit As SellaVia.Windows.NumEdit = Nothing

#End Region

#Region " Linienlast "

    Private WithEvents _LineLoadEdit As LineLoad = Nothing

#End Region

#Region " Label_NumEdit "

    Private _Label_NumEdit As New Hashtable

#End Region

#Region " ShowMessage "
    Private ReadOnly _msgText(0) As String

#End Region

#Region " Check Input Private "
    Private ReadOnly _cnomText(4) As String
    Private _errorProvider As New ErrorProvider


#End Region


#Region " Window Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer components are disposed only on an explicit Dispose call, not on the finalizer
        ' path, and the base class is disposed in either case.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
