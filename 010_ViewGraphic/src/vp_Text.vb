''' <summary>
''' Dient zum anzeigen von Texten
''' </summary>
'''
<Serializable()> Public NotInheritable Class vp_Text
    Inherits vp_ViewBase

    ''' <summary>
    ''' Richtung in welche Richtung wird der Text geschrieben (bezüglich Weltkoordinaten)
    '''</summary>
    ''' 
    Public Enum DirectionTextAlign As Integer
        LeftToRight = 0
        TopToBottom = 1
        BottomToTop = 2
    End Enum

    ''' <summary>
    ''' Never replaced; SetValue, Move, Drive and Mirror change this instance, and InsertPoint hands
    ''' out the same reference.
    ''' </summary>
    Private _InsertPoint As New vp_Point(0, 0)
    Private _Text As String = String.Empty
    Private _Font As New Font("Arial", 8)
    Private _DXFColor As Byte = 7
    Private _Color As Color = Color.Black
    Private _Angle As Double = 0
    Private _HorizontalAlignment As StringAlignment = StringAlignment.Near
    ''' <summary>
    ''' With these defaults the insert point is the text's left bottom corner, because Draw shifts
    ''' Far text up by its height.
    ''' </summary>
    Private _VerticalAlignment As StringAlignment = StringAlignment.Far
    Private _DirectionAlignment As DirectionTextAlign = DirectionTextAlign.LeftToRight

    ''' <summary>
    ''' Handlers leave the old viewport before the field changes and join the new one, so the text
    ''' listens to one viewport at most; setting Nothing just detaches, which Clone relies on.
    ''' </summary>
    Public Overrides Property Viewport() As vp_Viewport
        Get
            Return MyBase.Viewport
        End Get
        Set(ByVal value As vp_Viewport)
            If MyBase.Viewport IsNot Nothing Then
                RemoveHandler MyBase.Viewport.FontSize, AddressOf OnFontSize
                RemoveHandler MyBase.Viewport.FontChanged, AddressOf OnFontChanged
            End If
            MyBase.Viewport = value
            If value IsNot Nothing Then
                AddHandler Viewport.FontSize, AddressOf OnFontSize
                AddHandler Viewport.FontChanged, AddressOf OnFontChanged
            End If
        End Set
    End Property

    Public Property DirectionAlignment() As DirectionTextAlign
        Get
            Return _DirectionAlignment
        End Get
        Set(ByVal Value As DirectionTextAlign)
            _DirectionAlignment = Value
        End Set
    End Property

    Public Property Color() As Color
        Get
            Return _Color
        End Get
        Set(ByVal Value As Color)
            _Color = Value
        End Set
    End Property

    'Farbe im DXF
    Public Property DXFColor() As Byte
        Get
            Return _DXFColor
        End Get
        Set(ByVal Value As Byte)
            _DXFColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Einfügepunkt für den String
    ''' </summary>
    '''
    Public ReadOnly Property InsertPoint() As vp_Point
        Get
            Return _InsertPoint
        End Get
    End Property

    Public Property HorizontalAlignment() As StringAlignment
        Get
            Return _HorizontalAlignment
        End Get
        Set(ByVal Value As StringAlignment)
            _HorizontalAlignment = Value
        End Set
    End Property

    Public Property VerticalAlignment() As StringAlignment
        Get
            Return _VerticalAlignment
        End Get
        Set(ByVal Value As StringAlignment)
            _VerticalAlignment = Value
        End Set
    End Property

    ''' <summary>
    ''' Winkel des Textes
    ''' </summary>
    '''
    Public Property Angle() As Double
        Get
            Return _Angle
        End Get
        Set(ByVal Value As Double)
            _Angle = Value
        End Set
    End Property

    ''' <summary>
    ''' _Angle is held in radians; setting 90 here stores Pi/2.
    ''' </summary>
    Public Property Angle_DEG() As Double
        Get
            Return _Angle * 180.0 / Math.PI
        End Get
        Set(ByVal value As Double)
            _Angle = value * Math.PI / 180.0
        End Set
    End Property

    ''' <summary>
    ''' Konstruktor
    ''' </summary>
    '''
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Konstruktor
    ''' </summary>
    '''
    Public Sub New(ByRef _Viewport As vp_Viewport)
        Me.New()
        ' Assigned through the property so the font handlers get attached.
        Viewport = _Viewport
    End Sub

    ''' <summary>
    ''' Setzt die Eigenschaften des Textes
    ''' </summary>
    '''
    Public Sub SetValue(ByVal X As Double, ByVal Y As Double, ByVal Text As String)
        _InsertPoint.X = X
        _InsertPoint.Y = Y
        _Text = Text
        ' SetMinMax goes through Viewport, so a viewport must be set before SetValue.
        SetMinMax()
    End Sub

    ''' <summary>
    ''' Setzt die Eigenschaften des Textes
    ''' </summary>
    '''
    Public Sub SetValue(ByVal X As Double, ByVal Y As Double, ByVal Text As String, ByVal TextFont As Font)
        _InsertPoint.X = X
        _InsertPoint.Y = Y
        _Text = Text
        _Font = TextFont
        SetMinMax()
    End Sub

    ''' <summary>
    ''' Ermittelt die Größe des Strings bezüglich der Einstellung
    ''' </summary>
    '''
    Public Function MeasureString(ByVal g As Graphics) As SizeF
        ' Uses only the text's font; angle and direction are not applied.
        Return g.MeasureString(_Text, _Font)
    End Function

    ''' <summary>
    ''' Adapts the alignment pair to a quarter-turned text: each alignment moves to the other axis
    ''' with Near and Far exchanged. A second call restores the pair, e.g. Far/Far becomes Near/Near
    ''' and back.
    ''' </summary>
    Private Sub SwapHorizontalVerticalAlignment()
        Dim Temp As StringAlignment = _VerticalAlignment
        Select Case _HorizontalAlignment
            Case StringAlignment.Far : _VerticalAlignment = StringAlignment.Near
            Case StringAlignment.Near : _VerticalAlignment = StringAlignment.Far
            Case StringAlignment.Center : _VerticalAlignment = StringAlignment.Center
        End Select
        Select Case Temp
            Case StringAlignment.Far : _HorizontalAlignment = StringAlignment.Near
            Case StringAlignment.Near : _HorizontalAlignment = StringAlignment.Far
            Case StringAlignment.Center : _HorizontalAlignment = StringAlignment.Center
        End Select
    End Sub

    'Textausdruck
    Public Overrides Sub Draw(ByRef g As System.Drawing.Graphics)
        ' The rectangle starts at the origin because the transforms below move the origin to the
        ' insert point; the size is measured before any rotation.
        Dim _String As SizeF = g.MeasureString(_Text, _Font)
        ' Saved so these translations and rotations don't carry over to later shapes drawn on g.
        Dim gstate As Drawing2D.GraphicsState = g.Save
        Dim r As New RectangleF(0, 0, _String.Width, _String.Height)
        ' Called before XDraw and YDraw are read on the next line.
        Viewport.TransformPoint(_InsertPoint)
        g.TranslateTransform(_InsertPoint.XDraw, _InsertPoint.YDraw)
        ' GDI+ turns positive angles clockwise on its y-down surface, so the angle is negated; the
        ' direction setting adds a further quarter turn.
        g.RotateTransform(-CSng(Angle_DEG))
        If Me._DirectionAlignment = DirectionTextAlign.BottomToTop Then
            g.RotateTransform(-90)
        ElseIf Me._DirectionAlignment = DirectionTextAlign.TopToBottom Then
            g.RotateTransform(90)
        End If

        ' After a quarter turn the local X axis is the screen vertical, so the fields are swapped
        ' for the offsets and swapped back afterwards.
        If CInt(Me._DirectionAlignment) <> 0 Then
            SwapHorizontalVerticalAlignment()
        End If

        ' Shifts the text so the chosen edge lands on the insert point, e.g. Far with width 40
        ' moves it 40 left so it ends there; Near needs no shift.
        Select Case Me._HorizontalAlignment
            Case StringAlignment.Center : g.TranslateTransform(-_String.Width / 2, 0)
            Case StringAlignment.Far : g.TranslateTransform(-_String.Width, 0)
        End Select
        Select Case Me._VerticalAlignment
            Case StringAlignment.Center : g.TranslateTransform(0, -_String.Height / 2)
            Case StringAlignment.Far : g.TranslateTransform(0, -_String.Height)
        End Select

        If CInt(Me._DirectionAlignment) <> 0 Then
            SwapHorizontalVerticalAlignment()
        End If


        Using TextBrush As New System.Drawing.SolidBrush(_Color)
            g.DrawString(_Text, _Font, TextBrush, r)
        End Using
        g.Restore(gstate)

    End Sub

    'Textausdruck
    Public Overrides Sub DXF()
        Dim VerticalAlignment As Byte
        Dim AX As Double
        ' DXF text height is 100 converted from e_MM into the viewport's secondary unit; with
        ' e_Scale it is 100 times Free_Scale.
        Dim Height As Double = MeasureConvert.Obj.ConvL(100, vp_Viewport.eLongMeasure.e_MM, Viewport.SecondaryLMeasure)
        Dim Angle As Double
        ' This local is filled from the horizontal alignment as 0, 1 or 2 and passed to DXF_Text
        ' in that form.
        Select Case Me._HorizontalAlignment
            Case StringAlignment.Near : VerticalAlignment = 0
            Case StringAlignment.Center : VerticalAlignment = 1
            Case StringAlignment.Far : VerticalAlignment = 2
        End Select
        ' The Y passed on drops by the height for Near and half of it for Center, e.g. Y 500,
        ' height 100, Center gives 450; Far keeps the insert Y.
        Select Case Me._VerticalAlignment
            Case StringAlignment.Near : AX = _InsertPoint.Y - Height
            Case StringAlignment.Center : AX = _InsertPoint.Y - Height / 2
            Case StringAlignment.Far : AX = _InsertPoint.Y
        End Select

        'Winkel muss zwischen 0 und 360 Grad liegen
        Angle = Angle_DEG
        ' One addition of 360 maps typical negative angles into range, e.g. -30 becomes 330.
        If Angle < 0 Then Angle += 360
        clsDXF.Obj.DXF_Text(Viewport.DXFLayer, _DXFColor, _InsertPoint.X, AX, Height, VerticalAlignment, Angle, _Text)
    End Sub

    Public Overrides Sub Move(ByVal dx As Double, ByVal dy As Double)
        _InsertPoint.X += dx
        _InsertPoint.Y += dy
        SetMinMax()
    End Sub

    ''' <summary>
    ''' Angle is in degrees; the insert point is rotated in place about DrivePoint, then the extents
    ''' are refreshed.
    ''' </summary>
    Public Overrides Sub Drive(ByVal DrivePoint As vp_Point, ByVal Angle As Double)
        Geo.DrivePoint_DEG(_InsertPoint, DrivePoint, Angle)
        SetMinMax()
    End Sub

    Public Overrides Sub Mirror(ByVal BasisPoint As vp_Point, ByVal Angle As Double)
        Geo.Mirror(_InsertPoint, BasisPoint, Angle)
        SetMinMax()
    End Sub

    Public Overrides Sub Reset()
        ' Hidden texts keep their previous extents.
        If Visible = False Then Exit Sub
        SetMinMax()
    End Sub

    Protected Overrides Sub SetBounds()
        ' Text bounds are a zero-sized rectangle at the insert point in world coordinates,
        ' narrowed to Single.
        Me._Bounds.X = CSng(_InsertPoint.X)
        Me._Bounds.Y = CSng(_InsertPoint.Y)
        Me._Bounds.Width = 0
        Me._Bounds.Height = 0
    End Sub

    Protected Overrides Sub SetMinMax()
        ' Reports the insert point to the viewport's extents before Bounds is refreshed; needs a
        ' viewport.
        Viewport.MinMaxXY(_InsertPoint)

        Me.SetBounds()

    End Sub

    Private Sub OnFontSize(ByVal Sender As Object, ByVal deltaSize As Single)
        ' A delta near zero resets the size to Viewport.BaseFontSize; otherwise the size changes
        ' only if the result is above 0 and at most 72, e.g. 8 + 2 gives 10 while 71 + 2 is
        ' ignored.
        If Math.Abs(deltaSize) < 0.001 Then
            _Font = New Font(_Font.Name, Viewport.BaseFontSize, _Font.Style)
        ElseIf _Font.Size + deltaSize > 0 And _Font.Size + deltaSize <= 72 Then
            _Font = New Font(_Font.Name, _Font.Size + deltaSize, _Font.Style)
        End If
    End Sub

    Private Sub OnFontChanged(ByVal Sender As Object, ByVal e As EventArgs)
        ' Takes the viewport's Font object itself, replacing any font given through SetValue.
        _Font = Viewport.Font
    End Sub
End Class
