' Builds dimension annotations for the viewport: a linear dimension between two points and an
' angular dimension around a centre point. Each is made of red line children plus one text child,
' all held in the inherited part-picture collection. The shared base sizes every mark from one
' scale factor and the viewport's primary length unit, so that factor must be set before SetValue
' for the geometry to use it. SetValue computes every point once and stores it in the children.
' Draw only decides the text direction at paint time, from the measured text and the hidden base
' line. The linear dimension can also be clicked and hover-highlighted through the viewport's
' click list.
Imports HDMath.clsHDMath

''' <summary>
''' Shared base for dimension objects: holds the mark sizes derived from ML_Fakt, the text angle and
''' anchor, and the text child that subclasses fill in SetValue.
''' </summary>
Public MustInherit Class vp_DimensionalObject
	Inherits vp_PartPicture

	Protected ML_lo As Single
	Protected ML_lu As Single
	Protected ML_Abst As Single
	Protected ML_u As Single
	Protected ML_ls As Single
	Protected ML_AbMt As Single
	Protected ML_Fakt As Single = 1
	Protected TP(1) As PointF

	''' <summary>
	''' TextWinkel is in radians for the linear dimension and in degrees for the angular one; each
	''' subclass converts it before assigning it to the text angle.
	''' </summary>
	Protected TextWinkel As Double
	''' <summary>
	''' mText_Text holds the caller's label and mText_Zahl the formatted measured value; SetValue
	''' shows one of them.
	''' </summary>
	Protected mText_Text As String = String.Empty
	Protected mText_Zahl As String = String.Empty
	Protected TextPunkt As PointF = New PointF()
	Protected _DLText As vp_Text

	Public Enum DL_TextAlign
		eDLText_Left = 2
		eDLText_Center = 6
		eDLText_Right = 0
		BottomCenter = 8
	End Enum

	Public Enum DL_Typ
		eDLTyp_Standard = 0
		eDLTyp_LeftOpen = 1
		eDLTyp_RightOpen = 2
	End Enum

	Protected _DL_TextAlign As DL_TextAlign = DL_TextAlign.eDLText_Center
	Protected _DL_Typ As DL_Typ = DL_Typ.eDLTyp_Standard

	Protected _ID As String = String.Empty
	Protected _Enabled As Boolean = True

	Protected _Multiplier As Integer = 0

	''' <summary>
	''' Sizes are computed before the text exists. The text is added to the collection so inherited
	''' Draw, Move, Drive and DXF handle it with the lines; it uses DXF colour 7, while the lines
	''' use 1.
	''' </summary>
	Public Sub New(ByRef _Viewport As vp_Viewport)
		MyBase.New(_Viewport)

		SetMLDimension()

		_DLText = New vp_Text()
		Add(_DLText)
		_DLText.DXFColor = 7
	End Sub

	''' <summary>
	''' Setting the factor recomputes all mark sizes at once, but placed geometry only changes on
	''' the next SetValue.
	''' </summary>
	Public Property MLFakt() As Single
		Get
			Return ML_Fakt
		End Get
		Set(ByVal Value As Single)
			ML_Fakt = Value

			SetMLDimension()
		End Set
	End Property

	''' <summary>
	''' Full extension-line length: the part up to the dimension line plus the overhang beyond it.
	''' </summary>
	Public ReadOnly Property Height() As Single
		Get
			Return ML_lo + ML_lu
		End Get
	End Property

	''' <summary>
	''' Scales ML_Fakt in place by the primary unit, then derives every size from it. Example in
	''' millimetres with ML_Fakt 1: the factor becomes 1000, ML_lo 150, ML_lu 63.75, ML_Abst 150,
	''' ML_u 37.5, ML_ls 75 and ML_AbMt 10. The stored factor keeps this scaling, and a later call
	''' scales it again.
	''' </summary>
	Protected Sub SetMLDimension()
		Select Case Viewport.PrimeLMeasure
			Case vp_Viewport.eLongMeasure.e_MM
				ML_Fakt *= 1000
			Case vp_Viewport.eLongMeasure.e_CM
				ML_Fakt *= 100
			Case vp_Viewport.eLongMeasure.e_M
				ML_Fakt *= 1
		End Select

		ML_lo = 0.15 * ML_Fakt
		ML_lu = 0.425 * ML_lo
		ML_Abst = ML_lo
		ML_u = ML_lo / 4
		ML_ls = ML_lo / 2
		ML_AbMt = 0.01 * ML_Fakt
	End Sub

	''' <summary>
	''' The base call moves and turns every child, the text included. The text's own angle, in
	''' radians, is then increased by the same turn converted from degrees.
	''' </summary>
	Public Overrides Sub Drive(DrivePoint As vp_Point, Angle As Double)
		MyBase.Drive(DrivePoint, Angle)
		_DLText.Angle += Angle * Math.PI / 180
	End Sub

	Public Property Multiplier As Integer
		Get
			Return _Multiplier
		End Get
		Set(value As Integer)
			_Multiplier = value
		End Set
	End Property

	Public ToolTipText As String = String.Empty
