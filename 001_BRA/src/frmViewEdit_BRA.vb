' Adds bearing-specific behaviour to the generic view/edit form: localised texts, view-element
' buttons that work one at a time, and saved button states. All strings are reloaded whenever the
' shared Language object raises Changed. The view-element toolbar acts like a radio group. Its
' toggle states are written to the settings store under the form's Name on close and read back on
' load, with TBB_Geo pushed when none was saved.
Imports SellaVia
Imports ViewGraphic

Public Class frmViewEdit_BRA
    Inherits frmViewEdit

#Region "Language Control"

    Private WithEvents _Language As Language = Language.Obj

    Private Sub _Language_Changed(Sender As Object, e As EventArgs) Handles _Language.Changed

        SetLanguage()

    End Sub

    ''' <summary>
    ''' Walks the control tree depth-first and sets each check box's and radio button's text to the
    ''' string keyed by its Name. Other controls are only descended into.
    ''' </summary>
    Private Sub SetLanguageControls(MainCon As Control)

        For Each tmpCon As Control In MainCon.Controls

            If TypeOf tmpCon Is CheckBox Then

                CType(tmpCon, CheckBox).Text = _Language.GetString(CType(tmpCon, CheckBox).Name)

            ElseIf TypeOf tmpCon Is RadioButton Then

                CType(tmpCon, RadioButton).Text = _Language.GetString(CType(tmpCon, RadioButton).Name)

            End If

            SetLanguageControls(tmpCon)

        Next

    End Sub

    ''' <summary>
    ''' Strings are loaded for this form's Name and cleared afterwards, so every lookup must happen
    ''' inside this block. Toolbar indices 4, 9 and 11 get no tooltip.
    ''' </summary>
    Private Sub SetLanguage()

        With _Language

            .Load(Name)
            Me.Text = .GetString("Caption")

            ToolBar1.Buttons(0).ToolTipText = .GetString("TBar1_TTT_1")
            ToolBar1.Buttons(1).ToolTipText = .GetString("TBar1_TTT_2")
            ToolBar1.Buttons(2).ToolTipText = .GetString("TBar1_TTT_3")
            ToolBar1.Buttons(3).ToolTipText = .GetString("TBar1_TTT_4")

            ToolBar1.Buttons(5).ToolTipText = .GetString("TBar1_TTT_5")
            ToolBar1.Buttons(6).ToolTipText = .GetString("TBar1_TTT_6")
            ToolBar1.Buttons(7).ToolTipText = .GetString("TBar1_TTT_7")
            ToolBar1.Buttons(8).ToolTipText = .GetString("TBar1_TTT_8")

            ToolBar1.Buttons(10).ToolTipText = .GetString("TBar1_TTT_9")

            ToolBar1.Buttons(12).ToolTipText = .GetString("TBar1_TTT_10")
            ToolBar1.Buttons(13).ToolTipText = .GetString("TBar1_TTT_11")
            ToolBar1.Buttons(14).ToolTipText = .GetString("TBar1_TTT_12")
            ToolBar1.Buttons(15).ToolTipText = .GetString("TBar1_TTT_13")

            .Clear()

        End With

    End Sub

#End Region

    ''' <summary>
    ''' Unpushes every button except the clicked one, so at most one view-element button stays
    ''' pushed. The clicked button keeps the state the toolbar gave it.
    ''' </summary>
    Private Sub ToolBar_ViewElements_ButtonClick(sender As Object, e As ToolBarButtonClickEventArgs) Handles ToolBar_ViewElements.ButtonClick
        Dim i As Integer

        For i = 0 To ToolBar_ViewElements.Buttons.Count - 1
            If ToolBar_ViewElements.Buttons(i) IsNot e.Button Then
                ToolBar_ViewElements.Buttons(i).Pushed = False
            End If
        Next
    End Sub

    Private Sub frmViewEdit_BRA_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' States are saved only when the base form allows closing, keyed by each toggle button's
        ' Tag.
        If MyBase.DoClose Then

            With ToolBar_ViewElements.Buttons

                Dim i As Integer
                For i = 0 To .Count - 1
                    If .Item(i).Style = ToolBarButtonStyle.ToggleButton Then
                        Setting.SetValue(Name, Convert.ToString(.Item(i).Tag), .Item(i).Pushed.ToString)
                    End If
                Next

            End With

        End If

    End Sub

    Private Sub frmViewEdit_BRA_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim tmpCon As Control

        For Each tmpCon In MyBase.Controls
            If tmpCon.Name.ToString = "ViewBox" Then
                ' Index 0 puts ViewBox at the front of the z-order.
                MyBase.Controls.SetChildIndex(tmpCon, 0)
            End If
        Next

        Dim f As Boolean = False

        With ToolBar_ViewElements.Buttons

            Dim i As Integer
            For i = 0 To .Count - 1
                If .Item(i).Style = ToolBarButtonStyle.ToggleButton Then
                    ' A missing setting reads as False. Each restored button goes through the
                    ' click handler, which unpushes the others, so if several were saved as
                    ' pushed, the last one in button order wins.
                    If CBool(Setting.GetValue(Name, Convert.ToString(.Item(i).Tag), False)) Then
                        .Item(i).Pushed = True
                        ToolBar_ViewElements_ButtonClick(ToolBar_ViewElements, New ToolBarButtonClickEventArgs(.Item(i)))
                        f = True
                    End If
                End If
            Next

        End With
        ' When nothing was restored, TBB_Geo is pushed through the same handler so that one button
        ' is always active.
        If f = False Then
            TBB_Geo.Pushed = True
            ToolBar_ViewElements_ButtonClick(ToolBar_ViewElements, New ToolBarButtonClickEventArgs(TBB_Geo))
        End If
        ' The toolbar is hidden only after its pushed states have been set.
        ToolBar_ViewElements.Visible = False

    End Sub

End Class
