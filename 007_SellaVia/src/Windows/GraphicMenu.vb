Option Explicit On
#If CONFIG = "Debug" Then
Option Strict On
#Else
Option Strict Off
#End If

Namespace Windows.MsdnMag

    ''' <summary>
    ''' Draws the items of a context menu with an icon from ImageList in front of the text
    ''' (after the owner-drawn menu sample of the MSDN Magazine). Init takes the menu, AddIcon
    ''' gives an item its image index.
    ''' </summary>
    Public Class GraphicMenu
        ''' <summary>
        ''' Width in pixels of the column left of the text that holds the icon. Separators start
        ''' their line at this column, and text items are at least this tall.
        ''' </summary>
        Private Const IconWidth As Integer = 22
        Private _ImageList As ImageList
        ''' <summary>
        ''' Image index per menu item. An item without an entry is drawn with no icon.
        ''' </summary>
        Private ReadOnly _Icons As New Dictionary(Of MenuItem, Integer)
        Private ReadOnly _Font As Font = SystemInformation.MenuFont

        Public Property ImageList() As ImageList
            Get
                Return _ImageList
            End Get
            Set(ByVal value As ImageList)
                _ImageList = value
            End Set
        End Property

        ''' <summary>
        ''' Makes every item of the menu (and of its sub-menus) owner-drawn.
        ''' </summary>
        Public Sub Init(ByVal menu As Menu)
            ' MenuItem is itself a Menu, so the recursive Init call below reaches sub-menus at any
            ' depth. An item without children simply ends the recursion.
            For Each item As MenuItem In menu.MenuItems
                item.OwnerDraw = True
                AddHandler item.MeasureItem, AddressOf MeasureItem
                AddHandler item.DrawItem, AddressOf DrawItem
                Init(item)
            Next
        End Sub

        Public Sub AddIcon(ByVal item As MenuItem, ByVal imageIndex As Integer)
            ' The indexer adds or overwrites, so a second call for the same item replaces its
            ' earlier index instead of throwing. The index is only checked against the ImageList
            ' when the item is drawn.
            _Icons(item) = imageIndex
        End Sub

        Private Sub MeasureItem(ByVal sender As Object, ByVal e As MeasureItemEventArgs)
            Dim item As MenuItem = DirectCast(sender, MenuItem)
            ' A MenuItem whose text is a single hyphen is a separator and gets a 5-pixel strip.
            If item.Text = "-" Then
                e.ItemHeight = 5
                e.ItemWidth = IconWidth
            Else
                ' The ampersand marks the access key and is not drawn, so it is removed before
                ' measuring. Example: a text measured as 60 x 15 gives height Max(19, 22) = 22 and
                ' width 22 + 60 + 16 = 98.
                Dim s As Size = TextRenderer.MeasureText(item.Text.Replace("&", ""), _Font)
                e.ItemHeight = Math.Max(s.Height + 4, IconWidth)
                e.ItemWidth = IconWidth + s.Width + 16
            End If
        End Sub

        Private Sub DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs)
            Dim item As MenuItem = DirectCast(sender, MenuItem)
            ' Selected is one flag among several in State, so it is tested by masking.
            Dim selected As Boolean = (e.State And DrawItemState.Selected) = DrawItemState.Selected
            ' The background is painted first so that the icon and the text are drawn over it.
            e.Graphics.FillRectangle(If(selected, SystemBrushes.Highlight, SystemBrushes.Menu), e.Bounds)
            If item.Text = "-" Then
                Dim y As Integer = e.Bounds.Top + e.Bounds.Height \ 2
                e.Graphics.DrawLine(SystemPens.ControlDark, e.Bounds.Left + IconWidth, y, e.Bounds.Right, y)
                Exit Sub
            End If
            Dim index As Integer
            ' A missing ImageList, an item with no entry, or an index past the end of the list all
            ' draw the text without an icon.
            If _ImageList IsNot Nothing AndAlso _Icons.TryGetValue(item, index) AndAlso index < _ImageList.Images.Count Then
                Dim img As Image = _ImageList.Images(index)
                ' Centres the image in the icon column and vertically. A 16 x 16 image in a
                ' 22-pixel-high item lands 3 pixels from the left and 3 from the top.
                e.Graphics.DrawImage(img, e.Bounds.Left + (IconWidth - img.Width) \ 2, e.Bounds.Top + (e.Bounds.Height - img.Height) \ 2, img.Width, img.Height)
            End If
            ' Disabled wins over selected, so a highlighted disabled item still shows grey text.
            Dim textColor As Color = If(Not item.Enabled, SystemColors.GrayText, If(selected, SystemColors.HighlightText, SystemColors.MenuText))
            ' The text starts 4 pixels right of the icon column and takes the rest of the width.
            Dim r As New Rectangle(e.Bounds.Left + IconWidth + 4, e.Bounds.Top, e.Bounds.Width - IconWidth - 4, e.Bounds.Height)
            TextRenderer.DrawText(e.Graphics, item.Text, _Font, r, textColor, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter)
        End Sub
    End Class

End Namespace