End Class

''' <summary>
''' Linear dimension with six line children. Linie(0) is a hidden dimension line used only for
''' hit-testing and the text-fit test.
''' </summary>
Public Class vp_Dimensional_Line
	Inherits vp_DimensionalObject
	Implements IViewClickObject

	Private Linie(5) As vp_Line
	Private m_TextPortrayal As vp_Viewport.eTextPortrayal = vp_Viewport.eTextPortrayal.Number

	Public Property TextPortrayal As vp_Viewport.eTextPortrayal
		Get
			Return m_TextPortrayal
		End Get
		Set(value As vp_Viewport.eTextPortrayal)
			m_TextPortrayal = value
		End Set
	End Property

	Public Sub New(ByRef _Viewport As vp_Viewport)
		MyBase.New(_Viewport)

		For i As Integer = 0 To Linie.GetUpperBound(0)
			Linie(i) = New vp_Line
			Add(Linie(i))
			Linie(i).LineColor = Color.Red
			Linie(i).DXFColor = 1
		Next
	End Sub

	Public Sub SetValue(AX As Double, AY As Double, EX As Double, EY As Double, Text As String)
		SetValue(AX, AY, EX, EY, Text, DL_TextAlign.eDLText_Center, DL_Typ.eDLTyp_Standard)
	End Sub

	Public Sub SetValue(AX As Double, AY As Double, EX As Double, EY As Double, Text As String, TextAlign As DL_TextAlign)
		SetValue(AX, AY, EX, EY, Text, TextAlign, DL_Typ.eDLTyp_Standard)
	End Sub

	''' <summary>
	''' Builds the figure on a horizontal baseline that starts at (AX, AY) with length LX and lies
	''' offset downward, then rotates every point about (AX, AY) by the line's direction. Example:
	''' (0,0) to (0,10) gives Winkel π/2 and LX 10, so the figure built along +X ends up running up
	''' the Y axis.
	''' </summary>
	Public Sub SetValue(AX As Double, AY As Double, EX As Double, EY As Double, Text As String, TextAlign As DL_TextAlign, Typ As DL_Typ)
		Dim LX As Double
		Dim Winkel As Double
		Dim MX As Double
		Dim SX(15) As PointF

		mText_Text = Text
		_DL_Typ = Typ
		_DL_TextAlign = TextAlign

		' Direction of the measured line, normalised to [0, 2π) for the rotation.
		Winkel = Math.Atan2(EY - AY, EX - AX)
		If Winkel < 0 Then
			Winkel += 2 * Math.PI
		End If

		' Same angle for the text, but directions from 180° to 270° are turned back by π so the
		' number is not upside down. For example, (10,0) to (0,0) gives π, and the text angle
		' becomes 0.
		TextWinkel = Math.Atan2(EY - AY, EX - AX)

		If TextWinkel < 0 Then
			TextWinkel += 2 * Math.PI
		End If

		'Wenn Winkel=180° ... Text nicht auf dem Kopf
		If TextWinkel >= Math.PI And TextWinkel <= 1.5 * Math.PI Then TextWinkel = TextWinkel - Math.PI

		' Euclidean length in model units. The shown number is this length converted by the
		' viewport and rounded to 0, 1 or 2 decimals when the secondary unit is mm, cm or m.
		LX = ((EX - AX) ^ 2 + (EY - AY) ^ 2) ^ 0.5

		Select Case Viewport.SecondaryLMeasure
			Case vp_Viewport.eLongMeasure.e_MM
				mText_Zahl = Format(Viewport.LConv(LX), "0")
			Case vp_Viewport.eLongMeasure.e_CM
				mText_Zahl = Format(Viewport.LConv(LX), "0.0")
			Case vp_Viewport.eLongMeasure.e_M
				mText_Zahl = Format(Viewport.LConv(LX), "0.00")
		End Select

		' SX(1)–SX(2) is the dimension line. SX(3)/SX(4) are the inner ends of the extension
		' lines, and SX(5)/SX(6) their outer ends ML_lu beyond it. SX(7)/SX(8) extend the
		' dimension line by ML_lu on each side.
		SX(1).X = AX
		SX(1).Y = AY - ML_Abst - ML_lo
		SX(2).X = AX + LX
		SX(2).Y = SX(1).Y

		SX(3).X = AX
		SX(3).Y = AY - ML_Abst
		SX(4).X = SX(2).X
		SX(4).Y = SX(3).Y
		SX(5).X = AX
		SX(5).Y = SX(1).Y - ML_lu
		SX(6).X = SX(2).X
		SX(6).Y = SX(5).Y

		SX(7).X = AX - ML_lu
		SX(7).Y = SX(1).Y
		SX(8).X = SX(2).X + ML_lu
		SX(8).Y = SX(1).Y

		' Each offset equals ML_ls/(2√2), so SX(9)–SX(11) and SX(10)–SX(12) are 45° tick slashes
		' of length ML_ls centred on the dimension-line ends.
		SX(9).X = AX + ((ML_ls / 2) ^ 2 / 2) ^ 0.5
		SX(9).Y = SX(1).Y + ((ML_ls / 2) ^ 2 / 2) ^ 0.5
		SX(10).X = SX(2).X + ((ML_ls / 2) ^ 2 / 2) ^ 0.5
		SX(10).Y = SX(9).Y
		SX(11).X = AX - ((ML_ls / 2) ^ 2 / 2) ^ 0.5
		SX(11).Y = SX(1).Y - ((ML_ls / 2) ^ 2 / 2) ^ 0.5
		SX(12).X = SX(2).X - ((ML_ls / 2) ^ 2 / 2) ^ 0.5
		SX(12).Y = SX(11).Y

		' LeftOpen shifts the left tick by 0.05 and moves the left extension line onto that tick's
		' ends; RightOpen keeps the Standard points.
		Select Case _DL_Typ
			Case DL_Typ.eDLTyp_Standard
			Case DL_Typ.eDLTyp_LeftOpen
				SX(9).X -= 0.05
				SX(11).X -= 0.05

				SX(3).X = SX(9).X + 0.05
				SX(3).Y = SX(9).Y
				SX(5).X = SX(11).X + 0.05
				SX(5).Y = SX(11).Y

			Case DL_Typ.eDLTyp_RightOpen

		End Select

		' The text anchor is the middle of the dimension line by default. Left anchors at SX(1)
		' with far alignment, Right at SX(2) with near alignment, and BottomCenter behaves like
		' Center.
		SX(13).X = SX(1).X + LX / 2

		Select Case _DL_TextAlign
			Case DL_TextAlign.eDLText_Left
				_DLText.HorizontalAlignment = StringAlignment.Far
				SX(13).X = SX(1).X
			Case DL_TextAlign.eDLText_Center, DL_TextAlign.BottomCenter
				_DLText.HorizontalAlignment = StringAlignment.Center
			Case DL_TextAlign.eDLText_Right
				_DLText.HorizontalAlignment = StringAlignment.Near
				SX(13).X = SX(2).X
		End Select


		' The text gap ML_AbMt goes to the opposite side of the dimension line for directions
		' above 90° up to 270°; Winkel π, for example, uses −ML_AbMt.
		If Winkel > Math.PI / 2 And Winkel <= 3 * Math.PI / 2 Then
			SX(13).Y = SX(1).Y - ML_AbMt
		Else
			SX(13).Y = SX(1).Y + ML_AbMt
		End If


		' SX(14)–SX(15) runs along the dimension line between the extension lines and becomes the
		' hidden Linie(0).
		SX(14).X = SX(3).X
		SX(14).Y = SX(7).Y
		SX(15).X = SX(4).X
		SX(15).Y = SX(8).Y

		' Rotates each point about (AX, AY) by Winkel. MX keeps the old X because X is overwritten
		' before Y is computed.
		For i As Byte = 1 To 15
			MX = SX(i).X
			SX(i).X = AX + (SX(i).X - AX) * Math.Cos(Winkel) - (SX(i).Y - AY) * Math.Sin(Winkel)
			SX(i).Y = AY + (MX - AX) * Math.Sin(Winkel) + (SX(i).Y - AY) * Math.Cos(Winkel)
		Next

		_DL_TextAlign = TextAlign
		TextPunkt.X = SX(13).X
		TextPunkt.Y = SX(13).Y

		Dim tmpText As String
		' The measured number is shown only when both this object and the viewport ask for
		' numbers; otherwise the caller's text is shown.
		If TextPortrayal = vp_Viewport.eTextPortrayal.Number AndAlso Viewport.TextPortrayal = vp_Viewport.eTextPortrayal.Number Then
			tmpText = mText_Zahl
		Else
			tmpText = mText_Text
		End If

		_DLText.SetValue(TextPunkt.X, TextPunkt.Y, tmpText, Viewport.Font)
		_DLText.Angle = TextWinkel

		Linie(0).SetValue(SX(14).X, SX(14).Y, SX(15).X, SX(15).Y)
		Linie(0).Visible = False
		Linie(1).SetValue(SX(7).X, SX(7).Y, SX(8).X, SX(8).Y)
		Linie(2).SetValue(SX(3).X, SX(3).Y, SX(5).X, SX(5).Y)
		Linie(3).SetValue(SX(4).X, SX(4).Y, SX(6).X, SX(6).Y)
		Linie(4).SetValue(SX(9).X, SX(9).Y, SX(11).X, SX(11).Y)
		Linie(5).SetValue(SX(10).X, SX(10).Y, SX(12).X, SX(12).Y)

		' A zero-length measurement makes both extension-line starts coincide, so the dimension
		' hides itself.
		If SX(3).X = SX(4).X And SX(3).Y = SX(4).Y Then
			Visible = False
		Else
			Visible = True
		End If
	End Sub

	''' <summary>
	''' Picks the text direction at paint time. If the text is wider than tall and longer than 105%
	''' of the drawn hidden line, it is set bottom-to-top. For text angles from 90° to 180°, the
	''' angle is also turned by −π only for this draw and restored afterwards. Example: a vertical
	''' line has text angle π/2 and is drawn at −π/2.
	''' </summary>
	Public Overrides Sub Draw(ByRef objG As Graphics)
		' Linie(0) is hidden, but its endpoints are transformed here before their draw coordinates
		' are read in the length test.
		Viewport.TransformPoint(Linie(0).StartPoint)
		Viewport.TransformPoint(Linie(0).EndPoint)
		Dim tx = _DLText.MeasureString(objG)

		Dim reversed = False

		If tx.Width > tx.Height And tx.Width > 1.05 * Math.Sqrt((Linie(0).StartPoint.XDraw - Linie(0).EndPoint.XDraw) ^ 2 + (Linie(0).StartPoint.YDraw - Linie(0).EndPoint.YDraw) ^ 2) Then
			If TextWinkel + Math.PI / 2 >= Math.PI And TextWinkel + Math.PI / 2 <= 3 * Math.PI / 2 Then
				_DLText.Angle = TextWinkel - Math.PI
				reversed = True
			End If
			_DLText.DirectionAlignment = vp_Text.DirectionTextAlign.BottomToTop
		Else
			_DLText.DirectionAlignment = vp_Text.DirectionTextAlign.LeftToRight
		End If


		Call MyBase.Draw(objG)

		If reversed Then _DLText.Angle = TextWinkel
	End Sub

	Public Property Enabled As Boolean Implements IViewClickObject.Enabled
		Get
			Return _Enabled
		End Get
		Set(value As Boolean)
			_Enabled = value
		End Set
	End Property

	Public Property ID As String Implements IViewClickObject.ID
		Get
			Return _ID
		End Get
		Set(value As String)
			_ID = value
		End Set
	End Property


	''' <summary>
	''' Clicks hit only the hidden dimension line, and only while the object is enabled and visible.
	''' </summary>
	Public Function CheckClick(e As System.Windows.Forms.MouseEventArgs) As Boolean Implements IViewClickObject.CheckClick
		If _Enabled And Me.Visible Then
			Return Linie(0).IsMouseOver(e)
		End If
		Return False
	End Function

	Public Sub AddClickList(ID As String) Implements IViewClickObject.AddClickList
		Viewport.ClickObjectList.Add(Me, ID)
	End Sub

	''' <summary>
	''' Redraws only the text, underlined and blue, using the same fit test as Draw. The viewport
	''' font is replaced by a temporary underlined copy, which is disposed afterwards. The original
	''' font, colour and angle are then put back.
	''' </summary>
	Public Sub ShowMouseHover(objG As Graphics) Implements IViewClickObject.ShowMouseHover
		Dim colo = _DLText.Color

		Dim ft = _DLText.Viewport.Font

		_DLText.Viewport.Font = New Font(ft.FontFamily, ft.SizeInPoints, FontStyle.Underline)

		_DLText.Color = Color.Blue
		Dim tx = _DLText.MeasureString(objG)

		Dim reversed = False

		If tx.Width > tx.Height And tx.Width > 1.05 * Math.Sqrt((Linie(0).StartPoint.XDraw - Linie(0).EndPoint.XDraw) ^ 2 + (Linie(0).StartPoint.YDraw - Linie(0).EndPoint.YDraw) ^ 2) Then
			If TextWinkel + Math.PI / 2 >= Math.PI And TextWinkel + Math.PI / 2 <= 3 * Math.PI / 2 Then
				_DLText.Angle = TextWinkel - Math.PI
				reversed = True
			End If
			_DLText.DirectionAlignment = vp_Text.DirectionTextAlign.BottomToTop
		Else
			_DLText.DirectionAlignment = vp_Text.DirectionTextAlign.LeftToRight
		End If

		_DLText.Draw(objG)

		_DLText.Color = colo
		_DLText.Viewport.Font.Dispose()
		_DLText.Viewport.Font = ft


		If reversed Then _DLText.Angle = TextWinkel
	End Sub
