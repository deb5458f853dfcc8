''' <summary>
''' Paints checked toolbar buttons with a solid orange background and leaves every other item to the
''' standard professional renderer.
''' </summary>
Public Class CustomToolStripRenderer
    Inherits ToolStripProfessionalRenderer

    Protected Overrides Sub OnRenderButtonBackground(ByVal e As ToolStripItemRenderEventArgs)
        Dim button As ToolStripButton = TryCast(e.Item, ToolStripButton)
        If button IsNot Nothing AndAlso button.Checked Then
            Dim gradientBegin As Color = Color.Orange


            Using brush As SolidBrush = New SolidBrush(gradientBegin)

            ' Starts at Point.Empty because the item's Graphics has its origin at the button's own
            ' top-left corner.
            e.Graphics.FillRectangle(brush, New Rectangle(Point.Empty, button.Bounds.Size))
            End Using
        Else
            ' Unchecked buttons keep the default professional background.
            MyBase.OnRenderButtonBackground(e)
        End If
    End Sub

End Class
