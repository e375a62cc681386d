' Handles the configuration form's events: saving or discarding settings, the admin option,
' per-screen colour sliders, owner-drawn combo boxes and assigning actions to the buttons of two
' screens. Button assignments are edited in buttons_Config_Copy, where ANum 0 marks an unassigned
' button. The button combos write into that list, the button draw handler reads it to colour
' unused actions gold, and both save handlers refuse to apply it while any entry is still 0.
' Colour edits flow from the three track bars through setRGB into red, green and blue, and then
' into the colors entry of the screen selected in Cmb_Screen. They are copied into
' pM.Background_Colors only when Cmd_Send_To_UCDeck is clicked.
Imports PluginInterface
Partial Friend Class Form_Config
    Inherits System.Windows.Forms.Form

#Region "Save Changes"

    Private Sub Btn_Save_And_Stay_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Save_And_Stay.Click

        ' FindIndex returns -1 only when no entry has ANum 0, so changes are applied and saved
        ' only if every button has an action; otherwise nothing is written and the form stays
        ' open.
        If buttons_Config_Copy.FindIndex(Function(v) v.ANum = 0) = -1 Then
            Apply_Changes()
            Save_Application_Settings()
        Else
            MsgBox("All buttons must be assigned!")
        End If

    End Sub

    Private Sub Btn_Save_And_Close_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Save_And_Close.Click

        ' Same all-assigned check as Save and Stay; the form closes only after Apply_Changes and
        ' the save have run, so a rejected save leaves the form open for correction.
        If buttons_Config_Copy.FindIndex(Function(v) v.ANum = 0) = -1 Then
            Apply_Changes()
            Save_Application_Settings()
            Me.Close()
        Else
            MsgBox("All buttons must be assigned!")
        End If

    End Sub

    Private Sub Btn_Close_Click(sender As Object, e As EventArgs) Handles Btn_Close.Click
        ' Settings are loaded again before the form closes, and neither Apply_Changes nor a save
        ' is called on this path.
        Load_Application_Settings()
        Me.Close()
    End Sub

    Private Sub Cmd_RefreshPorts_Click(sender As System.Object, e As System.EventArgs) Handles Cmd_RefreshPorts.Click
        Refresh_Ports()
    End Sub


    Private Sub Txt_AdminPassword_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Txt_AdminPassword.KeyDown

        ' The password is only checked when the operator presses Enter.
        If e.KeyCode = Keys.Enter Then
            ' Any other text, or any key other than Enter, leaves the form as it is; a match shows
            ' the axis health check option, ticks it and hides the password panel.
            If Txt_AdminPassword.Text = "ADMIN_PASSWORD_PLACEHOLDER" Then
                Chk_AxisHealthCheck.Visible = True
                Lbl_AxisHealthCheck.Visible = True
                Chk_AxisHealthCheck.Checked = True
                Pnl_AdminPassword.Visible = False
            End If
        End If

    End Sub

#End Region

