' Groups drawable objects into one composite that acts as a single view object, forwarding every
' operation to each child in collection order. Add hands each child this picture's viewport, so
' the composite and its parts draw into the same viewport. Bounds are rebuilt by resetting each
' child and then taking the union of the visible children's rectangles.
Imports HDMath.clsHDMath
Imports SellaVia.Windows

<Serializable()> _
Public Class vp_PartPicture
	Inherits vp_ViewBase

	Private m_ObjList As GraphicCollection = New GraphicCollection

	Public ReadOnly Property Collection As GraphicCollection
		Get
			Return m_ObjList
		End Get
	End Property

	Public Sub New()
		MyBase.New()
		m_ObjList.Clear()
	End Sub

	Public Sub New(ByRef _Viewport As vp_Viewport)
		MyBase.New()
		Viewport = _Viewport
		m_ObjList.Clear()
	End Sub

	Public Overrides Sub Clear()
		m_ObjList.ClearList()
	End Sub


	Public Sub Add(ViewObj As vp_ViewBase)
		ViewObj.Viewport = Viewport
		m_ObjList.Add(ViewObj)
	End Sub

	''' <summary>
	''' A hidden composite draws nothing, and hidden children are skipped.
	''' </summary>
	Public Overrides Sub Draw(ByRef objG As Graphics)
		If Visible = True Then
			Dim i As Integer
			For i = 0 To m_ObjList.Count - 1
				If m_ObjList(i).Visible = True Then m_ObjList(i).Draw(objG)
			Next
		End If
	End Sub

	Public Overrides Sub DXF()
		If Visible Then
			For i As Integer = 0 To m_ObjList.Count - 1
				If m_ObjList.Item(i).Visible Then m_ObjList.Item(i).DXF()
			Next
		End If
	End Sub

	''' <summary>
	''' Moving changes the child positions, so the bounds are recomputed right away.
	''' </summary>
	Public Overrides Sub Move(ByVal dx As Double, ByVal dy As Double)
		For i As Integer = 0 To m_ObjList.Count - 1
			m_ObjList.Item(i).Move(dx, dy)
		Next
		Call SetMinMax()
	End Sub

	Public Overrides Sub Drive(ByVal DrivePoint As vp_Point, ByVal Angle As Double)
		For i As Integer = 0 To m_ObjList.Count - 1
			m_ObjList.Item(i).Drive(DrivePoint, Angle)
		Next
	End Sub

	''' <summary>
	''' Creates the runtime type through its parameterless constructor and adds a clone of each
	''' child, so each clone gets the new picture's viewport.
	''' </summary>
	Public Overrides Function Clone() As vp_ViewBase
		Dim TPP = CType(Activator.CreateInstance(Me.GetType), vp_PartPicture)
		TPP.Viewport = Viewport

		For i As Integer = 0 To m_ObjList.Count - 1
			TPP.Add(m_ObjList.Item(i).Clone)
		Next

		Return TPP
	End Function

	Public Overrides Sub Mirror(ByVal BasisPoint As vp_Point, ByVal Angle As Double)
		For i As Integer = 0 To m_ObjList.Count - 1
			m_ObjList(i).Mirror(BasisPoint, Angle)
		Next
	End Sub

	Public Overrides Sub Reset()
		If Visible Then SetMinMax()
	End Sub

	Protected Overrides Sub SetBounds()
		' With no children, the previous bounds stay. The union is seeded from the first visible
		' child so the origin is not pulled in. With no visible child, the bounds become an empty
		' rectangle at 0,0.
		If m_ObjList.Count = 0 Then Exit Sub

		Dim Min As PointF = New PointF(0, 0)
		Dim Max As PointF = New PointF(0, 0)

		For i As Integer = 0 To m_ObjList.Count - 1
			If m_ObjList(i).Visible Then
				Min.X = m_ObjList(i).Bounds.X
				Min.Y = m_ObjList(i).Bounds.Y
				Max.X = m_ObjList(i).Bounds.X
				Max.Y = m_ObjList(i).Bounds.Y
				Exit For
			End If
		Next

		For i As Integer = 0 To m_ObjList.Count - 1
			If m_ObjList(i).Visible Then
				Min.X = Math.Min(Min.X, m_ObjList(i).Bounds.X)
				Max.X = Math.Max(Max.X, m_ObjList(i).Bounds.X + m_ObjList(i).Bounds.Width)
				Min.Y = Math.Min(Min.Y, m_ObjList(i).Bounds.Y)
				Max.Y = Math.Max(Max.Y, m_ObjList(i).Bounds.Y + m_ObjList(i).Bounds.Height)
			End If
		Next
		_Bounds.X = Min.X
		_Bounds.Y = Min.Y
		_Bounds.Width = Max.X - Min.X
		_Bounds.Height = Max.Y - Min.Y
	End Sub

	Protected Overrides Sub SetMinMax()
		For i As Integer = 0 To m_ObjList.Count - 1
			m_ObjList.Item(i).Reset()
		Next
		Call SetBounds()
	End Sub

	''' <summary>
	''' Wraps Draw between the viewport's StartDoc and EndDoc.
	''' </summary>
	Public Sub Print(ByRef objG As Graphics)
		Viewport.StartDoc()
		Draw(objG)
		Viewport.EndDoc()
	End Sub


End Class
