Option Explicit On
#If CONFIG = "Debug" Then
Option Strict On
#Else
Option Strict Off
#End If

Namespace Windows

    ''' <summary>
    ''' Combo box for one number between Min and Max: pick a listed value or type one. Leaving
    ''' the box checks the text the way NumEdit does.
    ''' </summary>
    Public Class NumComboBox
        Inherits System.Windows.Forms.ComboBox

        ''' <summary>
        ''' The defaults cover the whole Double range, so without Min and Max every number passes.
        ''' </summary>
        Private _Min As Double = Double.MinValue
        Private _Max As Double = Double.MaxValue
        ''' <summary>
        ''' Reuses the NumEdit enum: MinMax clamps an out-of-range number and Exception refuses it.
        ''' </summary>
        Private _RangeOfValue As NumEdit.RangeValue = NumEdit.RangeValue.MinMax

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

        Public Property RangeOfValue() As NumEdit.RangeValue
            Get
                Return _RangeOfValue
            End Get
            Set(ByVal value As NumEdit.RangeValue)
                _RangeOfValue = value
            End Set
        End Property

        ''' <summary>
        ''' The number shown; text that is no number gives Min.
        ''' </summary>
        Public Property Value() As Double
            Get
                Dim d As Double
                ' Double.TryParse uses the current culture, the same one that value.ToString() in
                ' the setter uses.
                If Double.TryParse(Me.Text, d) Then Return d
                ' Text that does not parse, such as an empty box or letters, reads as Min. With
                ' the default Min that is Double.MinValue.
                Return _Min
            End Get
            Set(ByVal value As Double)
                Me.Text = value.ToString()
            End Set
        End Property

        Protected Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)
            Dim d As Double
            ' Text that is no number keeps the focus here in both modes, unlike NumEdit, where
            ' free text may stand with MinMax.
            If Not Double.TryParse(Me.Text, d) Then
                e.Cancel = True
            ElseIf d < _Min OrElse d > _Max Then
                If _RangeOfValue = NumEdit.RangeValue.MinMax Then
                    ' Clamps to the nearer bound. With Min 0 and Max 10, a typed 12 becomes "10"
                    ' and a typed -3 becomes "0".
                    Me.Text = Math.Min(Math.Max(d, _Min), _Max).ToString()
                Else
                    e.Cancel = True
                End If
            End If
            MyBase.OnValidating(e)
        End Sub
    End Class

End Namespace
