''' <summary>
''' Draws an arrow on a viewport as a part picture: three lines (a shaft and two head strokes
''' meeting at the start point) plus a text label. SetValue and SetValueWithText lay the figure out
''' horizontally at the anchor point, then rotate it through the base class Drive. SetValue picks
''' the label from the text or from a formatted number pair, depending on the viewport's text
''' portrayal. As a click object it registers in the viewport's click list, hit-tests only its
''' shaft, and redraws its label underlined in blue on hover.
''' </summary>
Public Class vp_Arrow
    Inherits vp_PartPicture
    Implements IViewClickObject

    ''' <summary>
    ''' Index 0 is the shaft, and indices 1 and 2 are the head strokes. The color and width getters
    ''' read only the shaft, while the setters write all three lines.
    ''' </summary>
    Private _Line(2) As vp_Line

    Private _Text_String As String
    Private _Text_Number As String
    Private _DLText As vp_Text

    Public Property LineColor() As System.Drawing.Color
        Get
            Return _Line(0).LineColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            For I As Integer = 0 To _Line.GetUpperBound(0)
                _Line(I).LineColor = value
            Next
        End Set
    End Property

    Public Property LineWidth As cLineWith
        Get
            Return _Line(0).LineWidth
        End Get
        Set(ByVal value As cLineWith)
            For I As Integer = 0 To _Line.GetUpperBound(0)
                _Line(I).LineWidth = value
            Next
        End Set
    End Property

    Public ReadOnly Property StartPoint As vp_Point
        Get
            Return _Line(0).StartPoint
        End Get
    End Property

    Public ReadOnly Property EndPoint As vp_Point
        Get
            Return _Line(0).EndPoint
        End Get
    End Property

    ''' <summary>
    ''' Every line and the label are registered as parts of the base picture, so later Drive and
    ''' Move calls transform them together. Lines get DXF color 5 and the text gets 7.
    ''' </summary>
    Public Sub New(ByRef _Viewport As vp_Viewport)
        MyBase.New(_Viewport)
        For I As Integer = 0 To 2
            _Line(I) = New vp_Line
            MyBase.Add(_Line(I))
            _Line(I).LineColor = Color.Blue
            _Line(I).DXFColor = 5
        Next

        _DLText = New vp_Text
        MyBase.Add(_DLText)
        _DLText.DXFColor = 7

    End Sub

    Public Sub SetValue(ByVal AX As Double, ByVal AY As Double, ByVal Lenght As Double, ByVal Angle As Double, ByVal Text As String, ByVal Number1 As Double, ByVal Number2 As Double)

        ' The head strokes scale with the shaft: each reaches 2/10 of its length along the axis
        ' and 1/10 sideways. For example, length 50 gives ls = 5, so the strokes end at (AX+10,
        ' AY-5) and (AX+10, AY+5).
        Dim MLenght As Double = Math.Abs(Lenght)
        Dim ls As Double = MLenght / 10

        _Text_String = Text
        ' N1 gives one decimal per number with culture formatting, so 3 and 12.5 become "3.0 /
        ' 12.5".
        _Text_Number = String.Format("{0} / {1}", Number1.ToString("N1"), Number2.ToString("N1"))

        ' The geometry is built unrotated, with the head at the anchor and the shaft running
        ' toward +x.
        _Line(0).SetValue(AX, AY, AX + MLenght, AY)
        _Line(1).SetValue(AX, AY, AX + 2 * ls, AY - ls)
        _Line(2).SetValue(AX, AY, AX + 2 * ls, AY + ls)

        Dim StrText As String
        If Viewport.TextPortrayal = vp_Viewport.eTextPortrayal.Number Then
            StrText = _Text_Number
        Else
            StrText = _Text_String
        End If

        ' The label sits at the shaft's far end before any rotation, so it is carried along by the
        ' Drive calls below.
        _DLText.SetValue(_Line(0).EndPoint.X, _Line(0).EndPoint.Y, StrText, Viewport.Font)

        ' A negative length first turns the figure 180 degrees about the anchor and then shifts it
        ' by the length. For AX = 0 and length -10, the shaft spans 0..10 with the head at 10, and
        ' the label ends up at the anchor. The final rotation by Angle is about the shaft end now
        ' lying at the anchor.
        If Lenght < 0.0 Then
            MyBase.Drive(_Line(0).StartPoint, 180)
            MyBase.Move(MLenght, 0.0)
            MyBase.Drive(_Line(0).EndPoint, Angle)
        Else
            MyBase.Drive(_Line(0).StartPoint, Angle)
        End If

        ' The arrow is hidden when both numbers are effectively zero (their combined magnitude is
        ' at most 0.001), whatever the portrayal mode.
        Me.Visible = (Math.Abs(Number1) + Math.Abs(Number2)) > 0.001

    End Sub

    ''' <summary>
    ''' Uses the same layout as SetValue, but always shows the given text and always stays visible.
    ''' txtamStart moves the label to the head point. _Text_Number keeps its previous value.
    ''' </summary>
    Public Sub SetValueWithText(ByVal AX As Double, ByVal AY As Double, ByVal Lenght As Double, ByVal Angle As Double, ByVal Text As String, ByVal Number1 As Double, ByVal Number2 As Double, Optional ByVal txtamStart As Boolean = False)

        Dim MLenght As Double = Math.Abs(Lenght)
        Dim ls As Double = MLenght / 10

        _Text_String = Text

        _Line(0).SetValue(AX, AY, AX + MLenght, AY)
        _Line(1).SetValue(AX, AY, AX + 2 * ls, AY - ls)
        _Line(2).SetValue(AX, AY, AX + 2 * ls, AY + ls)

        Dim StrText As String
        StrText = _Text_String
        If txtamStart Then
            _DLText.SetValue(_Line(0).StartPoint.X, _Line(0).StartPoint.Y, StrText, Viewport.Font)
        Else
            _DLText.SetValue(_Line(0).EndPoint.X, _Line(0).EndPoint.Y, StrText, Viewport.Font)
        End If

        If Lenght < 0.0 Then
            MyBase.Drive(_Line(0).StartPoint, 180)
            MyBase.Move(MLenght, 0.0)
            MyBase.Drive(_Line(0).EndPoint, Angle)
        Else
            MyBase.Drive(_Line(0).StartPoint, Angle)
        End If

        Me.Visible = True

    End Sub

    ''' <summary>
    ''' Angle is in degrees and is added in radians to the label's own angle, so external rotations
    ''' turn the text too. SetValue's MyBase.Drive calls skip this addition.
    ''' </summary>
    Public Overloads Overrides Sub Drive(ByVal DrivePoint As vp_Point, ByVal Angle As Double)

        MyBase.Drive(DrivePoint, Angle)
        _DLText.Angle += Angle * Math.PI / 180

    End Sub

#Region "Click-Event"

    Public Sub AddClickList(ByVal ID As String) Implements IViewClickObject.AddClickList

        Viewport.ClickObjectList.Add(Me, ID)

    End Sub

    ''' <summary>
    ''' Only the shaft counts for hits, and disabled or hidden arrows never report one.
    ''' </summary>
    Public Function CheckClick(ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean Implements IViewClickObject.CheckClick

        If _Enabled And Visible Then
            Return (_Line(0).IsMouseOver(e))
        Else
            Return False
        End If

    End Function

    Public Property Enabled() As Boolean Implements IViewClickObject.Enabled
        Get
            Return _Enabled
        End Get
        Set(ByVal value As Boolean)
            _Enabled = value
        End Set
    End Property

    Private _Enabled As Boolean = True

    Public Property ID() As String Implements IViewClickObject.ID
        Get
            Return _ID
        End Get
        Set(ByVal value As String)
            _ID = value
        End Set
    End Property

    Private _ID As String = ""

    ''' <summary>
    ''' The viewport font is shared, so an underlined copy is swapped in only for this single Draw
    ''' call. The copy is disposed while still assigned, and the original font is then put back.
    ''' </summary>
    Public Sub ShowMouseHover(ByVal objG As Graphics) Implements IViewClickObject.ShowMouseHover

        Dim ldlcolor As System.Drawing.Color = _DLText.Color
        Dim ldlfont As System.Drawing.Font = _DLText.Viewport.Font
        _DLText.Viewport.Font = New Font(ldlfont.FontFamily, ldlfont.SizeInPoints, FontStyle.Underline)
        _DLText.Color = Color.Blue
        _DLText.Draw(objG)
        _DLText.Color = ldlcolor
        _DLText.Viewport.Font.Dispose()
        _DLText.Viewport.Font = ldlfont


    End Sub

#End Region

End Class
