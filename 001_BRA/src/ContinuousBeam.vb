Namespace ContinuousBeam

    ''' <summary>
    ''' Continuous beam on n + 1 hinged supports with n spans of constant EI (CalBRA.CalBeam).
    ''' Loads act downwards; G is a line load on every span. Support moments come from the
    ''' three-moment equation, Vz(i) is the upward force of support i. Lengths in m, loads in kN.
    ''' </summary>
    Public Class Beam
        Private _L() As Double
        Private _Loads As New List(Of Load)
        Private _Vz() As Double
        Public Property G As Double

        Public Sub New(nSpans As Integer)
            ReDim _L(nSpans - 1)
            ReDim _Vz(nSpans)
        End Sub

        Public Sub SetL(span As Integer, L As Double)
            _L(span) = L
        End Sub

        Public Sub AddLoad(load As Load)
            _Loads.Add(load)
        End Sub

        Public ReadOnly Property Vz(support As Integer) As Double
            Get
                Return _Vz(support)
            End Get
        End Property

        Public Sub Calculation()
            Dim n As Integer = _L.Length
            ' Per span: first moments of the simple-span moment diagram, weighted towards the
            ' right end (TL) and the left end (TR), times 6/L; plus the simple-span reactions.
            Dim TL(n - 1), TR(n - 1), RA(n - 1), RB(n - 1) As Double
            For j As Integer = 0 To n - 1
                TL(j) = G * _L(j) ^ 3 / 4 : TR(j) = TL(j)
                RA(j) = G * _L(j) / 2 : RB(j) = RA(j)
            Next
            For Each ld As Load In _Loads
                ld.AddTerms(_L(ld.Span), TL(ld.Span), TR(ld.Span), RA(ld.Span), RB(ld.Span))
            Next
            ' Support moments M(1)..M(n-1) (sagging positive), M(0) = M(n) = 0:
            ' M(i-1) L(i-1) + 2 M(i) (L(i-1) + L(i)) + M(i+1) L(i) = -(TL(i-1) + TR(i))
            Dim M(n) As Double
            If n > 1 Then
                Dim a(n - 2, n - 1) As Double
                For i As Integer = 1 To n - 1
                    If i > 1 Then a(i - 1, i - 2) = _L(i - 1)
                    a(i - 1, i - 1) = 2 * (_L(i - 1) + _L(i))
                    If i < n - 1 Then a(i - 1, i) = _L(i)
                    a(i - 1, n - 1) = -(TL(i - 1) + TR(i))
                Next
                Dim x() As Double = Solve(a, n - 1)
                For i As Integer = 1 To n - 1
                    M(i) = x(i - 1)
                Next
            End If
            For i As Integer = 0 To n
                _Vz(i) = 0
            Next
            For j As Integer = 0 To n - 1
                _Vz(j) += RA(j) + (M(j + 1) - M(j)) / _L(j)
                _Vz(j + 1) += RB(j) - (M(j + 1) - M(j)) / _L(j)
            Next
        End Sub

        ''' <summary>Gaussian elimination of the augmented matrix a (m rows, m + 1 columns).</summary>
        Private Shared Function Solve(a(,) As Double, m As Integer) As Double()
            For k As Integer = 0 To m - 1
                For r As Integer = k + 1 To m - 1
                    Dim f As Double = a(r, k) / a(k, k)
                    For c As Integer = k To m
                        a(r, c) -= f * a(k, c)
                    Next
                Next
            Next
            Dim x(m - 1) As Double
            For k As Integer = m - 1 To 0 Step -1
                Dim s As Double = a(k, m)
                For c As Integer = k + 1 To m - 1
                    s -= a(k, c) * x(c)
                Next
                x(k) = s / a(k, k)
            Next
            Return x
        End Function
    End Class

    ''' <summary>A load at x (m from the span's left support) in span Span.</summary>
    Public MustInherit Class Load
        Public ReadOnly Property Span As Integer
        Public ReadOnly Property X As Double

        Protected Sub New(span As Integer, x As Double)
            _Span = span
            _X = x
        End Sub

        Friend MustOverride Sub AddTerms(L As Double, ByRef TL As Double, ByRef TR As Double, ByRef RA As Double, ByRef RB As Double)
    End Class

    ''' <summary>Point load P (downwards positive).</summary>
    Public Class PointLoad
        Inherits Load
        Public ReadOnly Property P As Double

        Public Sub New(span As Integer, P As Double, x As Double)
            MyBase.New(span, x)
            _P = P
        End Sub

        Friend Overrides Sub AddTerms(L As Double, ByRef TL As Double, ByRef TR As Double, ByRef RA As Double, ByRef RB As Double)
            Dim b As Double = L - X
            TL += P * X * b * (L + X) / L
            TR += P * X * b * (L + b) / L
            RA += P * b / L
            RB += P * X / L
        End Sub
    End Class

    ''' <summary>Concentrated moment M, clockwise positive (an overhang to the right gives +q·a²/2).</summary>
    Public Class MomentLoad
        Inherits Load
        Public ReadOnly Property M As Double

        Public Sub New(span As Integer, M As Double, x As Double)
            MyBase.New(span, x)
            _M = M
        End Sub

        Friend Overrides Sub AddTerms(L As Double, ByRef TL As Double, ByRef TR As Double, ByRef RA As Double, ByRef RB As Double)
            Dim b As Double = L - X
            TL += M * (L * L - 3 * X * X) / L
            TR -= M * (L * L - 3 * b * b) / L
            RA -= M / L
            RB += M / L
        End Sub
    End Class

End Namespace
