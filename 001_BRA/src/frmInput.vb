' Declares an input form that holds numeric edit fields, labels, tab pages and buttons as
' designer-wired controls, keeps references to solution data, a graphic and two companion forms,
' and publishes five events for whatever hosts it. The form type also commits to two interfaces,
' one for view clicks and one for selected data elements, so it can be handed to code that calls
' back through them.
Imports ViewGraphic
Imports SellaVia.Windows.MsdnMag
Imports SellaVia.data

Partial Public Class frmInput
    Inherits System.Windows.Forms.Form
    Implements IViewClickHandle, SellaVia.Data.IDataSelectedElementHandling

#Region "Windows-Designer"

    ''' <summary>
    ''' Container for non-control components of the form; as a plain field it starts as Nothing
    ''' until it is assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control here is a WithEvents field, so Handles clauses bind to whatever instance the
    ''' field holds; assigning a new control to a field detaches handlers from the old one and
    ''' attaches them to the new one.
    ''' </summary>
    Friend WithEvents Btn_Cal As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TextPosition As SellaVia.Windows.NumEdit
    Friend WithEvents Anz_NumEdit As SellaVia.Windows.NumEdit
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents TextPosBem As SellaVia.Windows.NumEdit
    Friend WithEvents btnPosInsert As System.Windows.Forms.Button
    Friend WithEvents btnContinue_BT As System.Windows.Forms.Button
    Friend WithEvents btnBack_Bew As System.Windows.Forms.Button
    Friend WithEvents lblPosition As System.Windows.Forms.Label
    Friend WithEvents lblAxis As System.Windows.Forms.Label
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents lblUnit As System.Windows.Forms.Label
    Friend WithEvents Norm_ImageCombo As System.Windows.Forms.ImageCombo
    Friend WithEvents Line3D1 As SellaVia.Windows.Line3D
    Friend WithEvents ImageList_Norm As System.Windows.Forms.ImageList
    Friend WithEvents Line3D2 As SellaVia.Windows.Line3D
    Friend WithEvents lblLr As System.Windows.Forms.Label
    Friend WithEvents lblLl As System.Windows.Forms.Label
    Friend WithEvents neL As SellaVia.Windows.NumEdit
    Friend WithEvents lblL As System.Windows.Forms.Label
    Friend WithEvents PanelGeo As System.Windows.Forms.Panel
    ''' <summary>
    ''' The geometry inputs come in numbered pairs of a NumEdit and a label, numbers 1 to 20, so
    ''' renumbering or adding one means changing both fields of the pair together.
    ''' </summary>
    Friend WithEvents neGeo_2 As SellaVia.Windows.NumEdit
    Friend WithEvents lblGeo_2 As System.Windows.Forms.Label
    Friend WithEvents neGeo_1 As SellaVia.Windows.NumEdit
    Friend WithEvents lblGeo_1 As System.Windows.Forms.Label
    Friend WithEvents Line3D3 As SellaVia.Windows.Line3D
    Friend WithEvents neGeo_20 As SellaVia.Windows.NumEdit
    Friend WithEvents lblGeo_20 As System.Windows.Forms.Label
    Friend WithEvents neGeo_19 As SellaVia.Windows.NumEdit
    Friend WithEvents lblGeo_19 As System.Windows.Forms.Label
    Friend WithEvents neGeo_18 As SellaVia.Windows.NumEdit
    Friend WithEvents lblGeo_18 As System.Windows.Forms.Label
    Friend WithEvents neGeo_17 As SellaVia.Windows.NumEdit
    Friend WithEvents lblGeo_17 As System.Windows.Forms.Label
    Friend WithEvents neGeo_16 As SellaVia.Windows.NumEdit
    Friend WithEvents lblGeo_16 As System.Windows.Forms.Label
    Friend WithEvents neGeo_15 As SellaVia.Windows.NumEdit
    Friend WithEvents lblGeo_15 As System.Windows.Forms.Label
    Friend WithEvents neGeo_14 As SellaVia.Windows.NumEdit
    Friend WithEvents lblGeo_14 As System.Windows.Forms.Label
    Friend WithEvents neGeo_13 As SellaVia.Windows.NumEdit
    Friend WithEvents lblGeo_13 As System.Windows.Forms.Label
    Friend WithEvents neGeo_12 As SellaVia.Windows.NumEdit
    Friend WithEvents lblGeo_12 As System.Windows.Forms.Label
    Friend WithEvents neGeo_11 As SellaVia.Windows.NumEdit
    Friend WithEvents lblGeo_11 As System.Windows.Forms.Label
    Friend WithEvents neGeo_10 As SellaVia.Windows.NumEdit
    Friend WithEvents lblGeo_10 As System.Windows.Forms.Label
    Friend WithEvents neGeo_9 As SellaVia.Windows.NumEdit
    Friend WithEvents lblGeo_9 As System.Windows.Forms.Label
    Friend WithEvents neGeo_8 As SellaVia.Windows.NumEdit
    Friend WithEvents lblGeo_8 As System.Windows.Forms.Label
    Friend WithEvents neGeo_7 As SellaVia.Windows.NumEdit
    Friend WithEvents lblGeo_7 As System.Windows.Forms.Label
    Friend WithEvents neGeo_6 As SellaVia.Windows.NumEdit
    Friend WithEvents lblGeo_6 As System.Windows.Forms.Label
    Friend WithEvents neGeo_5 As SellaVia.Windows.NumEdit
    Friend WithEvents lblGeo_5 As System.Windows.Forms.Label
    Friend WithEvents neGeo_4 As SellaVia.Windows.NumEdit
    Friend WithEvents lblGeo_4 As System.Windows.Forms.Label
    Friend WithEvents neGeo_3 As SellaVia.Windows.NumEdit
    Friend WithEvents lblGeo_3 As System.Windows.Forms.Label
    Friend WithEvents neLright As SellaVia.Windows.NumEdit
    Friend WithEvents neLleft As SellaVia.Windows.NumEdit
    ''' <summary>
    ''' Declaration order has no effect on tab order; the TabControl shows pages in the order of its
    ''' TabPages collection.
    ''' </summary>
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
#End Region

#Region "Arbeitsvariablen"

    ''' <summary>
    ''' Working state private to this class; each reference stays Nothing until assigned, so members
    ''' that use them depend on that assignment having happened first.
    ''' </summary>
    Private _DataList As SolutionData
    Private _Graphic As BRAGraphic
    Private _frmSkizze As frmSkizze
    Private _frmResult As frmResult
    ''' <summary>
    ''' Unlike the designer fields this one is not WithEvents, so Handles clauses cannot attach to
    ''' it; handlers would need AddHandler.
    ''' </summary>
    Private hh_NumEdit As SellaVia.Windows.NumEdit
    Private _txtNewCal As String

#End Region

#Region "Ereignisse"

    ''' <summary>
    ''' Raising one of these events with no subscriber does nothing, and each handler must match the
    ''' signature of the named delegate type.
    ''' </summary>
    Public Event statusbarmessage As statusbarmessageEventHandler
    Public Event AddPos As AddPosEventHandler
    Public Event NormChanged As NormChangedEventHandler
    Public Event GeoCaseChanged As GeoCaseChangedEventHandler
    Public Event ChangedVisible As ChangedVisibleEventHandler

#End Region

End Class
