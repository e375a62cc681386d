' Loads a settings dialog's controls from the values on pM and from the button, lock and action
' lists, and Apply_Changes writes the control values back to pM. Button assignments are edited on
' buttons_Config_Copy, which Load builds from pM.Buttons_Config. That list is written back only
' when Apply_Changes replaces the contents of pM.Buttons_Config. Each of the twenty screen-button
' combo boxes is filled by Set_Combo_Button, which uses the Find_ helpers to look up the button
' entry, its lock entry and its action. Mouse moves over the header panel, its label and its close
' button drag the window by the distance from the last recorded mouse position.
Partial Friend Class Form_Config
    Inherits System.Windows.Forms.Form

    Dim red As Integer = 0
    Dim green As Integer = 0
    Dim blue As Integer = 0
    ''' <summary>
    ''' Filled during Load with new Class_RGB objects built from the S, R, G and B of each entry in
    ''' pM.Background_Colors.
    ''' </summary>
    Dim colors As New List(Of Class_RGB)
    ''' <summary>
    ''' The working list of button assignments read by Find_UCDeck_Button; pM.Buttons_Config is left
    ''' untouched until Apply_Changes.
    ''' </summary>
    Dim buttons_Config_Copy As New List(Of Class_UCDeck_Button)
    ''' <summary>
    ''' Held True only while Load_Controller_Settings_3 fills the button combo boxes.
    ''' </summary>
    Dim loading As Boolean = False
    ''' <summary>
    ''' The screen position from the previous header mouse move; a drag shifts the form by the
    ''' change from this point.
    ''' </summary>
    Dim myMousePosition As Point = New Point()

    Public Sub New(CallerPluginMain As UCCNCplugin)
        UC = CallerPluginMain.UC
        PluginMain = CallerPluginMain
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub Form_Config_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
    End Sub
    Private Sub Form_Config_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Each copy carries only SNum, BNum and ANum, so any other members of the source entries
        ' are not kept in the working list.
        pM.Buttons_Config.ForEach(Sub(v As Class_UCDeck_Button)
                                      buttons_Config_Copy.Add(New Class_UCDeck_Button With {.SNum = v.SNum, .BNum = v.BNum, .ANum = v.ANum})
                                  End Sub)
        Lbl_Header_Label.Text = "UCDeck " & glob.App_Details.Version
        Refresh_Ports()
        Chk_Retract_Enabled.Checked = pM.RetractEnabled
        Txt_Retract_Distance.Text = pM.RetractDistance
        Txt_Retract_Feed_Rate.Text = pM.RetractFeedRate
        Txt_Retract_Jog_Feed_Rate.Text = pM.RetractJogFeedRate
        Txt_Machine_Name.Text = pM.MachineName
        Cmb_ToolChangeMethod.SelectedItem = pM.ToolChangeMethod
        Txt_ToolChangeMacro.Text = pM.ToolChangeMacro
        Chk_AdvancedHoming.Checked = pM.AdvancedHoming
        Chk_HomeAllConfirmationRequired.Checked = pM.HomeAllConfirmationRequired
        Cmb_Probing_Method.SelectedIndex = pM.ProbingMethod
        Cmb_MpgContinous_Toggle_Method.SelectedIndex = pM.JogModeToggleMethod
        Chk_Auto_Switch_Off_Enabled.Checked = pM.AutoSwitchOffEnabled
        Txt_AutoSwitchOffTime.Text = pM.AutoSwitchOffTime
        Txt_MaxJogFeed.Text = pM.MaxJogFeed.ToString
        ' These two run after the retract and auto switch-off fields are filled, so they work on
        ' the loaded values.
        Check_Retract_Enabled_Status()
        Check_Auto_Switch_Off_Status()
        ' There are three outcomes: an empty stored value or one that does not decode to "True"
        ' hides the option and shows the admin password panel; only a decoded "True" shows it
        ' checked and hides the panel.
        If pM.AxisHealthCheck = "" Then
            Chk_AxisHealthCheck.Checked = False
            Chk_AxisHealthCheck.Visible = False
            Lbl_AxisHealthCheck.Visible = False
            Pnl_AdminPassword.Visible = True
        ElseIf DecodeString(pM.AxisHealthCheck, glob.App_Details.Guid) = "True" Then
            Chk_AxisHealthCheck.Visible = True
            Lbl_AxisHealthCheck.Visible = True
            Chk_AxisHealthCheck.Checked = True
            Pnl_AdminPassword.Visible = False
        Else
            Chk_AxisHealthCheck.Checked = False
            Chk_AxisHealthCheck.Visible = False
            Lbl_AxisHealthCheck.Visible = False
            Pnl_AdminPassword.Visible = True
        End If

        Chk_Mandatory_Homing_X.Checked = pM.Homing.X_Axis
        Chk_Mandatory_Homing_Y.Checked = pM.Homing.Y_Axis
        Chk_Mandatory_Homing_Z.Checked = pM.Homing.Z_Axis
        Chk_Mandatory_Homing_A.Checked = pM.Homing.A_Axis
        Chk_Mandatory_Homing_B.Checked = pM.Homing.B_Axis
        Chk_Mandatory_Homing_C.Checked = pM.Homing.C_Axis
        ' Each of the six results from selections 4 to 9 enables one axis checkbox. For example, a
        ' result of "Z" enables Chk_Mandatory_Homing_Z and sets it again from pM.Homing.Z_Axis.
        SetMandatoryHoming(UC.Getcomboboxselection(True, 4))
        SetMandatoryHoming(UC.Getcomboboxselection(True, 5))
        SetMandatoryHoming(UC.Getcomboboxselection(True, 6))
        SetMandatoryHoming(UC.Getcomboboxselection(True, 7))
        SetMandatoryHoming(UC.Getcomboboxselection(True, 8))
        SetMandatoryHoming(UC.Getcomboboxselection(True, 9))

        ' Only screens with Config_Enabled are listed, and they keep the order of Screens.
        For Each s As Class_Screen In Screens
            If s.Config_Enabled Then
                Cmb_Screen.Items.Add(s.Screen_Label)
            End If
        Next

        setRGB()
        For Each c As Class_RGB In pM.Background_Colors
            colors.Add(New Class_RGB With {.S = c.S, .R = c.R, .G = c.G, .B = c.B})
        Next

        ' Runs last, after buttons_Config_Copy is built at the top of Load, because
        ' Set_Combo_Button looks buttons up in that copy.
        Load_Controller_Settings_3()
    End Sub

    ''' <summary>
    ''' A result of "None", or any string other than the six axis letters, changes nothing.
    ''' </summary>
    Private Sub SetMandatoryHoming(ByVal _hs As String)
        If _hs = "None" Then
            Exit Sub
        ElseIf _hs = "X" Then
            Chk_Mandatory_Homing_X.Enabled = True
            Chk_Mandatory_Homing_X.Checked = pM.Homing.X_Axis
        ElseIf _hs = "Y" Then
            Chk_Mandatory_Homing_Y.Enabled = True
            Chk_Mandatory_Homing_Y.Checked = pM.Homing.Y_Axis
        ElseIf _hs = "Z" Then
            Chk_Mandatory_Homing_Z.Enabled = True
            Chk_Mandatory_Homing_Z.Checked = pM.Homing.Z_Axis
        ElseIf _hs = "A" Then
            Chk_Mandatory_Homing_A.Enabled = True
            Chk_Mandatory_Homing_A.Checked = pM.Homing.A_Axis
        ElseIf _hs = "B" Then
            Chk_Mandatory_Homing_B.Enabled = True
            Chk_Mandatory_Homing_B.Checked = pM.Homing.B_Axis
        ElseIf _hs = "C" Then
            Chk_Mandatory_Homing_C.Enabled = True
            Chk_Mandatory_Homing_C.Checked = pM.Homing.C_Axis
        End If
    End Sub

    Private Sub Refresh_Ports()
        Cmb_ComPort.Items.Clear()
        Dim ports As String() = System.IO.Ports.SerialPort.GetPortNames()
        For Each port As String In ports
            Cmb_ComPort.Items.Add(port)
        Next
        ' This matches only if the stored port is among the names just enumerated.
        Cmb_ComPort.SelectedItem = pM.ComPort
    End Sub

    Private Sub Load_Controller_Settings_3()

        ' The calls cover screens 1 and 2 with buttons 100 to 109, for twenty combos in all.
        loading = True
        Set_Combo_Button(Cmb_S1_B100, 1, 100)
        Set_Combo_Button(Cmb_S1_B101, 1, 101)
        Set_Combo_Button(Cmb_S1_B102, 1, 102)
        Set_Combo_Button(Cmb_S1_B103, 1, 103)
        Set_Combo_Button(Cmb_S1_B104, 1, 104)
        Set_Combo_Button(Cmb_S1_B105, 1, 105)
        Set_Combo_Button(Cmb_S1_B106, 1, 106)
        Set_Combo_Button(Cmb_S1_B107, 1, 107)
        Set_Combo_Button(Cmb_S1_B108, 1, 108)
        Set_Combo_Button(Cmb_S1_B109, 1, 109)

        Set_Combo_Button(Cmb_S2_B100, 2, 100)
        Set_Combo_Button(Cmb_S2_B101, 2, 101)
        Set_Combo_Button(Cmb_S2_B102, 2, 102)
        Set_Combo_Button(Cmb_S2_B103, 2, 103)
        Set_Combo_Button(Cmb_S2_B104, 2, 104)
        Set_Combo_Button(Cmb_S2_B105, 2, 105)
        Set_Combo_Button(Cmb_S2_B106, 2, 106)
        Set_Combo_Button(Cmb_S2_B107, 2, 107)
        Set_Combo_Button(Cmb_S2_B108, 2, 108)
        Set_Combo_Button(Cmb_S2_B109, 2, 109)

        loading = False
    End Sub

    ''' <summary>
    ''' Fills one combo box for screen sNum and button bNum from the working copy, the lock list and
    ''' the actions list.
    ''' </summary>
    Private Sub Set_Combo_Button(ByVal bCtrl As ComboBox, ByVal sNum As Integer, ByVal bNum As Integer)
        Try
            Dim bconf As Class_UCDeck_Button = Find_UCDeck_Button(sNum, bNum)
            Dim lconf As Class_UCDeck_Lock_Button = Find_UCDeck_Lock_Button(sNum, bNum)
            Dim anum As Class_UCDeck_Action = Find_UCDeck_Action(bconf.ANum)

            ' The Tag holds the screen and button numbers separated by a space, for example "2
            ' 105" for Cmb_S2_B105.
            bCtrl.Tag = sNum & " " & bNum
            bCtrl.Items.Clear()
            ' A locked button with ANum 0 skips this block and keeps the combo empty after the
            ' Clear. An unlocked button, or a locked one with an action, gets filled.
            If bconf.ANum > 0 OrElse (bconf.ANum = 0 AndAlso lconf.Locked = False) Then
                bCtrl.Enabled = Not (lconf.Locked)

                If bCtrl.Enabled = True Then
                    ' The blank first entry stands for no action, so a button with ANum 0 is left
                    ' with nothing selected.
                    bCtrl.Items.Add("")
                    Actions_List.ForEach(Sub(v As Class_UCDeck_Action)
                                             bCtrl.Items.Add(v.Action_Label)
                                         End Sub)
                    If bconf.ANum <> 0 Then
                        bCtrl.SelectedItem = anum.Action_Label
                    End If
                Else
                    ' A locked button shows only its own action label, disabled, so it cannot be
                    ' changed.
                    bCtrl.Items.Add(anum.Action_Label)
                    bCtrl.SelectedIndex = 0
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Function Find_UCDeck_Lock_Button(ByVal screenNum As Integer, ByVal buttonNum As Integer) As Class_UCDeck_Lock_Button
        ' Returns Nothing when no lock entry matches both numbers.
        Return Buttons_Lock_List.Find(Function(v As Class_UCDeck_Lock_Button) v.SNum = screenNum AndAlso v.BNum = buttonNum)
    End Function

    Private Function Find_UCDeck_Button(ByVal screenNum As Integer, ByVal buttonNum As Integer) As Class_UCDeck_Button
        Return buttons_Config_Copy.Find(Function(v As Class_UCDeck_Button) v.SNum = screenNum AndAlso v.BNum = buttonNum)
    End Function
    Private Function Find_UCDeck_Action(Optional ByVal aNum As Integer = 0, Optional ByVal aLbl As String = "") As Class_UCDeck_Action
        ' Returns the first action whose number matches aNum or whose label matches aLbl.
        Return Actions_List.Find(Function(v As Class_UCDeck_Action) v.Action_Number = aNum OrElse v.Action_Label = aLbl)
    End Function

    Private Sub Pnl_Header_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
        Pnl_Header.MouseMove, Btn_Header_Close.MouseMove, Lbl_Header_Label.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' For example, a previous position of (100,100) and a current one of (110,95) move the
            ' form by (10,-5).
            Me.Location += Control.MousePosition - myMousePosition
            draggingForm = True
        End If
        ' This is updated on every move, even without a button held, so a drag starts from the
        ' position of the latest move.
        myMousePosition = Control.MousePosition
    End Sub

    Private Sub Pnl_Header_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
        Pnl_Header.MouseUp, Btn_Header_Close.MouseUp, Lbl_Header_Label.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If draggingForm = True Then
                draggingForm = False
            End If
        End If
    End Sub

    Private Sub Btn_Header_Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Header_Close.Click
        Me.Close()
    End Sub

    Private Sub Btn_Header_Close_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Header_Close.MouseEnter
        Btn_Header_Close.BackColor = Color.Red
    End Sub

    Private Sub Btn_Header_Close_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Header_Close.MouseLeave
        Btn_Header_Close.BackColor = Color.Transparent
    End Sub

    Private Sub Cmd_Test_Click(sender As Object, e As EventArgs) Handles Cmd_Test.Click
        Try
            If Not PluginMain.ser Is Nothing AndAlso PluginMain.ser.IsOpen Then
                ' A fixed six-byte sequence is written only when the port exists and is open. The
                ' thread then sleeps for 2000 ms before the port is closed.
                Dim buffer As Byte() = {&H63, &H62, &HFF, &HFF, &H62, &H63}
                PluginMain.ser.Write(buffer, 0, buffer.Length)
                Threading.Thread.Sleep(2000)
                PluginMain.ser.Close()
            End If
            ' The selected port is stored whether or not anything was written, and any exception
            ' here is swallowed.
            pM.ComPort = Cmb_ComPort.SelectedItem
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Copies every edited control back to pM; the combo boxes keep the same SelectedIndex and
    ''' SelectedItem forms that Load used to fill them.
    ''' </summary>
    Private Sub Apply_Changes()
        'Retract
        pM.RetractDistance = Txt_Retract_Distance.Text
        pM.RetractFeedRate = Txt_Retract_Feed_Rate.Text
        pM.RetractJogFeedRate = Txt_Retract_Jog_Feed_Rate.Text

        pM.MachineName = Txt_Machine_Name.Text
        pM.ComPort = Cmb_ComPort.SelectedItem
        pM.ToolChangeMethod = Cmb_ToolChangeMethod.SelectedItem
        pM.ToolChangeMacro = Txt_ToolChangeMacro.Text

        'Advanced Homing
        pM.AdvancedHoming = Chk_AdvancedHoming.Checked
        pM.HomeAllConfirmationRequired = Chk_HomeAllConfirmationRequired.Checked
        pM.RetractEnabled = Chk_Retract_Enabled.Checked

        pM.AutoSwitchOffEnabled = Chk_Auto_Switch_Off_Enabled.Checked
        pM.AutoSwitchOffTime = Txt_AutoSwitchOffTime.Text

        pM.ProbingMethod = Cmb_Probing_Method.SelectedIndex
        pM.JogModeToggleMethod = Cmb_MpgContinous_Toggle_Method.SelectedIndex

        pM.MaxJogFeed = Txt_MaxJogFeed.Text

        If Chk_AxisHealthCheck.Checked Then
            ' Encoded with the same Guid that Form_Config_Load decodes with. Unchecking stores an
            ' empty string, which hides the option the next time the form loads.
            pM.AxisHealthCheck = EncodeString("True", glob.App_Details.Guid)
            ' PluginMain.AxisHealthCheckEnabled is set alongside the stored value, so the running
            ' plugin follows the checkbox.
            PluginMain.AxisHealthCheckEnabled = True
        Else
            pM.AxisHealthCheck = ""
            PluginMain.AxisHealthCheckEnabled = False
        End If

        ' The checkbox state is stored even for axes that SetMandatoryHoming never enabled.
        pM.Homing.X_Axis = Chk_Mandatory_Homing_X.Checked
        pM.Homing.Y_Axis = Chk_Mandatory_Homing_Y.Checked
        pM.Homing.Z_Axis = Chk_Mandatory_Homing_Z.Checked
        pM.Homing.A_Axis = Chk_Mandatory_Homing_A.Checked
        pM.Homing.B_Axis = Chk_Mandatory_Homing_B.Checked
        pM.Homing.C_Axis = Chk_Mandatory_Homing_C.Checked

        ' Clearing before AddRange leaves pM.Buttons_Config holding exactly the working entries,
        ' with no duplicates of the old ones.
        pM.Buttons_Config.Clear()
        pM.Buttons_Config.AddRange(buttons_Config_Copy)

    End Sub


End Class