#Region "UI Events"
    Private Sub Chk_Retract_Enabled_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Retract_Enabled.CheckedChanged
        Check_Retract_Enabled_Status()
    End Sub

    Private Sub Check_Retract_Enabled_Status()
        ' The three retract fields are enabled exactly when the checkbox is ticked; the
        ' CheckedChanged handler above calls this on every change.
        If Chk_Retract_Enabled.Checked = True Then
            Txt_Retract_Distance.Enabled = True
            Txt_Retract_Feed_Rate.Enabled = True
            Txt_Retract_Jog_Feed_Rate.Enabled = True
        Else
            Txt_Retract_Distance.Enabled = False
            Txt_Retract_Feed_Rate.Enabled = False
            Txt_Retract_Jog_Feed_Rate.Enabled = False
        End If
    End Sub

    Private Sub Chk_Auto_Switch_Off_Enabled_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Auto_Switch_Off_Enabled.CheckedChanged
        Check_Auto_Switch_Off_Status()
    End Sub

    Private Sub Check_Auto_Switch_Off_Status()
        ' The switch-off time field is editable only while the checkbox is ticked.
        If Chk_Auto_Switch_Off_Enabled.Checked = True Then
            Txt_AutoSwitchOffTime.Enabled = True
        Else
            Txt_AutoSwitchOffTime.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' All three sliders are read together, so a scroll on any one of them refreshes every label,
    ''' the hex text and the preview swatch, then writes the values into the selected screen's
    ''' colour entry.
    ''' </summary>
    Private Sub setRGB()
        red = Trk_Red.Value
        green = Trk_Green.Value
        blue = Trk_Blue.Value

        Lbl_Red.Text = red.ToString
        Lbl_Green.Text = green.ToString
        Lbl_Blue.Text = blue.ToString
        ' Right("0000" & hex, 4) left-pads the result to four digits: 0,0,8 packs to 1, giving
        ' "00001", then "0001" and "0x0001"; an RGB565 value never exceeds FFFF, so no digits are
        ' cut.
        Txt_Hex_Value.Text = "0x" & Strings.Right("0000" & showHEX(red, green, blue), 4)
        Pic_Selected_Color.BackColor = Color.FromArgb(red, green, blue)



        Store_Color()
    End Sub

    ''' <summary>
    ''' Packs the colour into 16-bit RGB565: red keeps 5 bits, green 6 bits and blue 5 bits. For
    ''' example, 255,128,64 gives (31&lt;&lt;11) Or (32&lt;&lt;5) Or 8 = 64520, which is "FC08".
    ''' </summary>
    Private Function showHEX(ByVal r As Byte, ByVal g As Byte, ByVal b As Byte) As String
        Return (((r \ 8) << 11) Or ((g \ 4) << 5) Or (b \ 8)).ToString("X")
    End Function

    Private Sub Trk_Red_Scroll(sender As System.Object, e As System.EventArgs) Handles Trk_Red.Scroll
        setRGB()
    End Sub

    Private Sub Trk_Green_Scroll(sender As System.Object, e As System.EventArgs) Handles Trk_Green.Scroll
        setRGB()
    End Sub

    Private Sub Trk_Blue_Scroll(sender As System.Object, e As System.EventArgs) Handles Trk_Blue.Scroll
        setRGB()
    End Sub


    Private Sub Store_Color()
        ' Screens are matched by label against the combo's current item; with no matching screen,
        ' nothing is stored.
        Dim myScreen As Class_Screen = Screens.Find(Function(v) v.Screen_Label = Cmb_Screen.SelectedItem)
        If myScreen IsNot Nothing Then

            ' Expects colors to hold an entry whose S equals this screen number.
            Dim color As Class_RGB = colors.Find(Function(v) v.S = myScreen.Screen_Number)

            color.R = red
            color.G = green
            color.B = blue

        End If

    End Sub

    Private Sub Cmb_Screen_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cmb_Screen.SelectedIndexChanged
        'Locate the selected screen from the list of Screens
        Dim myScreen As Class_Screen = Screens.Find(Function(v) v.Screen_Label = Cmb_Screen.SelectedItem)
        If myScreen IsNot Nothing Then

            ' The stored colour of the chosen screen is loaded into the sliders; setRGB then
            ' rebuilds the hex text and preview and writes the same values back through
            ' Store_Color.
            Dim myColor As Class_RGB = colors.Find(Function(v) v.S = myScreen.Screen_Number)

            Lbl_Red.Text = myColor.R
            Trk_Red.Value = myColor.R
            Lbl_Green.Text = myColor.G
            Trk_Green.Value = myColor.G
            Lbl_Blue.Text = myColor.B
            Trk_Blue.Value = myColor.B

            setRGB()

            Config.Screen_Number = myScreen.Screen_Number

        End If

    End Sub

    Private Sub Cmd_Send_To_UCDeck_Click(sender As System.Object, e As System.EventArgs) Handles Cmd_Send_To_UCDeck.Click
        ' The list is cleared and rebuilt with new Class_RGB objects copied field by field, one
        ' per entry in colors, so it ends with exactly as many entries as colors.
        pM.Background_Colors.Clear()
        For Each item As Class_RGB In colors

            pM.Background_Colors.Add(New Class_RGB With {.S = item.S, .R = item.R, .G = item.G, .B = item.B})

        Next
    End Sub


#End Region

#Region "Combo Box"
    ''' <summary>
    ''' Owner-draw handler for the general combos: a selected item gets a deep sky blue background,
    ''' an unselected item uses the combo's own colours when enabled and light grey with grey text
    ''' when disabled. An index below 0 means there is no item to draw, so the handler returns
    ''' before any brush is created.
    ''' </summary>
    Private Sub Cmb_DrawItem_1(sender As System.Object, e As System.Windows.Forms.DrawItemEventArgs) Handles Cmb_ComPort.DrawItem, Cmb_ToolChangeMethod.DrawItem, Cmb_Screen.DrawItem, Cmb_Probing_Method.DrawItem, Cmb_MpgContinous_Toggle_Method.DrawItem
        'This will ensure the index is valid
        If e.Index < 0 Then Exit Sub

        'cast the object as combobox
        Dim cmb As ComboBox = sender

        'create a brush based off the background color
        Dim myBrush As Brush = New SolidBrush(cmb.BackColor)
        Dim greyBrush As Brush = New SolidBrush(Color.LightGray)
        Dim rec As Rectangle = e.Bounds


        'create a brush based off the foreground color
        Dim foreBrush As Brush = New SolidBrush(cmb.ForeColor)
        Dim greyForeBrush As Brush = New SolidBrush(Color.Gray)

        'This code will ensure that the text and backgroud are being set properly based 
        'on an "item's" selected state
        ' The selected item always uses the blue highlight, whether or not the combo is enabled.
        If (e.State And DrawItemState.Selected) <> 0 Then
            'The item has focus so use a blue background
            e.Graphics.FillRectangle(Brushes.DeepSkyBlue, rec)

            e.Graphics.DrawString(cmb.Items(e.Index).ToString(), e.Font, foreBrush, e.Bounds, StringFormat.GenericDefault)
        Else
            'The item does not have focus so use Default colors
            If cmb.Enabled = True Then
                e.Graphics.FillRectangle(myBrush, rec)
                e.Graphics.DrawString(cmb.Items(e.Index).ToString(), e.Font, foreBrush, e.Bounds, StringFormat.GenericDefault)
            Else
                e.Graphics.FillRectangle(greyBrush, rec)
                e.Graphics.DrawString(cmb.Items(e.Index).ToString(), e.Font, greyForeBrush, e.Bounds, StringFormat.GenericDefault)
            End If

        End If
        ' All four brushes are created on every call that gets past the index check, so each is
        ' disposed here.
        myBrush.Dispose()
        greyBrush.Dispose()
        foreBrush.Dispose()
        greyForeBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Owner-draw handler for the twenty button combos, S1 and S2 with B100 to B109; it matches
    ''' Cmb_DrawItem_1 except for unselected items in an enabled combo.
    ''' </summary>
    Private Sub Cmb_DrawItem(sender As System.Object, e As System.Windows.Forms.DrawItemEventArgs) Handles Cmb_S1_B109.DrawItem, Cmb_S1_B108.DrawItem, Cmb_S1_B107.DrawItem, Cmb_S1_B106.DrawItem, Cmb_S1_B105.DrawItem, Cmb_S1_B104.DrawItem, Cmb_S1_B103.DrawItem, Cmb_S1_B102.DrawItem, Cmb_S1_B101.DrawItem, Cmb_S1_B100.DrawItem, Cmb_S2_B109.DrawItem, Cmb_S2_B108.DrawItem, Cmb_S2_B107.DrawItem, Cmb_S2_B106.DrawItem, Cmb_S2_B105.DrawItem, Cmb_S2_B104.DrawItem, Cmb_S2_B103.DrawItem, Cmb_S2_B102.DrawItem, Cmb_S2_B101.DrawItem, Cmb_S2_B100.DrawItem
        'This will ensure the index is valid
        If e.Index < 0 Then Exit Sub

        'cast the object as combobox
        Dim cmb As ComboBox = sender

        'create a brush based off the background color
        Dim myBrush As Brush = New SolidBrush(cmb.BackColor)
        Dim greyBrush As Brush = New SolidBrush(Color.LightGray)
        Dim rec As Rectangle = e.Bounds


        'create a brush based off the foreground color
        Dim foreBrush As Brush = New SolidBrush(cmb.ForeColor)
        Dim greyForeBrush As Brush = New SolidBrush(Color.Gray)
        Dim yellowBrush As Brush = New SolidBrush(Color.Gold)

        If (e.State And DrawItemState.Selected) <> 0 Then
            'The item has focus so use a blue background
            e.Graphics.FillRectangle(Brushes.DeepSkyBlue, rec)

            e.Graphics.DrawString(cmb.Items(e.Index).ToString(), e.Font, foreBrush, e.Bounds, StringFormat.GenericDefault)
        Else
            'The item does not have focus so use Default colors
            If cmb.Enabled = True Then
                e.Graphics.FillRectangle(myBrush, rec)
                Dim action As Class_UCDeck_Action
                ' The item's text is looked up as an action; an item that resolves to no action
                ' gets only its background, with no text drawn.
                action = Find_UCDeck_Action(0, cmb.Items(e.Index).ToString())
                If action IsNot Nothing Then
                    ' Gold marks an action that no button in buttons_Config_Copy holds yet; an
                    ' action already assigned to some button is drawn in the combo's normal fore
                    ' colour.
                    If buttons_Config_Copy.FindIndex(Function(v) v.ANum = action.Action_Number) = -1 Then 'NOT SELECTED
                        e.Graphics.DrawString(cmb.Items(e.Index).ToString(), e.Font, yellowBrush, e.Bounds, StringFormat.GenericDefault)
                    Else
                        e.Graphics.DrawString(cmb.Items(e.Index).ToString(), e.Font, foreBrush, e.Bounds, StringFormat.GenericDefault)
                    End If


                End If
            Else
                e.Graphics.FillRectangle(greyBrush, rec)
                e.Graphics.DrawString(cmb.Items(e.Index).ToString(), e.Font, greyForeBrush, e.Bounds, StringFormat.GenericDefault)
            End If

        End If
        myBrush.Dispose()
        greyBrush.Dispose()
        foreBrush.Dispose()
        greyForeBrush.Dispose()
        ' The gold brush is disposed along with the other four.
        yellowBrush.Dispose()
    End Sub


    Private Sub Cmb_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles Cmb_S1_B109.SelectedValueChanged, Cmb_S1_B108.SelectedValueChanged, Cmb_S1_B107.SelectedValueChanged, Cmb_S1_B106.SelectedValueChanged, Cmb_S1_B105.SelectedValueChanged, Cmb_S1_B104.SelectedValueChanged, Cmb_S1_B103.SelectedValueChanged, Cmb_S1_B102.SelectedValueChanged, Cmb_S1_B101.SelectedValueChanged, Cmb_S1_B100.SelectedValueChanged, Cmb_S2_B109.SelectedValueChanged, Cmb_S2_B108.SelectedValueChanged, Cmb_S2_B107.SelectedValueChanged, Cmb_S2_B106.SelectedValueChanged, Cmb_S2_B105.SelectedValueChanged, Cmb_S2_B104.SelectedValueChanged, Cmb_S2_B103.SelectedValueChanged, Cmb_S2_B102.SelectedValueChanged, Cmb_S2_B101.SelectedValueChanged, Cmb_S2_B100.SelectedValueChanged
        ' Skip changes raised while the settings are loading
        If Not loading Then
            Dim myCmd As ComboBox = sender
            ' The Tag holds the screen and button numbers separated by a space, so "1 105" matches
            ' SNum 1 and BNum 105; btn stays -1 if no entry matches.
            Dim bArg() As String = Split(myCmd.Tag, " ")
            Dim btn As Integer = buttons_Config_Copy.FindIndex(Function(v) v.SNum = bArg(0) AndAlso v.BNum = bArg(1))
            'If the default blank option is selected then remove that action
            If myCmd.SelectedIndex = 0 Then
                ' Index 0 is the blank choice, which marks this button unassigned with ANum 0.
                buttons_Config_Copy(btn).ANum = 0
            Else
                'Now check if another button is assigned the selected action.  If so, remove that action.
                Dim action As Class_UCDeck_Action = Find_UCDeck_Action(0, myCmd.SelectedItem) 'Get the selected action
                ' An action is moved rather than duplicated: any button already holding it is
                ' cleared before this one takes it. Choosing the action held by B101 therefore
                ' leaves B101 at 0, and saving is refused until B101 is given another action.
                Dim i As Int32 = buttons_Config_Copy.FindIndex(Function(v) v.ANum = action.Action_Number) 'find a button with the selected action
                If i > -1 Then 'If the button exists then remove the action
                    buttons_Config_Copy(i).ANum = 0
                End If
                buttons_Config_Copy(btn).ANum = action.Action_Number
            End If


            ' Runs after either branch, once buttons_Config_Copy reflects the change.
            Load_Controller_Settings_3()

        End If
    End Sub

    Private Sub Btn_Reset_Buttons_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Reset_Buttons.Click
        ' Replaces the working list with the default mapping: ten buttons per screen, numbered 100
        ' to 109, with actions 1 to 5 and then 7 to 21 in order. Action 6 is therefore left out,
        ' and no entry has ANum 0, so the save check passes.
        buttons_Config_Copy = New List(Of Class_UCDeck_Button) From {New Class_UCDeck_Button With {.SNum = 1, .BNum = 100, .ANum = 1},
            New Class_UCDeck_Button With {.SNum = 1, .BNum = 101, .ANum = 2},
            New Class_UCDeck_Button With {.SNum = 1, .BNum = 102, .ANum = 3},
            New Class_UCDeck_Button With {.SNum = 1, .BNum = 103, .ANum = 4},
            New Class_UCDeck_Button With {.SNum = 1, .BNum = 104, .ANum = 5},
            New Class_UCDeck_Button With {.SNum = 1, .BNum = 105, .ANum = 7},
            New Class_UCDeck_Button With {.SNum = 1, .BNum = 106, .ANum = 8},
            New Class_UCDeck_Button With {.SNum = 1, .BNum = 107, .ANum = 9},
            New Class_UCDeck_Button With {.SNum = 1, .BNum = 108, .ANum = 10},
            New Class_UCDeck_Button With {.SNum = 1, .BNum = 109, .ANum = 11},
            New Class_UCDeck_Button With {.SNum = 2, .BNum = 100, .ANum = 12},
            New Class_UCDeck_Button With {.SNum = 2, .BNum = 101, .ANum = 13},
            New Class_UCDeck_Button With {.SNum = 2, .BNum = 102, .ANum = 14},
            New Class_UCDeck_Button With {.SNum = 2, .BNum = 103, .ANum = 15},
            New Class_UCDeck_Button With {.SNum = 2, .BNum = 104, .ANum = 16},
            New Class_UCDeck_Button With {.SNum = 2, .BNum = 105, .ANum = 17},
            New Class_UCDeck_Button With {.SNum = 2, .BNum = 106, .ANum = 18},
            New Class_UCDeck_Button With {.SNum = 2, .BNum = 107, .ANum = 19},
            New Class_UCDeck_Button With {.SNum = 2, .BNum = 108, .ANum = 20},
            New Class_UCDeck_Button With {.SNum = 2, .BNum = 109, .ANum = 21}}
        ' The reset only changes buttons_Config_Copy; it is neither applied nor saved until one of
        ' the save buttons is used.
        Load_Controller_Settings_3()
    End Sub


#End Region


End Class
