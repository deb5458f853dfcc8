' Builds the outline of a cross-section from a Data_Element's dimensions and computes its section
' properties from that outline. SetValues clears the points, runs the builder for the element's
' GeoCase to add corners starting at the origin, and then runs Calculation. Calculation closes and
' reverses the outline, sums area and moments edge by edge, shifts them to the centroid, derives
' the principal moments and their angle, and refreshes Bounds. DataElement must be assigned first,
' and the read-only results reflect only the last SetValues.
Option Explicit On

Imports System
Imports System.Collections
Imports System.Drawing
Imports System.ComponentModel
Imports SellaVia.Data

<System.SerializableAttribute()> Public Class PointFList
    Inherits CollectionBase

    Default Property Item(ByVal index As Integer) As PointF
        Get
            Dim ttt As Object = List(index)
            If ttt Is Nothing Then
                Return Nothing
            Else
                Return CType(ttt, PointF)
            End If
        End Get
        Set(ByVal Value As PointF)
            List(index) = Value
        End Set
    End Property

    Public Sub Add(ByVal objViewBase As PointF)
        List.Add(objViewBase)
    End Sub

    Public Sub Insert(ByVal Index As Integer, ByVal Obj As PointF)
        List.Insert(Index, Obj)
    End Sub

    Public Sub Remove(ByVal Index As Integer)
        Try
            List.RemoveAt(Index)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Reverses the list in place by moving the last element to position i on each step. For A,B,C:
    ''' step 0 inserts C at 0 and removes index 3, giving C,A,B; step 1 inserts B at 1 and removes
    ''' index 3, giving C,B,A. With zero or one element the loop does not run.
    ''' </summary>
    Public Sub Inverse()
        Dim i As Integer
        Dim LastIndex As Integer = List.Count - 1
        For i = 0 To LastIndex - 1
            List.Insert(i, List(LastIndex))
            List.RemoveAt(LastIndex + 1)
        Next
    End Sub

    Public Function Clone() As PointFList
        Dim copy As New PointFList
        For i As Integer = 0 To List.Count - 1
            copy.Add(Me(i))
        Next
        Return copy
    End Function
End Class

Public Class CalPolygon

    ''' <summary>
    ''' After SetValues this holds the closed outline in reverse build order, starting and ending at
    ''' the origin, so its count is one more than the number of corners.
    ''' </summary>
    Private _BP As New PointFList
    Private _DataElement As Data_Element
    Private _AF As Double
    Private _XsS As Double
    Private _YsS As Double
    Private _SX As Double
    Private _SY As Double
    Private _Ix As Double
    Private _Iy As Double
    Private _IXY As Double
    Private _IU As Double
    Private _IV As Double
    Private _PHI As Double
    Private _Bounds As RectangleF = New RectangleF()

    ReadOnly Property AF As Double
        Get
            Return _AF
        End Get
    End Property

    ReadOnly Property BP As PointFList
        Get
            Return _BP
        End Get
    End Property

    ReadOnly Property XsS As Double
        Get
            Return _XsS
        End Get
    End Property

    ReadOnly Property YsS As Double
        Get
            Return _YsS
        End Get
    End Property

    ReadOnly Property SX As Double
        Get
            Return _SX
        End Get
    End Property

    ReadOnly Property SY As Double
        Get
            Return _SY
        End Get
    End Property

    ReadOnly Property Ix As Double
        Get
            Return _Ix
        End Get
    End Property

    ReadOnly Property Iy As Double
        Get
            Return _Iy
        End Get
    End Property

    ReadOnly Property Ixy As Double
        Get
            Return _IXY
        End Get
    End Property

    ReadOnly Property Iu As Double
        Get
            Return _IU
        End Get
    End Property

    ReadOnly Property Iv As Double
        Get
            Return _IV
        End Get
    End Property

    ReadOnly Property PHI As Double
        Get
            Return _PHI
        End Get
    End Property

    <Browsable(False)> Public Property DataElement As Data_Element
        Get
            Return _DataElement
        End Get
        Set(value As Data_Element)
            _DataElement = value
        End Set
    End Property

    ReadOnly Property Bounds As System.Drawing.RectangleF
        Get
            Return _Bounds
        End Get
    End Property

    Sub Clear()
        _BP.Clear()
    End Sub

    ''' <summary>
    ''' GeoValue must be the GeoValueCase type that matches GeoCase, or the DirectCast in the chosen
    ''' builder throws InvalidCastException.
    ''' </summary>
    Sub SetValues()
        Clear()
        ' A GeoCase outside 1 to 9 adds no points, so Calculation fails when it reads _BP(0).
        Select Case _DataElement.GeoCase
            Case 1
                SetPointsCase1()
            Case 2
                SetPointsCase2()
            Case 3
                SetPointsCase3()
            Case 4
                SetPointsCase4()
            Case 5
                SetPointsCase5()
            Case 6
                SetPointsCase6()
            Case 7
                SetPointsCase7()
            Case 8
                SetPointsCase8()
            Case 9
                SetPointsCase9()
        End Select

        Calculation()
    End Sub

    Private Sub Calculation()

        Dim i As Integer

        ' Appending the first point closes the ring, so the loop also covers the last edge.
        ' Reversing flips the orientation: for positive dimensions, case 1 sums to an area of -k*h
        ' before reversal and +k*h after.
        _BP.Add(_BP(0))
        _BP.Inverse()

        _AF = 0
        _SX = 0
        _SY = 0
        _Ix = 0
        _Iy = 0
        _IXY = 0

        ' For each edge, a is twice the signed area of the triangle it forms with the origin; the
        ' terms give area, first moments and second moments about the origin, with Ix adding
        ' a*(y0² + y0*y1 + y1²)/12.
        For i = 1 To _BP.Count - 1

            Dim a As Double = _BP(i - 1).X * _BP(i).Y - _BP(i).X * _BP(i - 1).Y
            _AF += (a / 2.0)
            Dim b As Double = _BP(i - 1).Y + _BP(i).Y
            _SX += (a * b) / 6
            Dim c As Double = _BP(i - 1).X + _BP(i).X
            _SY += (a * c) / 6
            _Ix += (a * (b ^ 2 - _BP(i - 1).Y * _BP(i).Y)) / 12
            _Iy += (a * (c ^ 2 - _BP(i - 1).X * _BP(i).X)) / 12
            ' c*b - d equals x0*y0 + x1*y1 + (x0*y1 + x1*y0)/2, which is the edge term of the
            ' product moment.
            Dim d As Single = (_BP(i - 1).X * _BP(i).Y + _BP(i).X * _BP(i - 1).Y) / 2
            _IXY += (a * (c * b - d)) / 12
        Next

        ' A zero area makes the centroid Infinity or NaN, and that value carries into every later
        ' result.
        _XsS = _SY / _AF
        _YsS = _SX / _AF

        ' Shifts the moments from the origin to the centroid. For case 1 with k = 2 and h = 3: AF
        ' = 6 and the centroid is (-1, 1.5); Ix goes from 18 to 18 - 2.25*6 = 4.5, Iy from 8 to 8
        ' - 6 = 2, and IXY from -9 to 0.
        _Ix -= (_YsS ^ 2) * _AF
        _Iy -= (_XsS ^ 2) * _AF
        _IXY -= _XsS * _YsS * _AF

        ' Principal moments are the centre plus or minus the Mohr's circle radius, so IU is never
        ' below IV. In the example above, r = 1.25, IU = 4.5 and IV = 2.
        Dim r As Double = Math.Sqrt(((_Ix - _Iy) / 2.0) ^ 2 + _IXY ^ 2)
        _IU = (_Ix + _Iy) / 2.0 + r
        _IV = (_Ix + _Iy) / 2.0 - r

        ' A near-zero product moment means the axes are already principal: PHI is 0 if Ix is the
        ' larger moment and 90 otherwise, and this branch keeps Atan from dividing by zero. In the
        ' example, PHI is 0; in the other branch, PHI lies between -90 and 90 degrees.
        If Math.Abs(_IXY) < 0.0001 Then
            If Math.Abs(_Ix - _IU) < 0.0001 Then
                _PHI = 0.0
            Else
                _PHI = 90.0
            End If
        Else
            _PHI = Math.Atan((_Ix - _IU) / (_IXY)) * 180.0 / Math.PI
        End If

        SetBounds()

    End Sub

    ''' <summary>
    ''' Each point is placed relative to the last one, so at least one point must already exist; the
    ''' Double offsets are narrowed to Single.
    ''' </summary>
    Private Sub SetPointDelta(ByVal dx As Double, ByVal dy As Double)
        Dim LastIndex As Integer = _BP.Count - 1
        Dim p As New PointF
        p.X = _BP(LastIndex).X + dx
        p.Y = _BP(LastIndex).Y + dy
        _BP.Add(p)
    End Sub

    Private Sub SetPointsCase1()
        Dim Values As GeoValueCase1 = DirectCast(_DataElement.GeoValue, GeoValueCase1)

        _BP.Add(New PointF(0, 0))
        SetPointDelta(-Values.k, 0)
        SetPointDelta(0, Values.h)
        SetPointDelta(Values.k, 0)

    End Sub

    Private Sub SetPointsCase2()
        Dim Values As GeoValueCase2 = DirectCast(_DataElement.GeoValue, GeoValueCase2)

        _BP.Add(New PointF(0, 0))
        SetPointDelta(-Values.k, 0)
        SetPointDelta(0, Values.h)
        SetPointDelta(Values.k, 0)
        ' From the top corner, the outline drops to height h0 + h1 and traces a k1 by h1 rectangle
        ' on the positive x side. For example, with h = 10, h0 = 2 and h1 = 3, it moves down 5 to
        ' y = 5.
        SetPointDelta(0, -Values.h + Values.h0 + Values.h1)
        SetPointDelta(Values.k1, 0)
        SetPointDelta(0, -Values.h1)
        SetPointDelta(-Values.k1, 0)

    End Sub

    Private Sub SetPointsCase3()
        Dim Values As GeoValueCase3 = DirectCast(_DataElement.GeoValue, GeoValueCase3)

        _BP.Add(New PointF(0, 0))
        SetPointDelta(-Values.k, 0)
        SetPointDelta(0, Values.h - Values.h2 - Values.h3)
        SetPointDelta(-Values.k2, Values.h2)
        SetPointDelta(0, Values.h3)
        SetPointDelta(Values.k2 + Values.k, -Values.h4)

        _BP.Add(New PointF(_BP(0).X, _BP(0).Y + Values.h0 + Values.h1))
        SetPointDelta(Values.k1, 0)
        SetPointDelta(0, -Values.h1)
        SetPointDelta(-Values.k1, 0)

    End Sub

    Private Sub SetPointsCase4()
        Dim Values As GeoValueCase4 = DirectCast(_DataElement.GeoValue, GeoValueCase4)

        _BP.Add(New PointF(0, 0))
        SetPointDelta(-Values.k - Values.k2, Values.h2)
        SetPointDelta(0, Values.h3)
        SetPointDelta(Values.k2, Values.h4)

        ' Points here refer to earlier ones by index, so inserting or removing a point above
        ' shifts them; _BP(3) is the corner at x = -k.
        _BP.Add(New PointF(_BP(3).X, _BP(0).Y + Values.h))
        SetPointDelta(Values.k, 0)

        _BP.Add(New PointF(_BP(0).X, _BP(0).Y + Values.h0 + Values.h1))
        SetPointDelta(Values.k1, 0)
        SetPointDelta(0, -Values.h1)
        SetPointDelta(-Values.k1, 0)

    End Sub

    Private Sub SetPointsCase5()
        Dim Values As GeoValueCase5 = DirectCast(_DataElement.GeoValue, GeoValueCase5)

        _BP.Add(New PointF(0, 0))
        SetPointDelta(-Values.k, 0)
        SetPointDelta(-Values.k2, Values.h2)
        SetPointDelta(0, Values.h3)

        _BP.Add(New PointF(_BP(0).X, _BP(3).Y - Values.h4))

    End Sub

    Private Sub SetPointsCase6()
        Dim Values As GeoValueCase6 = DirectCast(_DataElement.GeoValue, GeoValueCase6)

        _BP.Add(New PointF(0, 0))
        SetPointDelta(-Values.k, 0)
        SetPointDelta(0, Values.h - Values.h2 - Values.h5 - Values.h6)
        SetPointDelta(-Values.k2, Values.h2)

        _BP.Add(New PointF(_BP(2).X - Values.k3, _BP(3).Y + Values.h5))
        _BP.Add(New PointF(_BP(1).X - Values.k4 - Values.k5, _BP(4).Y))
        _BP.Add(New PointF(_BP(1).X - Values.k5, _BP(2).Y + Values.h2 + Values.h4))
        _BP.Add(New PointF(_BP(1).X, _BP(2).Y + Values.h3))
        _BP.Add(New PointF(_BP(1).X, _BP(1).Y + Values.h))
        SetPointDelta(Values.k, 0)

        _BP.Add(New PointF(_BP(0).X, _BP(0).Y + Values.h0 + Values.h1))
        SetPointDelta(Values.k1, 0)
        SetPointDelta(0, -Values.h1)
        SetPointDelta(-Values.k1, 0)

    End Sub

    Private Sub SetPointsCase7()
        Dim Values As GeoValueCase7 = DirectCast(_DataElement.GeoValue, GeoValueCase7)

        _BP.Add(New PointF(0, 0))
        SetPointDelta(-Values.k, 0)
        SetPointDelta(0, Values.h)
        SetPointDelta(Values.k, 0)

    End Sub

    Private Sub SetPointsCase8()
        Dim Values As GeoValueCase8 = DirectCast(_DataElement.GeoValue, GeoValueCase8)

        _BP.Add(New PointF(0, 0))
        SetPointDelta(-Values.k, 0)
        SetPointDelta(0, Values.h - Values.h2 - Values.h3)
        SetPointDelta(-Values.k2, Values.h2)
        SetPointDelta(0, Values.h3)

        _BP.Add(New PointF(_BP(0).X, _BP(4).Y - Values.h4))

    End Sub

    Private Sub SetPointsCase9()
        Dim Values As GeoValueCase9 = DirectCast(_DataElement.GeoValue, GeoValueCase9)

        _BP.Add(New PointF(0, 0))
        SetPointDelta(-Values.k - Values.k1, 0)
        SetPointDelta(-Values.k2, Values.h2)
        SetPointDelta(0, Values.h3)

        _BP.Add(New PointF(_BP(0).X, _BP(3).Y - Values.h4))

    End Sub

    ''' <summary>
    ''' Y and Height hold the smallest y value and the y extent; the repeated closing point does not
    ''' change the box.
    ''' </summary>
    Private Sub SetBounds()
        If _BP.Count = 0 Then
            Exit Sub
        End If

        Dim TopLeft As New PointF
        Dim RightBottom As New PointF

        TopLeft.X = _BP(0).X
        TopLeft.Y = _BP(0).Y

        RightBottom.X = _BP(0).X
        RightBottom.Y = _BP(0).Y

        Dim i As Integer

        For i = 1 To _BP.Count - 1
            TopLeft.X = Math.Min(TopLeft.X, _BP(i).X)
            RightBottom.X = Math.Max(RightBottom.X, _BP(i).X)
            TopLeft.Y = Math.Min(TopLeft.Y, _BP(i).Y)
            RightBottom.Y = Math.Max(RightBottom.Y, _BP(i).Y)
        Next

        _Bounds.X = TopLeft.X
        _Bounds.Y = TopLeft.Y
        _Bounds.Width = RightBottom.X - TopLeft.X
        _Bounds.Height = RightBottom.Y - TopLeft.Y

    End Sub

End Class
