Option Explicit On
#If CONFIG = "Debug" Then
Option Strict On
#Else
Option Strict Off
#End If

' The designers of 001 write System.Windows.Forms.ImageCombo, so the class stands in that
' namespace.
Namespace Global.System.Windows.Forms

    ''' <summary>
    ''' Combo box whose items (ImageComboItem) show an image of ImageList in front of the text.
    ''' </summary>
    Public Class ImageCombo
        Inherits ComboBox

        Private _ImageList As ImageList

        Public Sub New()
            ' Without an owner-draw mode the ComboBox never calls OnDrawItem, so no image would be
            ' drawn.
            DrawMode = DrawMode.OwnerDrawFixed
        End Sub

        Public Property ImageList() As ImageList
            Get
                Return _ImageList
            End Get
            Set(ByVal value As ImageList)
                _ImageList = value
            End Set
        End Property

        Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
            ' The background comes first, so the selection highlight lies under the image and the
            ' text.
            e.DrawBackground()
            ' Index is -1 when the box draws with no item. Then only the background and the focus
            ' rectangle are drawn.
            If e.Index >= 0 AndAlso e.Index < Items.Count Then
                Dim x As Integer = e.Bounds.Left + 2
                ' Items of other types are allowed. They get no image, and their ToString is drawn
                ' as the text.
                Dim item As ImageComboItem = TryCast(Items(e.Index), ImageComboItem)
                ' A negative ImageIndex, or one past the end of the ImageList, draws the text
                ' alone, shifted only by the 2-pixel margin.
                If item IsNot Nothing AndAlso _ImageList IsNot Nothing AndAlso item.ImageIndex >= 0 AndAlso item.ImageIndex < _ImageList.Images.Count Then
                    Dim img As Drawing.Image = _ImageList.Images(item.ImageIndex)
                    e.Graphics.DrawImage(img, x, e.Bounds.Top + (e.Bounds.Height - img.Height) \ 2, img.Width, img.Height)
                    ' The text moves right by the image width plus a 4-pixel gap. With a 16-pixel
                    ' image it starts at Left + 22.
                    x += img.Width + 4
                End If
                Dim r As New Drawing.Rectangle(x, e.Bounds.Top, e.Bounds.Right - x, e.Bounds.Height)
                ' e.Font and e.ForeColor already carry the combo's font and the colour for the
                ' selection state.
                TextRenderer.DrawText(e.Graphics, Items(e.Index).ToString(), e.Font, r, e.ForeColor, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter)
            End If
            e.DrawFocusRectangle()
            ' The base call raises DrawItem after the custom drawing, so subscribers can draw over
            ' it.
            MyBase.OnDrawItem(e)
        End Sub
    End Class

    ''' <summary>
    ''' Item of an ImageCombo: the text shown, the index of its image and a Tag for the caller.
    ''' </summary>
    Public Class ImageComboItem
        Private _Text As String
        Private _ImageIndex As Integer
        Private _Tag As Object

        Public Sub New(ByVal text As String, ByVal imageIndex As Integer, Optional ByVal tag As Object = Nothing)
            _Text = text
            _ImageIndex = imageIndex
            _Tag = tag
        End Sub

        Public ReadOnly Property ImageIndex() As Integer
            Get
                Return _ImageIndex
            End Get
        End Property

        Public Property Tag() As Object
            Get
                Return _Tag
            End Get
            Set(ByVal value As Object)
                _Tag = value
            End Set
        End Property

        ''' <summary>
        ''' The owner draw writes this string, so it is the text the user sees for the item.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return _Text
        End Function
    End Class

End Namespace
