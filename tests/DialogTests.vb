''' <summary>
''' The configuration dialog, reached as the host reaches it: Init_event, then the dialog that
''' Configure_event opens.
''' </summary>
Public Class DialogTests
    Inherits PluginTest

    <Fact>
    Public Sub Start_opens_the_dialog_showing_the_settings_file()
        pM.MachineName = "Mill 2"
        pM.RetractDistance = 12.5
        ' The Reset test shows FEED HOLD as B100's default and M3 SPINDLE as B101's, so swapping
        ' these action numbers should make the dialog show them the other way round.
        pM.Buttons_Config(0).ANum = 2
        pM.Buttons_Config(1).ANum = 1
        Save_Application_Settings()
        ' With pM replaced by empty settings, every value the dialog shows can only have come from
        ' the saved file.
        pM = New Class_App_Config
        Dim plugin As UCCNCplugin = StartPlugin()

        Dim seen As New List(Of String)
        ' Configure_event shows the dialog modally and does not return until it closes, so the
        ' check runs from Application.Idle inside that modal loop. The seen.Count guard records
        ' only once, though Idle fires repeatedly, and Close ends the loop.
        Dim inspect As EventHandler =
            Sub(sender, e)
                Dim dialog As Form_Config = Application.OpenForms.OfType(Of Form_Config)().FirstOrDefault(Function(f) f.Modal)
                If dialog Is Nothing OrElse seen.Count > 0 Then Exit Sub
                seen.Add(dialog.Lbl_Header_Label.Text)
                seen.Add(dialog.Txt_Machine_Name.Text)
                seen.Add(dialog.Txt_Retract_Distance.Text)
                seen.Add(String.Join(",", dialog.Cmb_ComPort.Items.Cast(Of String)()))
                ' The host interface from StartPlugin answers X, Y, Z and then None three times,
                ' so only the first three homing boxes should be enabled.
                seen.Add(String.Join(",", {dialog.Chk_Mandatory_Homing_X, dialog.Chk_Mandatory_Homing_Y, dialog.Chk_Mandatory_Homing_Z,
                                           dialog.Chk_Mandatory_Homing_A, dialog.Chk_Mandatory_Homing_B, dialog.Chk_Mandatory_Homing_C}.Select(Function(c) c.Enabled)))
                seen.Add(String.Join(",", dialog.Cmb_Screen.Items.Cast(Of String)()))
                seen.Add(dialog.Cmb_S1_B100.SelectedItem & "|" & dialog.Cmb_S1_B101.SelectedItem & "|" & dialog.Cmb_S2_B109.SelectedItem)
                dialog.Close()
            End Sub
        AddHandler Application.Idle, inspect
        plugin.Configure_event()
        RemoveHandler Application.Idle, inspect

        ' The port list is compared with what this machine reports now, and the screen list with
        ' the Screens entries whose Config_Enabled is set, so the test does not depend on the
        ' hardware. 12.5.ToString() uses the current culture, as the text box does.
        Assert.Equal({"UCDeck 1.2.6", "Mill 2", 12.5.ToString(),
                      String.Join(",", IO.Ports.SerialPort.GetPortNames()),
                      "True,True,True,False,False,False",
                      String.Join(",", Screens.Where(Function(s) s.Config_Enabled).Select(Function(s) s.Screen_Label)),
                      "M3 SPINDLE|FEED HOLD|DIAG."}, seen)
    End Sub

    <Fact>
    Public Sub Refresh_lists_the_ports_again_and_Test_stores_the_chosen_port()
        Dim dialog As Form_Config = OpenDialog(StartPlugin())
        ' A port that the machine may not have is added first, so the check shows that Refresh
        ' replaces the list rather than adding to it.
        dialog.Cmb_ComPort.Items.Add("COM7")
        ClickOn(dialog.Cmd_RefreshPorts)
        Assert.Equal(IO.Ports.SerialPort.GetPortNames(), dialog.Cmb_ComPort.Items.Cast(Of String)().ToArray())

        ' COM7 is added again because Refresh has just removed it, unless this machine has such a
        ' port.
        dialog.Cmb_ComPort.Items.Add("COM7")
        dialog.Cmb_ComPort.SelectedItem = "COM7"
        ClickOn(dialog.Cmd_Test)
        Assert.Equal("COM7", pM.ComPort)
    End Sub

    <Fact>
    Public Sub Unticking_retract_or_auto_switch_off_disables_their_fields()
        Dim dialog As Form_Config = OpenDialog(StartPlugin())
        Dim retractFields = {dialog.Txt_Retract_Distance, dialog.Txt_Retract_Feed_Rate, dialog.Txt_Retract_Jog_Feed_Rate}
        ' Both boxes are unticked before any check, and then both are ticked again, so each field
        ' must follow its own box in both directions.
        dialog.Chk_Retract_Enabled.Checked = False
        dialog.Chk_Auto_Switch_Off_Enabled.Checked = False
        Assert.All(retractFields, Sub(t) Assert.False(t.Enabled))
        Assert.False(dialog.Txt_AutoSwitchOffTime.Enabled)

        dialog.Chk_Retract_Enabled.Checked = True
        dialog.Chk_Auto_Switch_Off_Enabled.Checked = True
        Assert.All(retractFields, Sub(t) Assert.True(t.Enabled))
        Assert.True(dialog.Txt_AutoSwitchOffTime.Enabled)
    End Sub

    <Fact>
    Public Sub Axis_health_check_is_unlocked_by_the_admin_password_and_saved_encoded()
        Dim plugin As UCCNCplugin = StartPlugin()
        Dim dialog As Form_Config = OpenDialog(plugin)
        ' A control on a tab page that is not selected reports Visible as False, so the tab must
        ' be selected before the Visible checks mean anything.
        dialog.Control_Tabs1.SelectedTab = dialog.TabControllerSettings1
        Dim enter As New KeyEventArgs(Keys.Enter)
        dialog.Txt_AdminPassword.Text = "wrong"
        ' The password is checked when Enter arrives through OnKeyDown. A wrong password leaves
        ' the health-check box hidden and the password panel shown.
        Raise(dialog.Txt_AdminPassword, "OnKeyDown", enter)
        Assert.False(dialog.Chk_AxisHealthCheck.Visible)
        Assert.True(dialog.Pnl_AdminPassword.Visible)

        dialog.Txt_AdminPassword.Text = "ADMIN_PASSWORD_PLACEHOLDER"
        Raise(dialog.Txt_AdminPassword, "OnKeyDown", enter)
        Assert.True(dialog.Chk_AxisHealthCheck.Visible)
        ' Unlocking also shows the box ticked, so saving right away turns the check on.
        Assert.True(dialog.Chk_AxisHealthCheck.Checked)
        ClickOn(dialog.Btn_Save_And_Close)
        Assert.False(dialog.Visible)
        ' The stored value is encoded with the application Guid as its key, so it reads back as
        ' "True" only with that key.
        Assert.Equal("True", DecodeString(pM.AxisHealthCheck, glob.App_Details.Guid))
        Assert.True(plugin.AxisHealthCheckEnabled)

        dialog = OpenDialog(plugin)
        dialog.Control_Tabs1.SelectedTab = dialog.TabControllerSettings1
        ' After saving it as on, reopening shows the box without the password being entered again.
        Assert.True(dialog.Chk_AxisHealthCheck.Visible AndAlso dialog.Chk_AxisHealthCheck.Checked)
        dialog.Chk_AxisHealthCheck.Checked = False
        ClickOn(dialog.Btn_Save_And_Close)
        Assert.False(plugin.AxisHealthCheckEnabled)

        dialog = OpenDialog(plugin)
        dialog.Control_Tabs1.SelectedTab = dialog.TabControllerSettings1
        ' After saving it as off, the box is hidden again, so its visibility follows the stored
        ' setting.
        Assert.False(dialog.Chk_AxisHealthCheck.Visible)
    End Sub

    <Fact>
    Public Sub Screen_colours_follow_the_sliders_and_are_sent_to_the_settings()
        ' Colour entry 1 is preset before the dialog opens. Choosing Main Screen 1 must then load
        ' 10, 20 and 30 into the sliders.
        pM.Background_Colors(1).R = 10
        pM.Background_Colors(1).G = 20
        pM.Background_Colors(1).B = 30
        Dim dialog As Form_Config = OpenDialog(StartPlugin())
        ' The sliders are looked up by name through nested containers.
        Dim sliders = {"Trk_Red", "Trk_Green", "Trk_Blue"}.Select(Function(n) Find(Of TrackBar)(dialog, n)).ToArray()
        dialog.Cmb_Screen.SelectedItem = "Main Screen 1"
        Assert.Equal({10, 20, 30}, sliders.Select(Function(t) t.Value))

        Dim values = {255, 128, 64}
        For i As Integer = 0 To 2
            sliders(i).Value = values(i)
            ' Setting Value alone does not raise Scroll, so OnScroll is raised after it, as a drag
            ' would do.
            Raise(sliders(i), "OnScroll", EventArgs.Empty)
        Next
        Assert.Equal({"255", "128", "64"}, {"Lbl_Red", "Lbl_Green", "Lbl_Blue"}.Select(Function(n) Find(Of Label)(dialog, n).Text))
        Assert.Equal("0xFC08", Find(Of TextBox)(dialog, "Txt_Hex_Value").Text)
        Assert.Equal(Color.FromArgb(255, 128, 64), Find(Of PictureBox)(dialog, "Pic_Selected_Color").BackColor)
        ' Moving the sliders changes only the labels, hex text and preview. The settings keep 10
        ' until Send is clicked.
        Assert.Equal(10, pM.Background_Colors(1).R)

        ClickOn(dialog.Cmd_Send_To_UCDeck)
        ' The sent colour is looked up by its screen number S, not by its position in the list.
        Dim sent As Class_RGB = pM.Background_Colors.Find(Function(c) c.S = 1)
        Assert.Equal({255, 128, 64}, {sent.R, sent.G, sent.B})
    End Sub

    <Fact>
    Public Sub Choosing_an_action_moves_it_and_Reset_restores_the_default_mapping()
        Dim dialog As Form_Config = OpenDialog(StartPlugin())
        dialog.Cmb_S1_B100.SelectedItem = "RELOAD FILE"
        Assert.Equal("RELOAD FILE", dialog.Cmb_S1_B100.SelectedItem)
        ' Each action can belong to only one deck button. RELOAD FILE was S2_B100's default, as
        ' Reset shows below, so taking it for S1_B100 leaves S2_B100 with no selection.
        Assert.Equal(-1, dialog.Cmb_S2_B100.SelectedIndex)

        dialog.Cmb_S1_B101.SelectedIndex = 0
        ' Choosing index 0 clears the button, so the combo ends up with no selection. The other
        ' tests make a button unassigned in the same way.
        Assert.Equal(-1, dialog.Cmb_S1_B101.SelectedIndex)

        ClickOn(dialog.Btn_Reset_Buttons)
        ' Reset restores S2_B100's RELOAD FILE as well, which the first change had taken away.
        Assert.Equal({"FEED HOLD", "M3 SPINDLE", "RELOAD FILE"}, {dialog.Cmb_S1_B100.SelectedItem, dialog.Cmb_S1_B101.SelectedItem, dialog.Cmb_S2_B100.SelectedItem})
    End Sub

    <Fact>
    Public Sub Only_unassigned_actions_are_drawn_in_gold()
        Dim dialog As Form_Config = OpenDialog(StartPlugin())
        Dim combo As ComboBox = dialog.Cmb_S1_B100
        ' The lambda has the combo draw one item onto a blank bitmap through OnDrawItem, then
        ' checks every pixel for an exact Gold. The font and bounds only give the text room to be
        ' drawn.
        Dim drawnInGold =
            Function(label As String) As Boolean
                Using picture As New Bitmap(300, 20), g As Graphics = Graphics.FromImage(picture)
                    Raise(combo, "OnDrawItem", New DrawItemEventArgs(g, New Font("Arial", 12, FontStyle.Bold), New Rectangle(0, 0, 300, 20), combo.Items.IndexOf(label), DrawItemState.None))
                    For x As Integer = 0 To 299
                        For y As Integer = 0 To 19
                            If picture.GetPixel(x, y).ToArgb() = Color.Gold.ToArgb() Then Return True
                        Next
                    Next
                End Using
                Return False
            End Function
        Assert.False(drawnInGold("DIAG."))
        dialog.Cmb_S2_B109.SelectedIndex = 0
        ' DIAG. starts assigned to S2_B109, as the start test shows. Clearing that button leaves
        ' DIAG. unassigned, so it should now be drawn in gold.
        Assert.True(drawnInGold("DIAG."))
    End Sub

    <Fact>
    Public Sub Save_is_refused_while_a_deck_button_is_unassigned()
        Dim dialog As Form_Config = OpenDialog(StartPlugin())
        dialog.Txt_Machine_Name.Text = "Unsaved"
        ' Clearing B100 leaves one deck button unassigned.
        dialog.Cmb_S1_B100.SelectedIndex = 0
        ' Mono's message box keeps its text in the field msgbox_text.
        Dim messages As New List(Of String)
        ' The refusal appears in a modal message box that would block ClickOn, so an Idle handler
        ' records each box's text through reflection and closes it.
        Dim closeMessage As EventHandler =
            Sub(sender, e)
                For Each message As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) TypeOf f IsNot Form_Config).ToList()
                    messages.Add(message.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(message))
                    message.Close()
                Next
            End Sub
        AddHandler Application.Idle, closeMessage
        ClickOn(dialog.Btn_Save_And_Stay)
        ClickOn(dialog.Btn_Save_And_Close)
        RemoveHandler Application.Idle, closeMessage
        Assert.Equal({"All buttons must be assigned!", "All buttons must be assigned!"}, messages)
        ' The edited name never reached the settings, and no settings file was written.
        Assert.Equal("", pM.MachineName)
        Assert.False(File.Exists(glob.App_Files.App_Config))
        ' The refused Save and Close leaves the dialog open.
        Assert.True(dialog.Visible)
    End Sub

    <Fact>
    Public Sub Save_stores_every_field_and_Close_drops_unsaved_edits()
        Dim dialog As Form_Config = OpenDialog(StartPlugin())
        dialog.Chk_Retract_Enabled.Checked = False
        dialog.Txt_Retract_Distance.Text = "7.5"
        dialog.Txt_Retract_Feed_Rate.Text = "800"
        dialog.Txt_Retract_Jog_Feed_Rate.Text = "20"
        dialog.Txt_Machine_Name.Text = "Router"
        dialog.Cmb_ToolChangeMethod.SelectedItem = "ATC"
        dialog.Txt_ToolChangeMacro.Text = "M6 T2"
        dialog.Chk_AdvancedHoming.Checked = True
        dialog.Chk_HomeAllConfirmationRequired.Checked = False
        dialog.Chk_Auto_Switch_Off_Enabled.Checked = False
        dialog.Txt_AutoSwitchOffTime.Text = "30"
        dialog.Cmb_Probing_Method.SelectedIndex = 2
        dialog.Txt_MaxJogFeed.Text = "80"
        dialog.Chk_Mandatory_Homing_Y.Checked = True
        dialog.Cmb_S1_B100.SelectedItem = "RELOAD FILE"
        dialog.Cmb_S2_B100.SelectedItem = "FEED HOLD"
        ClickOn(dialog.Btn_Save_And_Stay)
        Assert.True(dialog.Visible)

        ' The last two values are the action numbers of buttons 0 and 10, which are S1_B100 and
        ' S2_B100: RELOAD FILE is 12 and FEED HOLD is 1, as in the start test. Both sides join
        ' doubles in the same culture.
        Dim expected As String = String.Join("|", False, 7.5, 800, 20, "Router", "ATC", "M6 T2", True, False, False, 30, 2, 80, True, 12, 1)
        Dim stored = Function() String.Join("|", pM.RetractEnabled, pM.RetractDistance, pM.RetractFeedRate, pM.RetractJogFeedRate, pM.MachineName,
                                            pM.ToolChangeMethod, pM.ToolChangeMacro, pM.AdvancedHoming, pM.HomeAllConfirmationRequired,
                                            pM.AutoSwitchOffEnabled, pM.AutoSwitchOffTime, pM.ProbingMethod, pM.MaxJogFeed, pM.Homing.Y_Axis,
                                            pM.Buttons_Config(0).ANum, pM.Buttons_Config(10).ANum)
        Assert.Equal(expected, stored())
        pM = New Class_App_Config
        ' Reloading into empty settings shows that Save and Stay also wrote the file.
        Load_Application_Settings()
        Assert.Equal(expected, stored())

        dialog.Cmb_Screen.SelectedItem = "Main Screen 1"
        Dim red As TrackBar = Find(Of TrackBar)(dialog, "Trk_Red")
        red.Value = 200
        Raise(red, "OnScroll", EventArgs.Empty)
        ClickOn(dialog.Cmd_Send_To_UCDeck)
        Assert.Equal(200, pM.Background_Colors(1).R)
        ClickOn(dialog.Btn_Close)
        Assert.False(dialog.Visible)
        ' Close drops the sent colour, which goes back to the 0 of the saved settings, while the
        ' saved fields keep their stored values.
        Assert.Equal(0, pM.Background_Colors(1).R)
        Assert.Equal(expected, stored())
    End Sub

    <Fact>
    Public Sub Header_X_closes_the_dialog_and_dragging_the_header_moves_it()
        Dim dialog As Form_Config = OpenDialog(StartPlugin())
        Dim start As Point = dialog.Location
        ' The first move, with no button held, sets the start. The second, with Left held, moves
        ' both the cursor and the event coordinates by 30,20, so the form must move by exactly
        ' that.
        Cursor.Position = New Point(300, 100)
        Raise(dialog.Pnl_Header, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 10, 10, 0))
        Cursor.Position = New Point(330, 120)
        Raise(dialog.Pnl_Header, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 40, 30, 0))
        Assert.Equal(start + New Size(30, 20), dialog.Location)

        ClickOn(dialog.Btn_Header_Close)
        Assert.False(dialog.Visible)
    End Sub
End Class
