''' <summary>
''' Builds a parts list from a solution's structure tree in a DataSet with two tables. Positions has
''' one row per marked position, and Sum_BRA has one total per BRA type. Init clears both tables,
''' walks the tree through the recursive AddRow, and then folds each Positions row's computed Sum
''' into Sum_BRA, matched by BRATyp. Dispose releases the DataSet.
''' </summary>
Public Class PartsList
	Implements IDisposable

	Enum eSelectTyp
		ALL
	End Enum

	Private _Ds As New DataSet
	Private _SelectTyp As eSelectTyp = eSelectTyp.ALL

	Public ReadOnly Property Ds() As DataSet
		Get
			Return _Ds
		End Get
	End Property

	Public Property SelectTyp() As eSelectTyp
		Get
			Return _SelectTyp
		End Get
		Set(ByVal value As eSelectTyp)
			_SelectTyp = value
		End Set
	End Property

	Public Sub New()

		_Ds.Tables.Clear()

		Dim objString As Type = Type.GetType("System.String")
		Dim objInteger As Type = Type.GetType("System.Int32")

		Dim dt As DataTable

		dt = New DataTable("Positions")
		With dt.Columns
			.Add("Pos", objString)
			.Add("Anz", objInteger)
			.Add("BRATyp", objString)
			.Add("ArtNum", objString)
			.Add("Count", objInteger)
			.Add("Sum", objInteger)
		End With
		_Ds.Tables.Add(dt)
		' Sum is an expression column that the DataTable works out itself. For example, Anz 4 with
		' Count 3 gives Sum 12.
		_Ds.Tables("Positions").Columns("Sum").Expression = "Anz * Count"

		dt = New DataTable("Sum_BRA")
		With dt.Columns
			.Add("Count", objInteger)
			.Add("BRATyp", objString)
			.Add("ArtNum", objString)
		End With
		_Ds.Tables.Add(dt)

	End Sub

	Private Sub AddRow(ByVal Element As SellaVia.Data.StructureElement)

		Dim sComp As SellaVia.Data.StructureComponent
		Dim sPos As Data_Element
		Dim que_item As SellaVia.Data.StructureElement

		' Components are walked recursively and positions become rows. Elements of any other type
		' add nothing.
		If TypeOf Element Is SellaVia.Data.StructureComponent Then
			sComp = CType(Element, SellaVia.Data.StructureComponent)
			For Each que_item In sComp.List
				AddRow(que_item)
			Next
		ElseIf TypeOf Element Is SellaVia.Data.StructurePosition Then
			sPos = CType(Element, Data_Element)
			' Positions with an empty marking are left out of the list.
			If sPos.BRA.Marking.Length > 0 Then
				Dim nr As DataRow = _Ds.Tables("Positions").NewRow
				nr("Pos") = sPos.Position
				' A marking containing "2 x" doubles the quantity and has every "2 x" removed from
				' the type. Example: 3 spans with "2 x ABC" gives Anz (3 + 1) * 2 = 8 and BRATyp
				' "ABC".
				If sPos.BRA.Marking.Contains("2 x") Then
					nr("Anz") = (sPos.GeoValue.lSpan.Count + 1) * 2
					nr("BRATyp") = sPos.BRA.Marking.Replace("2 x", "").Trim
				Else
					nr("Anz") = sPos.GeoValue.lSpan.Count + 1
					nr("BRATyp") = sPos.BRA.Marking
				End If
				nr("ArtNum") = sPos.BRA.ArticleNumber
				nr("Count") = sPos.Anzahl
				_Ds.Tables("Positions").Rows.Add(nr)
			End If
		End If
	End Sub

	Public Sub Init(ByVal DataList As SolutionData)

		' Clearing first keeps a repeated Init from piling up rows from earlier runs.
		For i As Integer = 0 To _Ds.Tables.Count - 1
			_Ds.Tables(i).Clear()
		Next

		AddRow(DataList.RootComponent)

		Dim t_A As DataTable = _Ds.Tables("Positions")
		Dim t_B As DataTable = _Ds.Tables("Sum_BRA")

		For i As Integer = 0 To t_A.Rows.Count - 1
			' Single quotes in the type are doubled so they stay literal inside the Select filter
			' string.
			Dim sel As DataRow() = t_B.Select(String.Format("BRATyp = '{0}'", Convert.ToString(t_A.Rows(i)("BRATyp")).Replace("'", "''")))
			If sel.Length = 0 Then
				Dim t As DataRow
				t = _Ds.Tables("Sum_BRA").NewRow
				' The first row of a type sets ArtNum. Later rows of the same type only add to
				' Count, even if their ArtNum differs.
				t("Count") = t_A.Rows(i)("Sum")
				t("BRATyp") = t_A.Rows(i)("BRATyp")
				t("ArtNum") = t_A.Rows(i)("ArtNum")
				_Ds.Tables("Sum_BRA").Rows.Add(t)
			Else
				sel(0)("Count") = CInt(sel(0)("Count")) + CInt(t_A.Rows(i)("Sum"))
			End If
		Next
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		_Ds.Dispose()
	End Sub
End Class
