' Records a WinForms form's control texts to a text file named after the product in the
' application's startup folder. Save clears the per-type lists, collects every nested control
' recursively as "Name=Text" into the list for its type, and adds items from the form's Menu and
' ContextMenu with keys built from their index paths. It then writes a [FormName] header, a
' Caption line, and each non-empty list sorted under a <TypeName> heading.
Imports System

Public Class CreateControlList

    Private MenuItemList As New ArrayList
    Private ButtonList As New ArrayList
    Private CheckBoxList As New ArrayList
    Private ComboBoxList As New ArrayList
    Private GroupBoxList As New ArrayList
    Private LabelList As New ArrayList
    Private RadioButtonList As New ArrayList
    Private TabPageList As New ArrayList
    Private OtherList As New ArrayList

    Private Sub GetMenuItems(ByVal Mnu As System.Windows.Forms.MenuItem)

        Dim objMnu As System.Windows.Forms.MenuItem

        ' The key is the chain of positions from the top-level item down to this item, so items
        ' of different submenus yield different keys.
        MenuItemList.Add(String.Format("mnu_{0}={1}", GetMenuKey(Mnu), Mnu.Text))

        For Each objMnu In Mnu.MenuItems
            GetMenuItems(objMnu)
        Next

    End Sub

    ''' <summary>
    ''' Builds the key by walking up through parent MenuItems and prefixing each one's index,
    ''' stopping at the owning Menu. For example, item 2 in submenu 1 of top-level item 0 gives
    ''' "0_1_2".
    ''' </summary>
    Private Function GetMenuKey(ByVal Mnu As System.Windows.Forms.MenuItem) As String

        Dim key As String = Mnu.Index.ToString
        Dim objParent As System.Windows.Forms.Menu = Mnu.Parent

        While TypeOf objParent Is System.Windows.Forms.MenuItem
            Dim objItem As System.Windows.Forms.MenuItem = DirectCast(objParent, System.Windows.Forms.MenuItem)
            key = objItem.Index.ToString & "_" & key
            objParent = objItem.Parent
        End While

        Return key

    End Function

    Private Sub WriteMenuItems(ByVal Mnu As System.Windows.Forms.Menu)

        For i As Integer = 0 To Mnu.MenuItems.Count - 1 Step 1
            GetMenuItems(Mnu.MenuItems.Item(i))
        Next

    End Sub

    Private Sub WriteControls(ByVal MainCon As System.Windows.Forms.Control)

        Dim objobj As System.Windows.Forms.Control

        ' Every child is recursed into whatever its type, so nested controls end up in flat lists.
        ' A TypeOf test also matches subclasses, so a LinkLabel is counted as a Label.
        For Each objobj In MainCon.Controls

            If TypeOf objobj Is System.Windows.Forms.Button Then
                ButtonList.Add(String.Format("{0}={1}", objobj.Name.ToString, DirectCast(objobj, System.Windows.Forms.Button).Text))
            ElseIf TypeOf objobj Is System.Windows.Forms.CheckBox Then
                CheckBoxList.Add(String.Format("{0}={1}", objobj.Name.ToString, DirectCast(objobj, System.Windows.Forms.CheckBox).Text))
            ElseIf TypeOf objobj Is System.Windows.Forms.ComboBox Then
                ComboBoxList.Add(String.Format("{0}={1}", objobj.Name.ToString, DirectCast(objobj, System.Windows.Forms.ComboBox).Text))
            ElseIf TypeOf objobj Is System.Windows.Forms.GroupBox Then
                GroupBoxList.Add(String.Format("{0}={1}", objobj.Name.ToString, DirectCast(objobj, System.Windows.Forms.GroupBox).Text))
            ElseIf TypeOf objobj Is System.Windows.Forms.Label Then
                LabelList.Add(String.Format("{0}={1}", objobj.Name.ToString, DirectCast(objobj, System.Windows.Forms.Label).Text))
            ElseIf TypeOf objobj Is System.Windows.Forms.RadioButton Then
                RadioButtonList.Add(String.Format("{0}={1}", objobj.Name.ToString, DirectCast(objobj, System.Windows.Forms.RadioButton).Text))
            ElseIf TypeOf objobj Is System.Windows.Forms.TabPage Then
                TabPageList.Add(String.Format("{0}={1}", objobj.Name.ToString, DirectCast(objobj, System.Windows.Forms.TabPage).Text))
            Else
                OtherList.Add(String.Format("{0} [{1}]", objobj.Name.ToString, objobj.GetType.ToString))
            End If

            WriteControls(objobj)
        Next

    End Sub

    Private Sub WriteList(ByVal sw As System.IO.StreamWriter, ByVal AList As ArrayList, ByVal Caption As String)

        ' Empty lists produce no heading. The list is sorted in place with the default string
        ' comparer, followed by a blank line as a separator.
        If AList.Count > 0 Then
            sw.WriteLine(String.Format("<{0}>", Caption))

            AList.Sort()

            For i As Integer = 0 To AList.Count - 1 Step 1
                sw.WriteLine(AList.Item(i))
            Next

            sw.WriteLine()
        End If

    End Sub

    ''' <summary>
    ''' Con is cast to Form for its menus, so passing any other control throws InvalidCastException.
    ''' When append is False, the file is overwritten; it is written in the system's default
    ''' encoding.
    ''' </summary>
    Public Sub Save(ByVal Con As System.Windows.Forms.Control, ByVal append As Boolean)

        Dim sw As New System.IO.StreamWriter(System.Windows.Forms.Application.StartupPath & "\" & System.Windows.Forms.Application.ProductName & ".txt", append, System.Text.Encoding.Default)

        ' The lists are fields, so clearing them keeps a second Save on the same instance from
        ' repeating the entries of an earlier form.
        MenuItemList.Clear()
        ButtonList.Clear()
        CheckBoxList.Clear()
        ComboBoxList.Clear()
        GroupBoxList.Clear()
        LabelList.Clear()
        RadioButtonList.Clear()
        TabPageList.Clear()
        OtherList.Clear()

        WriteControls(Con)

        If DirectCast(Con, System.Windows.Forms.Form).Menu IsNot Nothing Then
            WriteMenuItems(DirectCast(Con, System.Windows.Forms.Form).Menu)
        End If

        If DirectCast(Con, System.Windows.Forms.Form).ContextMenu IsNot Nothing Then
            WriteMenuItems(DirectCast(Con, System.Windows.Forms.Form).ContextMenu)
        End If

        sw.WriteLine(String.Format("[{0}]", Con.Name))
        sw.WriteLine(String.Format("{0}={1}", "Caption", Con.Text))
        sw.WriteLine()

        ' Menu and context menu items share one group, captioned with the name of the Menu type.
        WriteList(sw, MenuItemList, GetType(System.Windows.Forms.Menu).Name)
        WriteList(sw, ButtonList, GetType(System.Windows.Forms.Button).Name)
        WriteList(sw, CheckBoxList, GetType(System.Windows.Forms.CheckBox).Name)
        WriteList(sw, ComboBoxList, GetType(System.Windows.Forms.ComboBox).Name)
        WriteList(sw, GroupBoxList, GetType(System.Windows.Forms.GroupBox).Name)
        WriteList(sw, LabelList, GetType(System.Windows.Forms.Label).Name)
        WriteList(sw, RadioButtonList, GetType(System.Windows.Forms.RadioButton).Name)
        WriteList(sw, TabPageList, GetType(System.Windows.Forms.TabPage).Name)

        sw.Close()

    End Sub

End Class