End Class


''' <summary>
''' Angular dimension: two extension lines, two ticks and an arc around P0, with the text on the
''' bisector.
''' </summary>
Public Class vp_DimensionalAngle
	Inherits vp_DimensionalObject

	Private Linie(3) As vp_Line
	Private ArcSweep As vp_Arc

	''' <summary>
	''' Standard .NET numeric format applied to the absolute angle difference; N1 gives one decimal.
	''' </summary>
	Private _FormatString As String = "N1"

	Public Property FormatString As String
		Get
			Return _FormatString
		End Get
		Set(value As String)
			_FormatString = value
		End Set
	End Property

	Public Sub New(ByRef _Viewport As vp_Viewport)
		MyBase.New(_Viewport)

		For i As Integer = 0 To Linie.GetUpperBound(0)
			Linie(i) = New vp_Line
			Add(Linie(i))
			Linie(i).LineColor = Color.Red
			Linie(i).DXFColor = 1
		Next

		ArcSweep = New vp_Arc
		Add(ArcSweep)
		ArcSweep.LineColor = Color.Red
		ArcSweep.DXFColor = 1
	End Sub

	Public Sub SetValue(P0 As vp_Point, PStart As vp_Point, PEnd As vp_Point, BaseDistance As Double, Text As String)
		SetValue(P0, PStart, PEnd, BaseDistance, Text, DL_TextAlign.eDLText_Center, DL_Typ.eDLTyp_Standard)
	End Sub

	Public Sub SetValue(P0 As vp_Point, PStart As vp_Point, PEnd As vp_Point, BaseDistance As Double, Text As String, TextAlign As DL_TextAlign)
		SetValue(P0, PStart, PEnd, BaseDistance, Text, TextAlign, DL_Typ.eDLTyp_Standard)
	End Sub

	Public Sub SetValue(P0 As vp_Point, PStart As vp_Point, PEnd As vp_Point, BaseDistance As Double, Text As String, Typ As DL_Typ)
		SetValue(P0, PStart, PEnd, BaseDistance, Text, DL_TextAlign.eDLText_Center, Typ)
	End Sub

	''' <summary>
	''' Builds each mark along +X from P0 at radius BaseDistance, then turns it about P0 by the
	''' start or end direction in degrees. The arc has radius MessRadius and is lengthened at each
	''' end by MessWinkel, the angle whose arc length at that radius is ML_lu.
	''' </summary>
	Public Sub SetValue(P0 As vp_Point, PStart As vp_Point, PEnd As vp_Point, BaseDistance As Double, Text As String, TextAlign As DL_TextAlign, Typ As DL_Typ)
		Dim AngleStart As Double = Math.Atan2(PStart.Y - P0.Y, PStart.X - P0.X) * 180 / Math.PI
		Dim AngleEnd As Double = Math.Atan2(PEnd.Y - P0.Y, PEnd.X - P0.X) * 180 / Math.PI
		mText_Text = Text
		_DL_Typ = Typ
		_DL_TextAlign = TextAlign

		' Extension lines start at BaseDistance+ML_Abst and run ML_lo+ML_lu outward, so the arc at
		' ML_lo crosses them.
		Linie(0).SetValue(P0.X + BaseDistance + ML_Abst, P0.Y, P0.X + BaseDistance + ML_Abst + ML_lo + ML_lu, P0.Y)
		Linie(0).Drive(P0, AngleStart)

		Linie(1).SetValue(P0.X + BaseDistance + ML_Abst, P0.Y, P0.X + BaseDistance + ML_Abst + ML_lo + ML_lu, P0.Y)
		Linie(1).Drive(P0, AngleEnd)

		' Ticks are 45° slashes of length ML_ls·√2, centred where the arc meets each extension
		' line.
		Linie(2).SetValue(P0.X + BaseDistance + ML_Abst + ML_lo - ML_ls / 2, P0.Y + ML_ls / 2, P0.X + BaseDistance + ML_Abst + ML_lo + ML_ls / 2, P0.Y - ML_ls / 2)
		Linie(2).Drive(P0, AngleStart)

		Linie(3).SetValue(P0.X + BaseDistance + ML_Abst + ML_lo - ML_ls / 2, P0.Y + ML_ls / 2, P0.X + BaseDistance + ML_Abst + ML_lo + ML_ls / 2, P0.Y - ML_ls / 2)
		Linie(3).Drive(P0, AngleEnd)

		Dim Diff As Double
		Dim MessRadius As Double = BaseDistance + ML_Abst + ML_lo
		Dim MessWinkel As Double = 180 * ML_lu / (Math.PI * MessRadius)

		'Darstellung immer "im Uhrzeigersinn"
		'Lineaperturen schließen entsprechend
		If AngleStart < 0 Then AngleStart += 360
		If AngleEnd < 0 Then AngleEnd += 360
		' Both angles are mapped to [0, 360), and the start is lowered by 360 when needed so the
		' sweep from start to end is positive. Example: start 350° and end 10° become −10° and
		' 10°, a 20° difference.
		If AngleEnd < AngleStart Then AngleStart -= 360

		ArcSweep.SetValue(P0.X, P0.Y, MessRadius, AngleStart - MessWinkel, AngleEnd + MessWinkel)

		'Set Text-Dimension
		TextPunkt.X = P0.X + BaseDistance + ML_Abst + ML_lo + ML_AbMt
		' The text point starts on +X just outside the arc, at MessRadius+ML_AbMt, and is then
		' driven about P0 by the mid angle.
		TextPunkt.Y = P0.Y

		TextWinkel = (AngleEnd + AngleStart) / 2
		Call Geo.DrivePoint_DEG(TextPunkt, New PointF(P0.X, P0.Y), TextWinkel)

		' BottomCenter has no case here, so the text keeps its previous horizontal alignment.
		Select Case _DL_TextAlign
			Case DL_TextAlign.eDLText_Left
				_DLText.HorizontalAlignment = StringAlignment.Far
			Case DL_TextAlign.eDLText_Center
				_DLText.HorizontalAlignment = StringAlignment.Center
			Case DL_TextAlign.eDLText_Right
				_DLText.HorizontalAlignment = StringAlignment.Near
		End Select

		Diff = AngleEnd - AngleStart

		' Only the viewport's TextPortrayal is checked here. A Multiplier above zero prefixes the
		' count: 2 and 20° give "2x 20.0°".
		mText_Zahl = Math.Abs(Diff).ToString(_FormatString) & "°"

		Dim tmpText As String
		If Viewport.TextPortrayal = vp_Viewport.eTextPortrayal.Number Then
			tmpText = mText_Zahl
			If _Multiplier > 0 Then
				tmpText = String.Format("{0}x {1}", _Multiplier, tmpText)
			End If
		Else
			tmpText = mText_Text
		End If
		_DLText.SetValue(TextPunkt.X, TextPunkt.Y, tmpText, Viewport.Font)
		' The text angle is the bisector minus 90°, converted to radians, so the text runs along
		' the arc.
		_DLText.Angle = (TextWinkel - 90) * Math.PI / 180
		' Coinciding start and end directions hide the dimension.
		Me.Visible = Not Diff = 0
	End Sub
End Class
