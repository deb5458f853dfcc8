' Top-level drawing that owns a viewport and a list of view objects, forwarding draw, move, turn,
' mirror and reset to each object in turn. It handles the viewport's Change event by repainting
' every object onto the viewport's UnderCover image, cleared to the background colour, and then
' refreshing Cover. It also sends output to a printer, a DXF file, the clipboard or an image file.
Imports HDMath.clsHDMath
Imports SellaVia.Windows

<Serializable()> _
Public NotInheritable Class vp_Picture
	Inherits vp_GraphicBasisClass

	''' <summary>
	''' Declared WithEvents so mViewPort_Change runs whenever the viewport raises Change.
	''' </summary>
	Private WithEvents mViewPort As vp_Viewport
	Private m_ObjList As GraphicCollection = New GraphicCollection
	Private m_BackColor As Color = System.Drawing.Color.White

	Public Property BackColor As System.Drawing.Color
		Get
			Return m_BackColor
		End Get
		Set(ByVal Value As System.Drawing.Color)
			m_BackColor = Value
		End Set
	End Property

	Public ReadOnly Property Count() As Integer
		Get
			Return m_ObjList.Count
		End Get
	End Property

	Public Sub New(ByRef _Viewport As vp_Viewport)
		MyBase.New(_Viewport)
		mViewPort = _Viewport
		m_ObjList.Clear()
	End Sub

	Public Sub Add(ViewObj As vp_ViewBase)
		ViewObj.Viewport = mViewPort
		m_ObjList.Add(ViewObj)
	End Sub

	''' <summary>
	''' Empties the object list and the viewport; the refresh runs only when a cover is attached.
	''' </summary>
	Public Overrides Sub Clear()
		m_ObjList.ClearList()
		mViewPort.Clear()
		If mViewPort.Cover IsNot Nothing Then mViewPort.Refresh()
	End Sub

	Public Overrides Sub Draw(ByRef objG As Graphics)
		Dim i As Integer
		For i = 0 To m_ObjList.Count - 1
			If m_ObjList(i).Visible = True Then m_ObjList.Item(i).Draw(objG)
		Next
	End Sub

	''' <summary>
	''' Switches the page to millimetre units and clips drawing to the printer margins. The previous
	''' clip is saved first and restored after the document ends.
	''' </summary>
	Public Sub Print(ByRef Printer As SellaVia.Print_PHYSICAL, ByRef objG As Graphics)
		objG.PageUnit = GraphicsUnit.Millimeter
		objG.PageScale = 1F

		Dim R As RectangleF = objG.VisibleClipBounds
		objG.SetClip(Printer.MarginBounds)

		mViewPort.StartDoc(Printer)
		Draw(objG)
		mViewPort.EndDoc()
		objG.SetClip(R)
	End Sub

	Public Sub Print(ByRef objG As Graphics)
		mViewPort.StartDoc()
		Draw(objG)
		mViewPort.EndDoc()
	End Sub


	''' <summary>
	''' Writes a file only when DXF_Start succeeds, using fixed limits 0..100 and the viewport's
	''' layer. Every object is exported, visible or not, and the file is closed at the end.
	''' </summary>
	Public Overloads Sub DXF(ByVal FileName As String)
		If clsDXF.Obj.DXF_Start(FileName, 1) Then
			clsDXF.Obj.DXF_Limiten(0, 0, 100, 100)
			clsDXF.Obj.DXF_Layer(mViewPort.DXFLayer)

			Dim i As Integer
			For i = 0 To m_ObjList.Count - 1
				m_ObjList.Item(i).DXF()
			Next

			clsDXF.Obj.DXF_Close()
		End If
	End Sub




	''' <summary>
	''' Repaints only when the viewport has an UnderCover image. The Graphics is disposed before
	''' Cover is refreshed.
	''' </summary>
	Private Sub mViewPort_Change() Handles mViewPort.Change
		If Viewport.UnderCover IsNot Nothing Then
			Dim objG As Graphics = Graphics.FromImage(Viewport.UnderCover)
			objG.Clear(m_BackColor)

			Draw(objG)
			objG.Dispose()

			If Viewport.Cover IsNot Nothing Then Viewport.Cover.Refresh()
		End If
	End Sub

	Public Sub Size(ByVal BasisX As Single, ByVal BasisY As Single, ByVal Width As Single, ByVal Height As Single, ByVal Refresh As Boolean)
		mViewPort.Size(BasisX, BasisY, Width, Height, Refresh)
	End Sub

	Public Sub CopyToClipboard()
		mViewPort.CopyToClipboard()
	End Sub

	''' <summary>
	''' GIF is the default image format.
	''' </summary>
	Public Sub Save(ByVal FileName As String)
		Save(FileName, Imaging.ImageFormat.Gif)
	End Sub

	Public Sub Save(ByVal FileName As String, ByVal ImageFormat As Imaging.ImageFormat)
		mViewPort.Save(FileName, ImageFormat)
	End Sub

	Public Overrides Sub Move(ByVal dx As Double, ByVal dy As Double)
		For i As Integer = 0 To m_ObjList.Count - 1
			m_ObjList.Item(i).Move(dx, dy)
		Next
	End Sub

	Public Overrides Sub Drive(ByVal DrivePoint As vp_Point, ByVal Angle As Double)
		For i As Integer = 0 To m_ObjList.Count - 1
			m_ObjList.Item(i).Drive(DrivePoint, Angle)
		Next
	End Sub


	Public Overrides Sub Mirror(ByVal BasisPoint As vp_Point, ByVal Angle As Double)
		For i As Integer = 0 To m_ObjList.Count - 1
			m_ObjList(i).Mirror(BasisPoint, Angle)
		Next
	End Sub


	''' <summary>
	''' The viewport resets first, then each object. The bounds come from the viewport's Min and Max
	''' rather than from the objects.
	''' </summary>
	Public Overrides Sub Reset()
		mViewPort.Reset()
		Call SetMinMax()
	End Sub

	Protected Overrides Sub SetBounds()
		_Bounds.X = Viewport.Min.X
		_Bounds.Y = Viewport.Min.Y
		_Bounds.Width = Viewport.Max.X - Viewport.Min.X
		_Bounds.Height = Viewport.Max.Y - Viewport.Min.Y
	End Sub

	Protected Overrides Sub SetMinMax()
		For i As Integer = 0 To m_ObjList.Count - 1
			m_ObjList(i).Reset()
		Next
		Call SetBounds()
	End Sub
End Class
