''' <summary>
''' Maps physical drawing coordinates to pixels on a PictureBox and drives zooming, panning, print
''' layout and clickable hot spots for it. Callers give the on-screen size with Size and the drawing
''' extents through views. SetScale then derives one uniform scale and the screen position of the
''' physical origin, which TransformPoint and X_phys/Y_phys use in both directions. ZoomFenster,
''' ZoomAll and Move each change m_Base or m_ZoomValue, call SetScale and raise Change. StartDoc and
''' EndDoc bracket printing: StartDoc saves the screen geometry and lays the extents onto the page,
''' and EndDoc restores the saved geometry. Mouse and key handlers on the cover turn user input into
''' these calls and into hover and click handling for the registered click objects.
''' </summary>
<Serializable()>
Public Class vp_Viewport
    'Delegaten
    Public Delegate Sub ChangeEventHandler()

    ''' <summary>
    ''' Weights for red, green and blue that ConvertColor sums into one gray level when
    ''' black-and-white output is on.
    ''' </summary>
    Private fColor() As Single = {0.3F, 0.59F, 0.11F}
    ''' <summary>
    ''' Raised after ZoomFenster, ZoomAll, Move, Refresh and, optionally, Size, to signal that the
    ''' coordinate mapping has changed.
    ''' </summary>
    Public Event Change As ChangeEventHandler

    Public Delegate Sub MouseDownDelegate(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event MouseDown As MouseDownDelegate

    Public Delegate Sub FontSizeEventHandler(ByVal Sender As Object, ByVal deltaSize As Single)
    Public Event FontSize As FontSizeEventHandler

    Public Delegate Sub FontChangedEventHandler(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Event FontChanged As FontChangedEventHandler

    Public Enum eTextPortrayal
        Text = 1
        Number = 2
        OwnFont = 3
        PrintFriendly = 4
        vp_Rotate_NoChange = 5
    End Enum

    Public Enum eRepresentation
        e_2D = 1
        e_3D = 2
    End Enum

    Public Enum eLongMeasure
        e_MM = 0
        e_CM = 1
        e_M = 2
        e_Scale = 3 'Die Anzeige auf dem Drucker sonst in "m"
        mm = e_MM
    End Enum

    Public Enum eForceMeasure
        e_N = 1
        e_kN = 2
        e_MN = 3
    End Enum

    Private Enum eStatus
        Null = 0 'Nix
        ZoomWindow = 1 ' Zoomfenster
    End Enum

    ''' <summary>
    ''' Picture box whose mouse, key, paint and resize events drive the viewport; it is Nothing
    ''' after SetCoverFree or the bitmap-only SetPictureControls overload.
    ''' </summary>
    Private WithEvents m_Cover As PictureBox

    ''' <summary>
    ''' Finished drawing kept off screen; Paint and the zoom rubber band copy it onto the cover, and
    ''' CopyToClipboard and Save export it.
    ''' </summary>
    Private m_UnderCover As Bitmap

    ''' <summary>
    ''' True while a zoom window is being dragged, from MouseDown in zoom-window mode until MouseUp.
    ''' </summary>
    Private m_ZoomRectangle As Boolean

    Private m_MouseStart As Point = New Point

    Private m_Status As vp_Viewport.eStatus

    ''' <summary>
    ''' Screen position of physical point (0,0), set by SetScale; TransformPoint adds scaled
    ''' coordinates to it and X_phys/Y_phys subtract it.
    ''' </summary>
    Private m_P_help As PointF = New PointF

    ''' <summary>
    ''' Pixels per physical unit, the same on both axes so the drawing keeps its aspect ratio.
    ''' </summary>
    Private m_GlobalScale As Double

    Private m_ZoomValue As Double

    Private m_Base As PointF = New PointF

    ''' <summary>
    ''' Base given to the last Size call; ZoomAll, Reset and Clear return m_Base to it.
    ''' </summary>
    Private m_FirstBase As PointF = New PointF

    Private m_Width As Double

    Private m_Height As Double

    Private m_Margin As MyPointF = New MyPointF

    Private m_Min As MyPointF = New MyPointF

    Private m_Max As MyPointF = New MyPointF

    ''' <summary>
    ''' Screen point that shows the centre of the current view's extents; mM0_phys holds that centre
    ''' in physical units.
    ''' </summary>
    Private mM0_graf As PointF = New PointF

    Private mM0_phys As PointF = New PointF

    ''' <summary>
    ''' Multiplier applied to the extents in print layout, set by PrinterMeasure: 1 for mm, 10 for
    ''' cm, 1000 for m; e_Scale leaves it unchanged.
    ''' </summary>
    Private m_PrintScaleFactor As Integer = 1

    ''' <summary>
    ''' When True, the next MinMaxXY call restarts the bounding box from that point instead of
    ''' widening it.
    ''' </summary>
    Private m_Change As Boolean

    Private m_IsSelect As Boolean = False

    Private m_TextPortrayal As vp_Viewport.eTextPortrayal

    Private m_PrinterScale As Double

    Private _Font As Font
    Private m_CurrentFontSize As Single
    Private m_BaseFontSize As Single = 10.0F

    Private m_Empty As Boolean

    Private m_DXFLayer As String

    Private m_ColorBlackWhite As Boolean

    Private m_Representation As vp_Viewport.eRepresentation

    Private m_Printer As SellaVia.Print_PHYSICAL

    Private m_PrintScale As Single

    Private m_IsPrinting As Boolean = False

    Private m_PrimeLMeasure As eLongMeasure = eLongMeasure.e_MM
    Private m_SecondaryLMeasure As eLongMeasure = eLongMeasure.e_MM

    ''' <summary>
    ''' The m_OLD_ fields hold the screen geometry saved by StartDoc, and EndDoc restores them.
    ''' </summary>
    Private m_OLD_ZoomValue As Double

    Private m_OLD_Base As PointF = New PointF

    Private m_OLD_Width As Double

    Private m_OLD_Height As Double

    Private _ClickObjectList As ViewClickObjectList = New ViewClickObjectList

    ''' <summary>
    ''' Click object currently under the mouse and highlighted; MouseMove keeps it while its
    ''' CheckClick stays true.
    ''' </summary>
    Private _CurrentViewClickObject As IViewClickObject

    Private _ViewClickHandle As IViewClickHandle

    Private _Enabled As Boolean = False

    Private _ViewList As vp_Viewport.ViewCollection = New vp_Viewport.ViewCollection

    Private _CurrentView As vp_Viewport.View

    Private _OptimizedForFax As Boolean = False

    Public Property ColorBlackWhite() As Boolean
        Get
            Return Me.m_ColorBlackWhite
        End Get
        Set(ByVal Value As Boolean)
            Me.m_ColorBlackWhite = Value
        End Set
    End Property

    Public Property OptimizedForFax() As Boolean
        Get
            Return Me._OptimizedForFax
        End Get
        Set(ByVal Value As Boolean)
            Me._OptimizedForFax = Value
        End Set
    End Property

    Public Property ViewClickHandle() As IViewClickHandle
        Get
            Return Me._ViewClickHandle
        End Get
        Set(ByVal Value As IViewClickHandle)
            Me._ViewClickHandle = Value
        End Set
    End Property

    Public Property Font() As Font
        Get
            Return _Font
        End Get
        Set(ByVal Value As Font)
            _Font = Value
            ' Keeps CurrentFontSize in step with the assigned font, so a later SetFontSize adds
            ' its delta to this size.
            Me.m_CurrentFontSize = _Font.Size
            RaiseEvent FontChanged(Me, EventArgs.Empty)
        End Set
    End Property

    Public Property CurrentFontSize() As Single
        Get
            Return m_CurrentFontSize
        End Get
        Set(ByVal Value As Single)
            ' Clamps to 1 to 72 points before rebuilding the font; unlike the Font setter, this
            ' raises no FontChanged event.
            If Value < 1.0F Then
                Value = 1.0F
            ElseIf Value > 72.0F Then
                Value = 72.0F
            End If
            m_CurrentFontSize = Value
            _Font = New Font(_Font.Name, m_CurrentFontSize, _Font.Style)
        End Set
    End Property

    Public ReadOnly Property BaseFontSize() As Single
        Get
            Return m_BaseFontSize
        End Get
    End Property

    Private Const MinZoom As Single = 0.01F
    Private Const MaxZoom As Single = 500.0!

    Public Property IsSelect() As Boolean
        Get
            Return m_IsSelect
        End Get
        Set(ByVal Value As Boolean)
            m_IsSelect = Value
        End Set
    End Property

    Public ReadOnly Property IsPrinting() As Boolean
        Get
            Return m_IsPrinting
        End Get
    End Property

    Public Property PrintScale() As Single
        Get
            Return m_PrintScale
        End Get
        Set(ByVal Value As Single)
            m_PrintScale = Value
        End Set
    End Property

    Public Property Printer() As SellaVia.Print_PHYSICAL
        Get
            Return m_Printer
        End Get
        Set(ByVal Value As SellaVia.Print_PHYSICAL)
            m_Printer = Value
        End Set
    End Property

    Public Property ZoomWindow() As Boolean
        Get
            Return (Me.m_Status = vp_Viewport.eStatus.ZoomWindow)
        End Get
        Set(ByVal Value As Boolean)
            ' Turning the mode off repaints the stored bitmap over the cover to wipe any rubber
            ' band, which needs both m_Cover and m_UnderCover to be set.
            Dim gr As Graphics
            Dim Bounds As Rectangle
            If Value Then
                Me.m_Status = eStatus.ZoomWindow
                Me.m_Cover.Cursor = Cursors.Cross
            Else
                gr = Me.m_Cover.CreateGraphics
                Bounds = New Rectangle(0, 0, Me.m_Cover.Width, Me.m_Cover.Height)
                gr.DrawImage(Me.m_UnderCover, 0, 0, Bounds, GraphicsUnit.Pixel)
                gr.Dispose()
                Me.m_Cover.Cursor = Cursors.Default
                Me.m_Status = eStatus.Null
                Me.m_ZoomRectangle = False
            End If
        End Set
    End Property

    Default Public ReadOnly Property X_phys(ByVal X As Double) As Double
        Get
            ' Inverse of TransformPoint. With P_help.X = 10 and scale 4.8, screen X 490 gives (490
            ' - 10) / 4.8 = 100. Being the default property, viewport(x) returns this value.
            Return ((X - Me.m_P_help.X) / Me.m_GlobalScale)
        End Get
    End Property

    Public ReadOnly Property Y_phys(ByVal Y As Double) As Double
        Get
            ' Screen Y grows downward, so the difference is taken the other way round. With
            ' P_help.Y = 270 and scale 4.8, screen Y 30 gives (270 - 30) / 4.8 = 50.
            Return ((Me.m_P_help.Y - Y) / Me.m_GlobalScale)
        End Get
    End Property

    Public ReadOnly Property Cover() As PictureBox
        Get
            Return Me.m_Cover
        End Get
    End Property

    Public ReadOnly Property UnderCover() As Bitmap
        Get
            Return Me.m_UnderCover
        End Get
    End Property

    Public ReadOnly Property PrimeLMeasure() As eLongMeasure
        Get
            Return Me.m_PrimeLMeasure
        End Get
    End Property

    Public WriteOnly Property PrinterMeasure() As eLongMeasure
        Set(ByVal Value As vp_Viewport.eLongMeasure)
            Select Case Value
                Case vp_Viewport.eLongMeasure.e_MM
                    m_PrintScaleFactor = 1
                Case vp_Viewport.eLongMeasure.e_CM
                    m_PrintScaleFactor = 10
                Case vp_Viewport.eLongMeasure.e_M
                    m_PrintScaleFactor = 1000
            End Select
            m_PrimeLMeasure = Value
        End Set
    End Property

    Public Property SecondaryLMeasure() As eLongMeasure
        Get
            Return Me.m_SecondaryLMeasure
        End Get
        Set(ByVal Value As eLongMeasure)
            m_SecondaryLMeasure = Value
        End Set
    End Property

    Public Property SecondaryLMeasure_Str() As String
        Get
            Dim rtnStr As String

            ' Only the three metric units have a label; e_Scale falls through the Select.
            Select Case m_SecondaryLMeasure
                Case eLongMeasure.e_MM
                    rtnStr = "mm"
                Case eLongMeasure.e_CM
                    rtnStr = "cm"
                Case eLongMeasure.e_M
                    rtnStr = "m"
            End Select
            Return rtnStr
        End Get
        Set(ByVal Value As String)
            Dim StrTrimmed As String

            StrTrimmed = Value.Trim
            ' Input is trimmed but compared with case, so "MM" or "Cm" matches no branch and
            ' leaves the unit as it was.
            Select Case StrTrimmed
                Case "mm"
                    m_SecondaryLMeasure = eLongMeasure.e_MM
                Case "cm"
                    m_SecondaryLMeasure = eLongMeasure.e_CM
                Case "m"
                    SecondaryLMeasure = eLongMeasure.e_M
            End Select
        End Set
    End Property

    Public Property DXFLayer() As String
        Get
            Return Me.m_DXFLayer
        End Get
        Set(ByVal Value As String)
            Me.m_DXFLayer = Value
        End Set
    End Property

    Public ReadOnly Property Min() As MyPointF
        Get
            Return Me.m_Min
        End Get
    End Property

    Public ReadOnly Property Max() As MyPointF
        Get
            Return Me.m_Max
        End Get
    End Property

    Public Property TextPortrayal() As vp_Viewport.eTextPortrayal
        Get
            Return Me.m_TextPortrayal
        End Get
        Set(ByVal Value As vp_Viewport.eTextPortrayal)
            Me.m_TextPortrayal = Value
        End Set
    End Property

    Public ReadOnly Property ClickObjectList() As ViewClickObjectList
        Get
            Return _ClickObjectList
        End Get
    End Property

    Public Property Enabled() As Boolean
        Get
            Return Me._Enabled
        End Get
        Set(ByVal Value As Boolean)
            Me._Enabled = Value
        End Set
    End Property

    Private Class ViewCollection
        Inherits CollectionBase

        Public Sub Add(ByVal objViewBase As View)
            Me.List.Add(objViewBase)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As View
            Get
                ' Cast back to View, because CollectionBase stores its items as Object.
                Return CType(MyBase.List.Item(index), View)
            End Get
            Set(ByVal Value As View)
                MyBase.List.Item(index) = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One set of drawing extents and margin. SetScale, GetPrintScale_PageFrame and StartDoc read
    ''' only the current view, not the fields m_Min and m_Max.
    ''' </summary>
    Private Class View

        Private _Min As MyPointF
        Private _Max As MyPointF
        Private _Margin As MyPointF

        Public ReadOnly Property Min() As MyPointF
            Get
                Return Me._Min
            End Get
        End Property

        Public ReadOnly Property Max() As MyPointF
            Get
                Return Me._Max
            End Get
        End Property

        Public ReadOnly Property Margin() As MyPointF
            Get
                Return Me._Margin
            End Get
        End Property

        Public Sub New(ByVal Min As MyPointF, ByVal Max As MyPointF, ByVal Margin As MyPointF)
            MyBase.New()
            Me._Min = Min
            Me._Max = Max
            Me._Margin = Margin
        End Sub

    End Class

    Public Sub New()
        MyBase.New()
        ' ClearViews runs last, so view 0 is built from the margins of 10 and the unit extents 0
        ' to 1 set just above.
        Me.m_Status = vp_Viewport.eStatus.Null
        Me.m_Margin.X = 10.0!
        Me.m_Margin.Y = 10.0!
        Me.m_ZoomValue = 1.0#
        Me.m_Max.X = 1.0F
        Me.m_Min.X = 0.0F
        Me.m_Max.Y = 1.0F
        Me.m_Min.Y = 0.0F
        Me.m_TextPortrayal = vp_Viewport.eTextPortrayal.Number
        Me.m_Change = True
        Me.m_ZoomRectangle = False
        Me.m_PrinterScale = 0.0#
        ' Assigned through the property so m_CurrentFontSize becomes 10 as well.
        Font = New Font("Arial", 10.0F)
        Me.m_Empty = True
        Me.m_DXFLayer = "BRA"
        Me.m_IsSelect = False
        Me.m_ColorBlackWhite = False
        Me.m_Representation = vp_Viewport.eRepresentation.e_2D
        Me.ClearViews()
    End Sub

    Public Sub ClearViews()
        ' Leaves exactly one view, built from m_Min, m_Max and m_Margin, and makes it current;
        ' callers can then add more views and switch with SetView.
        Me._ViewList.Clear()
        Me.AddView(Me.m_Min, Me.m_Max, Me.m_Margin)
        Me._CurrentView = Me._ViewList.Item(0)
    End Sub

    Public Sub DelView(ByVal ViewNr As Integer)
        ' Indexes above the last view are ignored. Deleting leaves _CurrentView as it was, so a
        ' removed view can stay current.
        If ViewNr <= Me._ViewList.Count - 1 Then
            Me._ViewList.RemoveAt(ViewNr)
        End If
    End Sub

    Public Sub SetView(ByVal ViewNr As Integer)
        If ViewNr <= Me._ViewList.Count - 1 Then
            Me._CurrentView = Me._ViewList.Item(ViewNr)
        End If
    End Sub

    ''' <summary>
    ''' A view added without a margin gets a new MyPointF as its margin.
    ''' </summary>
    Public Sub AddView(ByVal Min As MyPointF, ByVal Max As MyPointF)
        Me._ViewList.Add(New vp_Viewport.View(Min, Max, New MyPointF))
    End Sub

    Public Sub AddView(ByVal Min As MyPointF, ByVal Max As MyPointF, ByVal Margin As MyPointF)
        Me._ViewList.Add(New vp_Viewport.View(Min, Max, Margin))
    End Sub

    ''' <summary>
    ''' Bitmap-only mode, with no cover. This suits drawing off screen, while zoom, mouse and key
    ''' handling all need the cover.
    ''' </summary>
    Public Sub SetPictureControls(ByVal VPUnderCover As Bitmap)
        Me.m_Cover = Nothing
        Me.m_UnderCover = VPUnderCover
    End Sub

    Public Sub SetPictureControls(ByVal VPCover As PictureBox, Optional ByVal VPUnderCover As Bitmap = Nothing)
        Me.m_Cover = VPCover
        Me.m_UnderCover = VPUnderCover
    End Sub

    Public Sub Escape()
        Select Case Me.m_Status
            Case vp_Viewport.eStatus.ZoomWindow
                Me.ZoomWindow = False
        End Select
    End Sub

    Public Sub SetScale()
        ' Pixels per unit are worked out on each axis and the smaller one is kept, so the whole
        ' extent fits. Example: width 500, height 300, margins 10, extents 0..100 by 0..50, zoom 1
        ' gives 480/100 = 4.8 and 280/50 = 5.6, so the scale is 4.8.
        Me.m_GlobalScale = (Me.m_Width - (2.0F * Me._CurrentView.Margin.X)) / (Me._CurrentView.Max.X - Me._CurrentView.Min.X) * Me.m_ZoomValue
        Dim num As Double = (Me.m_Height - (2.0F * Me._CurrentView.Margin.Y)) / (Me._CurrentView.Max.Y - Me._CurrentView.Min.Y) * Me.m_ZoomValue
        If Me.m_GlobalScale > num Then
            Me.m_GlobalScale = num
        End If
        ' With base (0,0) and zoom 1 in the example, the screen centre is (250,150). Zooming
        ' stretches this offset, so the centre moves as m_Base changes.
        Me.mM0_graf.X = CSng((Me.m_Base.X + ((Me.m_Width / 2.0#) * Me.m_ZoomValue)))
        Me.mM0_graf.Y = CSng((Me.m_Base.Y + ((Me.m_Height / 2.0#) * Me.m_ZoomValue)))
        Me.mM0_phys.X = (Me._CurrentView.Max.X + Me._CurrentView.Min.X) / 2
        Me.mM0_phys.Y = (Me._CurrentView.Max.Y + Me._CurrentView.Min.Y) / 2
        ' Places the physical origin so that the extent centre (50,25) lands on mM0_graf. In the
        ' example P_help becomes (250 - 240, 150 + 120) = (10,270). Y is added because physical Y
        ' points up and screen Y points down.
        Me.m_P_help.X = CSng((Me.mM0_graf.X - (Me.mM0_phys.X * Me.m_GlobalScale)))
        Me.m_P_help.Y = CSng((Me.mM0_graf.Y + (Me.mM0_phys.Y * Me.m_GlobalScale)))
    End Sub

    Public Sub TransformPoint(ByRef TPoint As vp_Point)
        ' Needs SetScale to have run after the last size, zoom or view change. Example: (100,50)
        ' maps to (10 + 480, 270 - 240) = (490,30).
        TPoint.XDraw = CSng((Me.m_P_help.X + (TPoint.X * Me.m_GlobalScale)))
        TPoint.YDraw = CSng((Me.m_P_help.Y - (TPoint.Y * Me.m_GlobalScale)))
    End Sub

    ''' <summary>
    ''' Grows m_Min/m_Max to enclose each point it is given. After New, Reset or Clear the first
    ''' point sets all four bounds. If no points arrive, the bounds keep their earlier values.
    ''' </summary>
    Public Sub MinMaxXY(ByVal TPoint As vp_Point)
        If Me.m_Change Then
            Me.m_Min.X = CSng(TPoint.X)
            Me.m_Max.X = CSng(TPoint.X)
            Me.m_Min.Y = CSng(TPoint.Y)
            Me.m_Max.Y = CSng(TPoint.Y)
            Me.m_Change = False
        Else
            If TPoint.X < Me.m_Min.X Then
                Me.m_Min.X = CSng(TPoint.X)
            End If
            If TPoint.X > Me.m_Max.X Then
                Me.m_Max.X = CSng(TPoint.X)
            End If
            If TPoint.Y < Me.m_Min.Y Then
                Me.m_Min.Y = CSng(TPoint.Y)
            End If
            If TPoint.Y > Me.m_Max.Y Then
                Me.m_Max.Y = CSng(TPoint.Y)
            End If
        End If
    End Sub

    Public Function GetPrintScale_PageFrame(ByRef Printer As SellaVia.Print_PHYSICAL) As Single
        Dim singleX As Single
        Dim singleY As Single
        ' Drawing units per printable unit on each axis, after the extents are scaled to the unit
        ' by m_PrintScaleFactor. The larger ratio is truncated and 1 is added. A ratio of 128.2
        ' gives 129, and even an exact 128 gives 129, so the result always lies above the fitting
        ' ratio.
        singleX = ((Me._CurrentView.Max.X - Me._CurrentView.Min.X) * Me.m_PrintScaleFactor) / (Printer.MarginBounds.Width - (2.0F * Me._CurrentView.Margin.X))
        singleY = ((Me._CurrentView.Max.Y - Me._CurrentView.Min.Y) * Me.m_PrintScaleFactor) / (Printer.MarginBounds.Height - (2.0F * Me._CurrentView.Margin.Y))
        If singleX > singleY Then
            m_PrintScale = Int(singleX) + 1.0F
        Else
            m_PrintScale = Int(singleY) + 1.0F
        End If
        ' Also stored in m_PrintScale, which StartDoc(Printer) divides by, so call this before it.
        GetPrintScale_PageFrame = m_PrintScale
    End Function

    Public Sub Size(ByVal BaseX As Single, ByVal BaseY As Single, ByVal Width As Single, ByVal Height As Single, ByVal Refresh As Boolean)
        ' Sets the screen area, makes its base the one ZoomAll and Reset return to, and drops any
        ' zoom. Refresh decides whether listeners get Change.
        Dim points As PointF() = New PointF() {New PointF(Width, Height)}
        Me.m_Base.X = BaseX
        Me.m_Base.Y = BaseY
        Me.m_FirstBase.X = BaseX
        Me.m_FirstBase.Y = BaseY
        Me.m_Width = Width
        Me.m_Height = Height
        Me.m_ZoomValue = 1.0#
        Me.SetScale()
        If Refresh Then
            RaiseEvent Change()
        End If
    End Sub

    Private Sub Move(ByVal DeltaX As Single, ByVal DeltaY As Single)
        ' The base moves against the delta. The middle-button drag passes start minus current, so
        ' the drawing follows the mouse.
        Me.m_Base.X = Me.m_Base.X - DeltaX
        Me.m_Base.Y = Me.m_Base.Y - DeltaY
        Me.SetScale()
        RaiseEvent Change()
    End Sub

    ''' <summary>
    ''' Arguments are left, bottom, right, top in screen pixels, so y1 is the larger Y. Each axis
    ''' gives screen size over window size and the smaller factor wins, so the whole window stays
    ''' visible.
    ''' </summary>
    Public Sub ZoomFenster(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        Dim num3 As Double = Me.m_Width / (x2 - x1)
        Dim num4 As Double = Me.m_Height / (y1 - y2)
        If num4 < num3 Then
            num3 = num4
        End If
        ' Caps the total zoom at 500 by cutting this step's factor. A zero-size window gives an
        ' infinite factor on that axis, so the other axis decides. If both axes are zero, this cap
        ' sets the zoom to 500.
        If (Me.m_ZoomValue * num3) > 500.0# Then
            num3 = 500.0# / Me.m_ZoomValue
        End If
        Me.m_ZoomValue *= num3
        ' Scales distances from the window's left edge and bottom edge by the factor, so the left
        ' edge lands at X 0 and the bottom edge at the screen height. Example: screen 500 x 300,
        ' window x 100..350, y 100..250 gives factor 2. Screen point (x,y) then moves to
        ' ((x-100)*2, (y-250)*2+300).
        Me.m_Base.X = CSng(((Me.m_Base.X - x1) * num3))
        Me.m_Base.Y = CSng((((Me.m_Base.Y - y1) * num3) + Me.m_Height))
        Me.SetScale()
        RaiseEvent Change()
    End Sub

    Public Sub ZoomAll()
        ' Restores the base and zoom from the last Size call. Extents and views are left as they
        ' are.
        Me.m_Base.X = Me.m_FirstBase.X
        Me.m_Base.Y = Me.m_FirstBase.Y
        Me.m_ZoomValue = 1.0#
        Me.SetScale()
        RaiseEvent Change()
    End Sub

    Public Sub ZoomPlus()
        Me.ZoomCenter(0.25!)
    End Sub

    Public Sub ZoomMinus()
        Me.ZoomCenter(-0.25!)
    End Sub

    Public Sub ZoomCenter(ByVal DeltaZoom As Single)
        ' Builds a window shrunk or grown by DeltaZoom/2 on each side. For a width of 400 and
        ' 0.25, the window is x 50..350, so the zoom factor is 400/300 = 1.33. With -0.25 the
        ' window is -50..450, a factor of 0.8. Zooming in then out does not return to 1.
        Me.ZoomFenster(((Me.m_Cover.Width * DeltaZoom) / 2.0!), (Me.m_Cover.Height * (1.0! - (DeltaZoom / 2.0!))), (Me.m_Cover.Width * (1.0! - (DeltaZoom / 2.0!))), ((Me.m_Cover.Height * DeltaZoom) / 2.0!))
    End Sub

    Public Sub ZoomCenter(ByVal DeltaZoom As Single, ByVal e As System.Windows.Forms.MouseEventArgs, ByVal dxMouse As Single, ByVal dyMouse As Single)
        ' The window moves by DeltaZoom times the pointer's offset from the centre, which makes
        ' its left edge DeltaZoom times the pointer X. The scaling by 1/(1 - DeltaZoom) then
        ' leaves the point under the pointer in place, unless the 500 cap cuts the factor.
        Dim offsetX As Single = CSng((((e.X - dxMouse) - (Me.m_Cover.Width / 2.0#)) * DeltaZoom))
        Dim offsetY As Single = CSng((((e.Y - dyMouse) - (Me.m_Cover.Height / 2.0#)) * DeltaZoom))
        Me.ZoomFenster((((Me.m_Cover.Width * DeltaZoom) / 2.0!) + offsetX), (((Me.m_Cover.Height * (1.0! - (DeltaZoom / 2.0!))) + offsetY)), (((Me.m_Cover.Width * (1.0! - (DeltaZoom / 2.0!))) + offsetX)), (((Me.m_Cover.Height * DeltaZoom) / 2.0!) + offsetY))
    End Sub

    Public Sub Reset()
        ' Like ZoomAll but raises no Change. It also sets m_Change, so the next MinMaxXY starts
        ' the bounds afresh, and it keeps the views and click objects.
        Me.m_Base.X = Me.m_FirstBase.X
        Me.m_Base.Y = Me.m_FirstBase.Y
        Me.m_ZoomValue = 1.0#
        Me.m_Change = True
        Me.m_IsSelect = False
        Me.SetScale()
    End Sub

    Public Sub Clear()
        Me.m_Base.X = Me.m_FirstBase.X
        Me.m_Base.Y = Me.m_FirstBase.Y
        Me.m_ZoomValue = 1.0#
        Me.m_Change = True
        Me.m_IsSelect = False
        ' Drops the click objects and rebuilds the single default view from the current m_Min,
        ' m_Max and m_Margin. Only after that are the bounds zeroed.
        Me._ClickObjectList.Clear()
        Me.ClearViews()
        Me.m_Max.X = 0.0F
        Me.m_Max.Y = 0.0F
        Me.m_Min.X = 0.0F
        Me.m_Min.Y = 0.0F
    End Sub

    Public Sub SetMargin(ByVal RandX As Single, ByVal RandY As Single)
        ' Changes the current view's margin object itself, which takes effect at the next
        ' SetScale.
        Me._CurrentView.Margin.X = RandX
        Me._CurrentView.Margin.Y = RandY
    End Sub

    Public Sub Refresh()
        RaiseEvent Change()
    End Sub

    Public Sub SetCoverFree()
        Me.m_Cover = Nothing
    End Sub

    Public Sub StartDoc()
        ' Keeps the current base and size, and only drops the zoom to 1 for printing; EndDoc
        ' restores the saved values.
        Me.m_OLD_ZoomValue = Me.m_ZoomValue
        Me.m_OLD_Base.X = Me.m_Base.X
        Me.m_OLD_Base.Y = Me.m_Base.Y
        Me.m_OLD_Width = Me.m_Width
        Me.m_OLD_Height = Me.m_Height
        Me.m_ZoomValue = 1.0#
        Me.SetScale()
        Me.m_IsPrinting = True
    End Sub

    Public Sub StartDoc(ByRef Printer As SellaVia.Print_PHYSICAL)
        Me.m_OLD_ZoomValue = Me.m_ZoomValue
        Me.m_OLD_Base.X = Me.m_Base.X
        Me.m_OLD_Base.Y = Me.m_Base.Y
        Me.m_OLD_Width = Me.m_Width
        Me.m_OLD_Height = Me.m_Height
        ' Sizes the layout area so that SetScale's scale comes out as m_PrintScaleFactor /
        ' m_PrintScale on both axes. m_PrintScale must already be set, for example by
        ' GetPrintScale_PageFrame.
        Me.m_Width = ((((Me._CurrentView.Max.X - Me._CurrentView.Min.X) * Me.m_PrintScaleFactor) / Me.m_PrintScale) + (2.0F * Me._CurrentView.Margin.X))
        Me.m_Height = ((((Me._CurrentView.Max.Y - Me._CurrentView.Min.Y) * Me.m_PrintScaleFactor) / Me.m_PrintScale) + (2.0F * Me._CurrentView.Margin.Y))
        ' Centres that area inside the printer's margin bounds.
        Me.m_Base.X = CSng((Printer.MarginBounds.X + ((Printer.MarginBounds.Width - Me.m_Width) / 2.0#)))
        Me.m_Base.Y = CSng((Printer.MarginBounds.Y + ((Printer.MarginBounds.Height - Me.m_Height) / 2.0#)))
        Me.m_ZoomValue = 1.0#
        Me.SetScale()
        Me.m_IsPrinting = True
    End Sub

    Public Sub EndDoc()
        ' Restores what either StartDoc overload saved. Calling it without a StartDoc first would
        ' load zero size and zoom.
        Me.m_IsPrinting = False
        Me.m_ZoomValue = Me.m_OLD_ZoomValue
        Me.m_Base.X = Me.m_OLD_Base.X
        Me.m_Base.Y = Me.m_OLD_Base.Y
        Me.m_Width = Me.m_OLD_Width
        Me.m_Height = Me.m_OLD_Height
        Me.SetScale()
    End Sub

    Public Sub CopyToClipboard()
        Dim bmp As Bitmap
        Dim gr As Graphics
        If (Not Me.m_Cover Is Nothing) Then
            ' Uses a bitmap of the cover's size and draws the stored drawing into it at its own
            ' size from the top-left corner. Without a stored bitmap it falls back to the cover's
            ' Image. Nothing happens when there is no cover.
            bmp = New Bitmap(Me.m_Cover.Width, Me.m_Cover.Height)
            If (Not Me.m_UnderCover Is Nothing) Then
                gr = Graphics.FromImage(bmp)
                gr.DrawImage(Me.m_UnderCover, 0, 0)
                Clipboard.SetDataObject(bmp, True)
                gr.Dispose()
            ElseIf (Not Me.m_Cover.Image Is Nothing) Then
                Clipboard.SetDataObject(Me.m_Cover.Image, True)
            End If
        End If
    End Sub

    Public Sub Save(ByVal FileName As String, ByVal ImageFormat As System.Drawing.Imaging.ImageFormat)
        Dim bmp As Bitmap
        Dim gr As Graphics
        If (Not Me.m_Cover Is Nothing) Then
            ' Same rules as CopyToClipboard, but the result goes to the file in the given format.
            bmp = New Bitmap(Me.m_Cover.Width, Me.m_Cover.Height)
            If (Not Me.m_UnderCover Is Nothing) Then
                gr = Graphics.FromImage(bmp)
                gr.DrawImage(Me.m_UnderCover, 0, 0)
                bmp.Save(FileName, ImageFormat)
                gr.Dispose()
            ElseIf (Not Me.m_Cover.Image Is Nothing) Then
                Me.m_Cover.Image.Save(FileName, ImageFormat)
            End If
        End If
    End Sub

    Public Function LConv(ByVal value As Double) As Double
        ' Converts a length from the primary unit to the secondary unit via MeasureConvert.
        Return MeasureConvert.Obj.ConvL(value, m_PrimeLMeasure, m_SecondaryLMeasure)
    End Function

    Public Sub SetFontSize(ByVal deltaSize As Single)
        ' A delta near zero resets the size to the base size of 10. Otherwise it adds the delta,
        ' and CurrentFontSize clamps the sum to 1..72. Listeners receive the requested delta, not
        ' the clamped change.
        If Math.Abs(deltaSize) < 0.001 Then
            CurrentFontSize = m_BaseFontSize
        Else
            CurrentFontSize += deltaSize
        End If
        RaiseEvent FontSize(Me, deltaSize)
    End Sub

    Public Function ConvertColor(ByVal CurrentColor As System.Drawing.Color) As System.Drawing.Color
        Dim gray As Integer
        If m_ColorBlackWhite Then
            ' Weighted sum of the channels, rounded by CInt; pure green 255 gives 150.45, so gray
            ' 150. The original alpha is replaced by 255.
            gray = CInt((CurrentColor.R * fColor(0)) + (CurrentColor.G * fColor(1)) + (CurrentColor.B * fColor(2)))
            Return System.Drawing.Color.FromArgb(255, gray, gray, gray)
        Else
            Return CurrentColor
        End If
    End Function


    Private Sub m_Cover_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_Cover.MouseDown
        Me.m_MouseStart.X = e.X
        Me.m_MouseStart.Y = e.Y
        ' Gives the cover focus so the KeyDown handler below gets Escape, F2, plus and minus.
        m_Cover.Select()
        If Me.m_Status = vp_Viewport.eStatus.ZoomWindow Then
            m_ZoomRectangle = True
        ElseIf _Enabled Then
            ' Only the first click object that reports a hit is handled. The hover state is
            ' cleared and the cover is invalidated before the handler gets that object's ID.
            For ItemNr As Integer = 0 To _ClickObjectList.Count - 1
                If _ClickObjectList.Item(ItemNr).CheckClick(e) Then
                    m_Cover.Cursor = System.Windows.Forms.Cursors.Default
                    _CurrentViewClickObject = Nothing
                    If _ViewClickHandle Is Nothing Then
                        Exit Sub
                    Else
                        m_Cover.Invalidate()
                        _ViewClickHandle.DoHandle(_ClickObjectList.Item(ItemNr).ID)
                        Exit Sub
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub m_Cover_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_Cover.MouseMove
        Dim rect As Rectangle
        If m_ZoomRectangle Then ' bei Zoomfenster
            Dim X As Integer
            Dim Y As Integer
            ' Top-left corner of the rubber band for a drag in any direction. The stored bitmap is
            ' copied over the cover first to erase the previous rectangle.
            X = Math.Min(m_MouseStart.X, e.X)
            Y = Math.Min(m_MouseStart.Y, e.Y)

            Dim gr As Graphics = m_Cover.CreateGraphics
            rect = New Rectangle(0, 0, m_Cover.Width, m_Cover.Height)

            gr.DrawImage(m_UnderCover, 0, 0, rect, GraphicsUnit.Pixel)
            gr.Dispose()

            gr = m_Cover.CreateGraphics
            Dim rectPen As Pen = New Pen(System.Drawing.Color.Black)
            gr.DrawRectangle(rectPen, X, Y, Math.Abs(e.X - m_MouseStart.X), Math.Abs(e.Y - m_MouseStart.Y))
            gr.Dispose()
            rectPen.Dispose()
        ElseIf e.Button = System.Windows.Forms.MouseButtons.Middle Then
            ' Middle-button drag pans by the movement since the last event, then makes the current
            ' position the new start.
            Move(m_MouseStart.X - e.X, m_MouseStart.Y - e.Y)
            m_MouseStart.X = e.X
            m_MouseStart.Y = e.Y
        ElseIf _Enabled Then
            ' Keeps the current highlight while the pointer stays on it. Otherwise it invalidates
            ' the cover so the old highlight is repainted away before another object is searched.
            If Not _CurrentViewClickObject Is Nothing Then
                If _CurrentViewClickObject.CheckClick(e) Then
                    Exit Sub
                End If
                m_Cover.Invalidate()
            End If
            For i As Integer = 0 To _ClickObjectList.Count - 1
                If _ClickObjectList.Item(i).CheckClick(e) Then
                    m_Cover.Cursor = System.Windows.Forms.Cursors.Hand
                    _CurrentViewClickObject = _ClickObjectList.Item(i)
                    Dim gr As Graphics = m_Cover.CreateGraphics
                    _CurrentViewClickObject.ShowMouseHover(gr)
                    gr.Dispose()
                    Exit Sub
                End If
            Next
            ' No object is under the pointer, so the hover state and the hand cursor are dropped.
            If Not _CurrentViewClickObject Is Nothing Then
                m_Cover.Cursor = System.Windows.Forms.Cursors.Default
                _CurrentViewClickObject = Nothing
            End If
        End If
    End Sub

    Private Sub m_Cover_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_Cover.MouseUp
        If (Me.m_ZoomRectangle) Then
            ' Ends the mode first, which erases the rubber band and clears m_ZoomRectangle. The
            ' drag corners are then ordered into the left, bottom, right, top order that
            ' ZoomFenster expects.
            Me.ZoomWindow = False
            Me.ZoomFenster(Math.Min(Me.m_MouseStart.X, e.X), Math.Max(Me.m_MouseStart.Y, e.Y), Math.Max(Me.m_MouseStart.X, e.X), Math.Min(Me.m_MouseStart.Y, e.Y))
        End If
    End Sub

    Private Sub m_Cover_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles m_Cover.Paint
        Dim rect As Rectangle = New Rectangle(0, 0, m_Cover.Width, m_Cover.Height)
        ' Repaints from the stored bitmap. Without one, the paint handler draws nothing.
        If m_UnderCover IsNot Nothing Then e.Graphics.DrawImage(m_UnderCover, 0, 0, rect, GraphicsUnit.Pixel)
    End Sub

    Private Sub m_Cover_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_Cover.Resize
        ' At zoom 1 the view is simply re-fitted to the new size with base (0,0), and listeners
        ' are told.
        If Math.Abs((Me.m_ZoomValue - 1.0#)) < 0.0001 Then
            Me.Size(0.0!, 0.0!, CSng(m_Cover.Width), CSng(m_Cover.Height), True)
        Else
            m_Width = m_Cover.Width
            m_Height = m_Cover.Height
            ' Keeps the current scale while zoomed. For the current view's extent and margin,
            ' the axis with the larger ratio gives back m_GlobalScale exactly in SetScale. The
            ' other axis gives a larger value, which the minimum in SetScale drops. The base then
            ' keeps mM0_graf, the screen center, in place. This branch calls neither SetScale nor
            ' Change.
            m_ZoomValue = Math.Max(Me.m_GlobalScale * (Me._CurrentView.Max.X - Me._CurrentView.Min.X) / (Me.m_Width - (2.0F * Me._CurrentView.Margin.X)), Me.m_GlobalScale * (Me._CurrentView.Max.Y - Me._CurrentView.Min.Y) / (Me.m_Height - (2.0F * Me._CurrentView.Margin.Y)))
            Me.m_Base.X = CSng((Me.mM0_graf.X - ((Me.m_Width / 2.0#) * Me.m_ZoomValue)))
            Me.m_Base.Y = CSng((Me.mM0_graf.Y - ((Me.m_Height / 2.0#) * Me.m_ZoomValue)))
        End If
    End Sub

    Private Sub m_Cover_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_Cover.MouseWheel
        ' Each wheel notch zooms about the pointer; a delta of zero counts as zooming in.
        Select Case e.Delta
            Case Is >= 0
                Me.ZoomCenter(0.25!, e, 0, 0)
            Case Is < 0
                Me.ZoomCenter(-0.25!, e, 0, 0)
        End Select
    End Sub

    Private Sub m_Cover_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles m_Cover.KeyDown
        ' KeyData includes modifier keys, so Shift or Ctrl with these keys matches no case.
        Select Case e.KeyData
            Case Keys.Escape
                Me.Escape()
            Case Keys.F2
                Me.ZoomAll()
            Case Keys.Add
                Me.ZoomPlus()
            Case Keys.Subtract
                Me.ZoomMinus()
        End Select
    End Sub

End Class
