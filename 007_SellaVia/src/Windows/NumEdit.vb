Option Explicit On
#If CONFIG = "Debug" Then
Option Strict On
#Else
Option Strict Off
#End If

Namespace Windows

    ''' <summary>
    ''' Text box for one number between Min and Max. Enter or leaving the box confirms the input
    ''' and raises AfterChanged; Escape restores the value the box had on entering (or at the
    ''' last confirmation) and raises Cancel.
    ''' </summary>
    Public Class NumEdit
        Inherits System.Windows.Forms.TextBox

        ''' <summary>
        ''' What happens to a number outside Min..Max: MinMax sets it to the nearer bound,
        ''' Exception refuses it (NotError turns False and the box keeps the focus).
        ''' </summary>
        Public Enum RangeValue
            MinMax
            Exception
        End Enum

        Private _Min As Double = Double.MinValue
        Private _Max As Double = Double.MaxValue
        Private _RangeOfValue As RangeValue = RangeValue.MinMax
        Private _LastValue As Double
        Private _NotError As Boolean = True

        Public Event AfterChanged(ByVal sender As Object, ByVal e As EventArgs)
        Public Event Cancel(ByVal sender As Object, ByVal e As EventArgs)

        Public Property Min() As Double
            Get
                Return _Min
            End Get
            Set(ByVal value As Double)
                _Min = value
            End Set
        End Property

        Public Property Max() As Double
            Get
                Return _Max
            End Get
            Set(ByVal value As Double)
                _Max = value
            End Set
        End Property

        Public Property RangeOfValue() As RangeValue
            Get
                Return _RangeOfValue
            End Get
            Set(ByVal value As RangeValue)
                _RangeOfValue = value
            End Set
        End Property

        ''' <summary>
        ''' False while the text is no number or, with RangeValue.Exception, lies outside Min..Max.
        ''' </summary>
        Public ReadOnly Property NotError() As Boolean
            Get
                CheckText()
                Return _NotError
            End Get
        End Property

        ''' <summary>
        ''' The number shown. Setting it shows the value without raising AfterChanged.
        ''' </summary>
        Public Property Value() As Double
            Get
                Dim d As Double
                If Double.TryParse(Me.Text, d) Then Return d
                Return _LastValue
            End Get
            Set(ByVal value As Double)
                _LastValue = value
                _NotError = True
                Me.Text = value.ToString()
            End Set
        End Property

        ''' <summary>
        ''' Checks the text against Min and Max; with RangeValue.MinMax a number out of range is
        ''' set to the bound. Returns False when the text cannot stand.
        ''' </summary>
        Private Function CheckText() As Boolean
            Dim d As Double
            If Not Double.TryParse(Me.Text, d) Then
                _NotError = False
            ElseIf d < _Min OrElse d > _Max Then
                If _RangeOfValue = RangeValue.MinMax Then
                    MyBase.Text = Math.Min(Math.Max(d, _Min), _Max).ToString()
                    _NotError = True
                Else
                    _NotError = False
                End If
            Else
                _NotError = True
            End If
            Return _NotError
        End Function

        Private Sub Confirm(ByVal always As Boolean)
            If Not CheckText() Then Exit Sub
            Dim changed As Boolean = Value <> _LastValue
            _LastValue = Value
            If changed OrElse always Then RaiseEvent AfterChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            _LastValue = Value
            MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
            If e.KeyChar = ChrW(Keys.Enter) Then
                e.Handled = True
                Confirm(True)
            ElseIf e.KeyChar = ChrW(Keys.Escape) Then
                e.Handled = True
                Value = _LastValue
                RaiseEvent Cancel(Me, EventArgs.Empty)
            End If
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)
            ' With RangeValue.Exception invalid text keeps the focus in the box; with MinMax a text
            ' that is no number may stand (frmInput's position and remark boxes hold free text).
            If Not CheckText() AndAlso _RangeOfValue = RangeValue.Exception Then e.Cancel = True
            MyBase.OnValidating(e)
        End Sub

        Protected Overrides Sub OnValidated(ByVal e As EventArgs)
            Confirm(False)
            MyBase.OnValidated(e)
        End Sub
    End Class

End Namespace
