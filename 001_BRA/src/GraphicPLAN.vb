' Draws a plan view of a slab as a shaded rectangle, with anchor cut symbols and dimension lines,
' from a data element's geometry values. NewCase must run first: it clears the picture, stores the
' case number and data element, and re-adds every shape. Modify then sizes the rectangle for the
' case, places the anchors through Modify_BRA, and lays the dimension lines along the slab's top
' edge. Every shape is held in a field and reused across cases, so repeated calls reposition the
' shapes rather than recreate them.
Imports ViewGraphic

Public Class GraphicPLAN
    Inherits vp_PartPicture
    Implements IBRAGraphic
    ''' <summary>
    ''' Set by NewCase; Modify and Modify_BRA do nothing while it is Nothing.
    ''' </summary>
    Private _DataElement As Data_Element
    ''' <summary>
    ''' Case number passed to NewCase; Modify uses it to pick the SetGeoCase routine that sizes the
    ''' slab, and a value outside 1 to 9 leaves the previous size in place.
    ''' </summary>
    Private _GeoCase As Integer
    Private _SlabEdge As New vp_RectangleP
    Private _BRAleft As New GraphicBRACut
    ''' <summary>
    ''' Second symbol of each pair, made visible only when the data element asks for double anchors.
    ''' </summary>
    Private _BRAleft2 As New GraphicBRACut
    Private _BRAright As New GraphicBRACut
    Private _BRAright2 As New GraphicBRACut
    ''' <summary>
    ''' Middle anchor symbols, made visible only when the geometry has exactly two spans.
    ''' </summary>
    Private _BRAmid As New GraphicBRACut
    Private _BRAmid2 As New GraphicBRACut
    ''' <summary>
    ''' Dimension lines need the Viewport, so they are created in NewCase rather than initialised
    ''' here.
    ''' </summary>
    Private _DL_L As vp_Dimensional_Line
    Private _DL_Lleft As vp_Dimensional_Line
    Private _DL_Lright As vp_Dimensional_Line
    Private _DL_LmidLeft As vp_Dimensional_Line
    Private _DL_LmidRight As vp_Dimensional_Line
    Private _DL_h As vp_Dimensional_Line
    Private _ThisBounds As New vp_Rectangle

    ''' <summary>
    ''' Gives access to the first left and right anchor symbols; the paired second symbols and the
    ''' middle symbols have no accessor.
    ''' </summary>
    Public ReadOnly Property BRAleft() As GraphicBRACut
        Get
            Return _BRAleft
        End Get
    End Property
    Public ReadOnly Property BRAright() As GraphicBRACut
        Get
            Return _BRAright
        End Get
    End Property

    ''' <summary>
    ''' Erstellen eines neuen Falles
    ''' </summary>
    Public Sub NewCase(ByVal GeoCase As Integer, ByVal DataElement As Data_Element) Implements IBRAGraphic.NewCase
        ' Clear removes all shapes from the picture, so each field shape is added again below.
        Clear()
        _DataElement = DataElement
        _GeoCase = GeoCase
        Add(_ThisBounds)
        Add(_SlabEdge)
        ' Placeholder 10 by 10 size until Modify applies the case's real dimensions.
        _SlabEdge.SetValueC(0, 0, 10, 10)
        _SlabEdge.SetLineWidth(2, 0.35)
        _SlabEdge.FillColor = System.Drawing.Color.Gainsboro
        Add(_BRAleft)
        Add(_BRAleft2)
        Add(_BRAright)
        Add(_BRAright2)
        Add(_BRAmid)
        Add(_BRAmid2)

        ' The dimension lines are created only on the first call, once Viewport is available, and
        ' are reused afterwards.
        If _DL_L Is Nothing Then
            _DL_L = New vp_Dimensional_Line(Viewport)
            _DL_Lleft = New vp_Dimensional_Line(Viewport)
            _DL_Lright = New vp_Dimensional_Line(Viewport)
            _DL_LmidLeft = New vp_Dimensional_Line(Viewport)
            _DL_LmidRight = New vp_Dimensional_Line(Viewport)
            _DL_h = New vp_Dimensional_Line(Viewport)
        End If
        _DL_L.AddClickList("DL_L")
        _DL_Lleft.AddClickList("DL_Lleft")
        _DL_Lright.AddClickList("DL_Lright")
        _DL_LmidLeft.AddClickList("_DL_LmidLeft")
        _DL_h.AddClickList("DL_h")


        Add(_DL_L)
        Add(_DL_Lleft)
        Add(_DL_Lright)
        Add(_DL_LmidLeft)
        Add(_DL_LmidRight)
        Add(_DL_h)
    End Sub

    Public Sub Modify() Implements IBRAGraphic.Modify
        ' Without a data element, nothing is positioned.
        If _DataElement Is Nothing = False Then
            ' Each case routine casts GeoValue to its own case type, so the case number must match
            ' the data element's geometry object, or the cast fails.
            Select Case _GeoCase
                Case 1
                    SetGeoCase1()
                Case 2
                    SetGeoCase2()
                Case 3
                    SetGeoCase3()
                Case 4
                    SetGeoCase4()
                Case 5
                    SetGeoCase5()
                Case 6
                    SetGeoCase6()
                Case 7
                    SetGeoCase7()
                Case 8
                    SetGeoCase8()
                Case 9
                    SetGeoCase9()

            End Select
            ' The anchors are placed before the dimension lines; both work from the slab
            ' rectangle, which starts at 0,0.
            Modify_BRA()

            ' Every chain dimension sits on the slab's top edge Y.
            Dim Y As Double = _SlabEdge.Bounds.Y


            _DL_Lleft.SetValue(_SlabEdge.Bounds.X, Y, _SlabEdge.Bounds.X + _DataElement.GeoValue.lleft, Y, "l,l")
            _DL_Lright.SetValue(_SlabEdge.Bounds.X + _SlabEdge.Bounds.Width - _DataElement.GeoValue.lright, Y, _SlabEdge.Bounds.X + _SlabEdge.Bounds.Width, Y, "l,r")
            ' Example with width 400, lleft 50, lright 40 and first span 150: the left edge runs 0
            ' to 50, the right edge 360 to 400, the first span 50 to 200, and the second span 200
            ' to 360.
            If _DataElement.GeoValue.lSpan.Count = 2 Then
                _DL_LmidLeft.SetValue(_SlabEdge.Bounds.X + _DataElement.GeoValue.lleft, Y, _SlabEdge.Bounds.X + _DataElement.GeoValue.lleft + CDbl(_DataElement.GeoValue.lSpan(0)), Y, "l, s1")
                _DL_LmidRight.SetValue(_SlabEdge.Bounds.X + _DataElement.GeoValue.lleft + CDbl(_DataElement.GeoValue.lSpan(0)), Y, _SlabEdge.Bounds.X + _SlabEdge.Bounds.Width - _DataElement.GeoValue.lright, Y, "l, s2")
                _DL_LmidRight.Visible = True
                _DL_LmidLeft.Enabled = True
            Else
                ' For any span count other than two, the left middle line covers the whole
                ' interior from lleft to width minus lright, and the right middle line is hidden.
                _DL_LmidLeft.SetValue(_SlabEdge.Bounds.X + _DataElement.GeoValue.lleft, Y, _SlabEdge.Bounds.X + _SlabEdge.Bounds.Width - _DataElement.GeoValue.lright, Y, "l, s")
                _DL_LmidRight.Visible = False
                _DL_LmidLeft.Enabled = False
            End If
            ' The overall length line is moved one line height further out, so it does not overlap
            ' the chain dimensions.
            Y -= _DL_Lleft.Height
            _DL_L.SetValue(_SlabEdge.Bounds.X, Y, _SlabEdge.Bounds.X + _SlabEdge.Bounds.Width, Y, "l")
            ' The height line spans the slab height along its left edge.
            _DL_h.SetValue(_SlabEdge.Bounds.X, _SlabEdge.Bounds.X + _SlabEdge.Bounds.Height, _SlabEdge.Bounds.X, _SlabEdge.Bounds.Y, "h")

            SetMinMax()
        End If

    End Sub

    ''' <summary>
    ''' Places the anchor symbols at depth d. There is one symbol at each end-span boundary, or a
    ''' pair centred there when double anchors are on, plus middle symbols at the span joint when
    ''' there are two spans. Each symbol is refreshed with the selected anchor type before it is
    ''' moved.
    ''' </summary>
    Public Sub Modify_BRA()
        If _DataElement Is Nothing = False Then
            Dim G As IGeoValue = _DataElement.GeoValue

            ' With single anchors, the left symbol sits at lleft from the slab start and the right
            ' one at l minus lright; the second symbols are hidden.
            If _DataElement.BRA.DoubleAnchors = False Then
                _BRAleft2.Visible = False
                _BRAleft.Modify(_DataElement.BRA.Selected)
                _BRAleft.Move(_DataElement.GeoValue.lleft, G.d)
                _BRAright2.Visible = False
                _BRAright.Modify(_DataElement.BRA.Selected)
                _BRAright.Move(_DataElement.GeoValue.l - _DataElement.GeoValue.lright, G.d)
            Else
                ' Double anchors straddle each position by 15 on either side, so lleft 50 gives
                ' symbols at 35 and 65.
                _BRAleft.Modify(_DataElement.BRA.Selected)
                _BRAleft.Move(_DataElement.GeoValue.lleft - 15, G.d)
                _BRAleft2.Modify(_DataElement.BRA.Selected)
                _BRAleft2.Visible = True
                _BRAleft2.Move(_DataElement.GeoValue.lleft + 15, G.d)

                _BRAright.Modify(_DataElement.BRA.Selected)
                _BRAright.Move(_DataElement.GeoValue.l - _DataElement.GeoValue.lright - 15, G.d)
                _BRAright2.Modify(_DataElement.BRA.Selected)
                _BRAright2.Visible = True
                _BRAright2.Move(_DataElement.GeoValue.l - _DataElement.GeoValue.lright + 15, G.d)
            End If
            Dim MSCount As Integer = _DataElement.GeoValue.lSpan.Count
            If MSCount = 2 Then
                If _DataElement.BRA.DoubleAnchors = False Then
                    _BRAmid.Modify(_DataElement.BRA.Selected)
                    _BRAmid.Move(_DataElement.GeoValue.lleft + CDbl(_DataElement.GeoValue.lSpan(0)), G.d)
                    _BRAmid.Visible = True
                    _BRAmid2.Visible = False

                Else
                    _BRAmid.Modify(_DataElement.BRA.Selected)
                    ' The middle pair is offset by half the first middle symbol's width, read
                    ' after that symbol has been modified, so the two sit side by side about the
                    ' span joint.
                    _BRAmid.Move(_DataElement.GeoValue.lleft + CDbl(_DataElement.GeoValue.lSpan(0)) - _BRAmid.Bounds.Width / 2, G.d)
                    _BRAmid.Visible = True

                    _BRAmid2.Modify(_DataElement.BRA.Selected)
                    _BRAmid2.Move(_DataElement.GeoValue.lleft + CDbl(_DataElement.GeoValue.lSpan(0)) + _BRAmid.Bounds.Width / 2, G.d)
                    _BRAmid2.Visible = True

                End If
            Else
                ' The middle anchors are hidden for any span count other than two.
                _BRAmid.Visible = False
                _BRAmid2.Visible = False
            End If

            'Verschieben für Höhenversätze im Druckglied / Ausgangskante Zugglied
            Dim J As Double
            ' Selects on the data element's own case value rather than _GeoCase. Cases 7 to 9 give
            ' each visible symbol a second move of minus h0 plus the joint value; the left and
            ' right symbols are always moved, since this routine never hides them.
            Select Case _DataElement.GeoCase
                Case 7
                    With CType(_DataElement.GeoValue, GeoValueCase7)
                        J = _DataElement.GetJoint()
                        _BRAleft.Move(0, -.h0 + J)
                        _BRAright.Move(0, -.h0 + J)
                        If _BRAmid.Visible Then
                            _BRAmid.Move(0, -.h0 + J)
                        End If
                        If _BRAmid2.Visible Then
                            _BRAmid2.Move(0, -.h0 + J)
                        End If
                        If _BRAleft2.Visible Then
                            _BRAleft2.Move(0, -.h0 + J)
                        End If
                        If _BRAright2.Visible Then
                            _BRAright2.Move(0, -.h0 + J)
                        End If
                    End With

                Case 8
                    With CType(_DataElement.GeoValue, GeoValueCase8)
                        J = _DataElement.GetJoint()
                        _BRAleft.Move(0, -.h0 + J)
                        _BRAright.Move(0, -.h0 + J)

                        If _BRAmid.Visible Then
                            _BRAmid.Move(0, -.h0 + J)
                        End If
                        If _BRAmid2.Visible Then
                            _BRAmid2.Move(0, -.h0 + J)
                        End If
                        If _BRAleft2.Visible Then
                            _BRAleft2.Move(0, -.h0 + J)
                        End If
                        If _BRAright2.Visible Then
                            _BRAright2.Move(0, -.h0 + J)
                        End If
                    End With
                Case 9
                    With CType(_DataElement.GeoValue, GeoValueCase9)
                        J = _DataElement.GetJoint()
                        _BRAleft.Move(0, -.h0 + J)
                        _BRAright.Move(0, -.h0 + J)

                        If _BRAmid.Visible Then
                            _BRAmid.Move(0, -.h0 + J)
                        End If
                        If _BRAmid2.Visible Then
                            _BRAmid2.Move(0, -.h0 + J)
                        End If

                        If _BRAleft2.Visible Then
                            _BRAleft2.Move(0, -.h0 + J)
                        End If
                        If _BRAright2.Visible Then
                            _BRAright2.Move(0, -.h0 + J)
                        End If

                    End With

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Cases 1 to 4 and 6 to 8 use l by h for the slab rectangle; cases 5 and 9 use h2 plus h3 as
    ''' the height.
    ''' </summary>
    Private Sub SetGeoCase1()
        With CType(_DataElement.GeoValue, GeoValueCase1)
            _SlabEdge.SetValueC(0, 0, .l, .h)
        End With
    End Sub
    Private Sub SetGeoCase2()
        With CType(_DataElement.GeoValue, GeoValueCase2)
            _SlabEdge.SetValueC(0, 0, .l, .h)
        End With
    End Sub
    Private Sub SetGeoCase3()
        With CType(_DataElement.GeoValue, GeoValueCase3)
            _SlabEdge.SetValueC(0, 0, .l, .h)
        End With
    End Sub
    Private Sub SetGeoCase4()
        With CType(_DataElement.GeoValue, GeoValueCase4)
            _SlabEdge.SetValueC(0, 0, .l, .h)
        End With

    End Sub

    ''' <summary>
    ''' The height is the sum of h2 and h3, so 20 and 30 give a rectangle 50 high.
    ''' </summary>
    Private Sub SetGeoCase5()
        With CType(_DataElement.GeoValue, GeoValueCase5)
            _SlabEdge.SetValueC(0, 0, .l, .h2 + .h3)
        End With

    End Sub

    Private Sub SetGeoCase6()
        With CType(_DataElement.GeoValue, GeoValueCase6)
            _SlabEdge.SetValueC(0, 0, .l, .h)
        End With
    End Sub

    Private Sub SetGeoCase7()
        With CType(_DataElement.GeoValue, GeoValueCase7)
            _SlabEdge.SetValueC(0, 0, .l, .h)

        End With
    End Sub
    Private Sub SetGeoCase8()
        With CType(_DataElement.GeoValue, GeoValueCase8)
            _SlabEdge.SetValueC(0, 0, .l, .h)

        End With
    End Sub
    Private Sub SetGeoCase9()
        With CType(_DataElement.GeoValue, GeoValueCase9)
            _SlabEdge.SetValueC(0, 0, .l, .h2 + .h3)
        End With
    End Sub
End Class
