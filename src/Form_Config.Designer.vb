Partial Class Form_Config
    Inherits System.Windows.Forms.Form

    Friend WithEvents Pnl_Header As System.Windows.Forms.Panel
    Friend WithEvents Pic_Header_Icon As System.Windows.Forms.PictureBox
    Friend WithEvents Btn_Header_Close As System.Windows.Forms.Label
    Friend WithEvents Lbl_Header_Label As System.Windows.Forms.Label
    Friend WithEvents Cmb_ComPort As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cmd_Test As Control_Button
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Txt_Retract_Distance As Control_TextBox
    Friend WithEvents Txt_Retract_Feed_Rate As Control_TextBox
    Friend WithEvents Txt_Retract_Jog_Feed_Rate As Control_TextBox
    Friend WithEvents Cmb_ToolChangeMethod As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Txt_ToolChangeMacro As Control_TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Btn_Close As Control_Button
    Friend WithEvents Btn_Save_And_Stay As Control_Button
    Friend WithEvents Btn_Save_And_Close As Control_Button
    Friend WithEvents Control_Tabs1 As DormeVan.Control_Tabs
    Friend WithEvents TabConnection As TabPage
    Friend WithEvents Cmd_RefreshPorts As Button
    Friend WithEvents TabControllerSettings1 As TabPage
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Chk_AxisHealthCheck As CheckBox
    Friend WithEvents Lbl_AxisHealthCheck As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Pnl_AdminPassword As Panel
    Friend WithEvents Label7 As Label
    Friend WithEvents Txt_AdminPassword As Control_TextBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents Txt_Machine_Name As Control_TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Chk_Retract_Enabled As CheckBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Chk_Mandatory_Homing_X As CheckBox
    Friend WithEvents Chk_Mandatory_Homing_C As CheckBox
    Friend WithEvents Chk_Mandatory_Homing_Y As CheckBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Chk_Mandatory_Homing_B As CheckBox
    Friend WithEvents Chk_Mandatory_Homing_Z As CheckBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Chk_Mandatory_Homing_A As CheckBox
    Friend WithEvents TabScreensColors As TabPage
    Friend WithEvents Cmb_Screen As ComboBox
    Private WithEvents tableLayoutPanel1 As TableLayoutPanel
    Private WithEvents Pic_Selected_Color As PictureBox
    Private WithEvents Lbl_Red As Label
    Private WithEvents Lbl_Green As Label
    Private WithEvents Lbl_Blue As Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Pnl_Header = New System.Windows.Forms.Panel()
        Me.Pic_Header_Icon = New System.Windows.Forms.PictureBox()
        Me.Lbl_Header_Label = New System.Windows.Forms.Label()
        Me.Btn_Header_Close = New System.Windows.Forms.Label()
        Me.Control_Tabs1 = New DormeVan.Control_Tabs()
        Me.TabConnection = New System.Windows.Forms.TabPage()
        Me.TabControllerSettings1 = New System.Windows.Forms.TabPage()
        Me.TabControllerSettings2 = New System.Windows.Forms.TabPage()
        Me.TabControllerSettings3 = New System.Windows.Forms.TabPage()
        Me.TabScreensColors = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cmb_ComPort = New System.Windows.Forms.ComboBox()
        Me.Cmd_RefreshPorts = New System.Windows.Forms.Button()
        Me.Cmd_Test = New DormeVan.Control_Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_Retract_Enabled = New System.Windows.Forms.CheckBox()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Txt_Retract_Distance = New DormeVan.Control_TextBox()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Txt_Retract_Feed_Rate = New DormeVan.Control_TextBox()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Txt_Retract_Jog_Feed_Rate = New DormeVan.Control_TextBox()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Txt_Machine_Name = New DormeVan.Control_TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cmb_ToolChangeMethod = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_ToolChangeMacro = New DormeVan.Control_TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Chk_Mandatory_Homing_X = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Chk_Mandatory_Homing_Y = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Chk_Mandatory_Homing_Z = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Chk_Mandatory_Homing_A = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Chk_Mandatory_Homing_B = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Chk_Mandatory_Homing_C = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Chk_AxisHealthCheck = New System.Windows.Forms.CheckBox()
        Me.Lbl_AxisHealthCheck = New System.Windows.Forms.Label()
        Me.Pnl_AdminPassword = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Txt_AdminPassword = New DormeVan.Control_TextBox()
        Me.Chk_AdvancedHoming = New DormeVan.Control_CheckBox()
        Me.Chk_HomeAllConfirmationRequired = New DormeVan.Control_CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Chk_Auto_Switch_Off_Enabled = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Txt_AutoSwitchOffTime = New DormeVan.Control_TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Txt_MaxJogFeed = New DormeVan.Control_TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Cmb_Probing_Method = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Cmb_MpgContinous_Toggle_Method = New System.Windows.Forms.ComboBox()
        Me.Pnl_Main_Screen1 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Control_UCDeck_Button1 = New DormeVan.Control_UCDeck_Button()
        Me.Cmb_S1_B100 = New System.Windows.Forms.ComboBox()
        Me.Control_UCDeck_Button2 = New DormeVan.Control_UCDeck_Button()
        Me.Cmb_S1_B101 = New System.Windows.Forms.ComboBox()
        Me.Control_UCDeck_Button3 = New DormeVan.Control_UCDeck_Button()
        Me.Cmb_S1_B102 = New System.Windows.Forms.ComboBox()
        Me.Control_UCDeck_Button4 = New DormeVan.Control_UCDeck_Button()
        Me.Cmb_S1_B103 = New System.Windows.Forms.ComboBox()
        Me.Control_UCDeck_Button5 = New DormeVan.Control_UCDeck_Button()
        Me.Cmb_S1_B104 = New System.Windows.Forms.ComboBox()
        Me.Control_UCDeck_Button6 = New DormeVan.Control_UCDeck_Button()
        Me.Cmb_S1_B105 = New System.Windows.Forms.ComboBox()
        Me.Control_UCDeck_Button7 = New DormeVan.Control_UCDeck_Button()
        Me.Cmb_S1_B106 = New System.Windows.Forms.ComboBox()
        Me.Control_UCDeck_Button8 = New DormeVan.Control_UCDeck_Button()
        Me.Cmb_S1_B107 = New System.Windows.Forms.ComboBox()
        Me.Control_UCDeck_Button9 = New DormeVan.Control_UCDeck_Button()
        Me.Cmb_S1_B108 = New System.Windows.Forms.ComboBox()
        Me.Control_UCDeck_Button10 = New DormeVan.Control_UCDeck_Button()
        Me.Cmb_S1_B109 = New System.Windows.Forms.ComboBox()
        Me.Control_UCDeck_Button11 = New DormeVan.Control_UCDeck_Button()
        Me.Control_UCDeck_Button12 = New DormeVan.Control_UCDeck_Button()
        Me.Pnl_Main_Screen2 = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Control_UCDeck_Button13 = New DormeVan.Control_UCDeck_Button()
        Me.Cmb_S2_B100 = New System.Windows.Forms.ComboBox()
        Me.Control_UCDeck_Button14 = New DormeVan.Control_UCDeck_Button()
        Me.Cmb_S2_B101 = New System.Windows.Forms.ComboBox()
        Me.Control_UCDeck_Button15 = New DormeVan.Control_UCDeck_Button()
        Me.Cmb_S2_B102 = New System.Windows.Forms.ComboBox()
        Me.Control_UCDeck_Button16 = New DormeVan.Control_UCDeck_Button()
        Me.Cmb_S2_B103 = New System.Windows.Forms.ComboBox()
        Me.Control_UCDeck_Button17 = New DormeVan.Control_UCDeck_Button()
        Me.Cmb_S2_B104 = New System.Windows.Forms.ComboBox()
        Me.Control_UCDeck_Button18 = New DormeVan.Control_UCDeck_Button()
        Me.Cmb_S2_B105 = New System.Windows.Forms.ComboBox()
        Me.Control_UCDeck_Button19 = New DormeVan.Control_UCDeck_Button()
        Me.Cmb_S2_B106 = New System.Windows.Forms.ComboBox()
        Me.Control_UCDeck_Button20 = New DormeVan.Control_UCDeck_Button()
        Me.Cmb_S2_B107 = New System.Windows.Forms.ComboBox()
        Me.Control_UCDeck_Button21 = New DormeVan.Control_UCDeck_Button()
        Me.Cmb_S2_B108 = New System.Windows.Forms.ComboBox()
        Me.Control_UCDeck_Button22 = New DormeVan.Control_UCDeck_Button()
        Me.Cmb_S2_B109 = New System.Windows.Forms.ComboBox()
        Me.Btn_Reset_Buttons = New DormeVan.Control_Button()
        Me.Cmb_Screen = New System.Windows.Forms.ComboBox()
        Me.tableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Trk_Red = New System.Windows.Forms.TrackBar()
        Me.Lbl_Red = New System.Windows.Forms.Label()
        Me.Trk_Green = New System.Windows.Forms.TrackBar()
        Me.Lbl_Green = New System.Windows.Forms.Label()
        Me.Trk_Blue = New System.Windows.Forms.TrackBar()
        Me.Lbl_Blue = New System.Windows.Forms.Label()
        Me.Txt_Hex_Value = New System.Windows.Forms.TextBox()
        Me.Pic_Selected_Color = New System.Windows.Forms.PictureBox()
        Me.Cmd_Send_To_UCDeck = New DormeVan.Control_Button()
        Me.Btn_Close = New DormeVan.Control_Button()
        Me.Btn_Save_And_Stay = New DormeVan.Control_Button()
        Me.Btn_Save_And_Close = New DormeVan.Control_Button()
        Me.Pnl_Header.SuspendLayout()
        Me.Control_Tabs1.SuspendLayout()
        Me.TabConnection.SuspendLayout()
        Me.TabControllerSettings1.SuspendLayout()
        Me.TabControllerSettings2.SuspendLayout()
        Me.TabControllerSettings3.SuspendLayout()
        Me.TabScreensColors.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Pnl_AdminPassword.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.Pnl_Main_Screen1.SuspendLayout()
        Me.Pnl_Main_Screen2.SuspendLayout()
        Me.tableLayoutPanel1.SuspendLayout()
        CType(Me.Pic_Header_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Trk_Red, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Trk_Green, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Trk_Blue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_Selected_Color, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Pnl_Header
        '
        Me.Pnl_Header.Controls.Add(Me.Pic_Header_Icon)
        Me.Pnl_Header.Controls.Add(Me.Lbl_Header_Label)
        Me.Pnl_Header.Controls.Add(Me.Btn_Header_Close)
        Me.Pnl_Header.BackColor = System.Drawing.Color.SteelBlue
        Me.Pnl_Header.Location = New System.Drawing.Point(0, 0)
        Me.Pnl_Header.Name = "Pnl_Header"
        Me.Pnl_Header.Size = New System.Drawing.Size(760, 32)
        '
        'Pic_Header_Icon
        '
        Me.Pic_Header_Icon.Location = New System.Drawing.Point(4, 4)
        Me.Pic_Header_Icon.Name = "Pic_Header_Icon"
        Me.Pic_Header_Icon.Size = New System.Drawing.Size(24, 24)
        '
        'Lbl_Header_Label
        '
        Me.Lbl_Header_Label.AutoSize = True
        Me.Lbl_Header_Label.ForeColor = System.Drawing.Color.White
        Me.Lbl_Header_Label.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Lbl_Header_Label.Location = New System.Drawing.Point(34, 8)
        Me.Lbl_Header_Label.Name = "Lbl_Header_Label"
        Me.Lbl_Header_Label.Text = "UCDeck"
        '
        'Btn_Header_Close
        '
        Me.Btn_Header_Close.ForeColor = System.Drawing.Color.White
        Me.Btn_Header_Close.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Btn_Header_Close.Location = New System.Drawing.Point(728, 0)
        Me.Btn_Header_Close.Name = "Btn_Header_Close"
        Me.Btn_Header_Close.Size = New System.Drawing.Size(32, 32)
        Me.Btn_Header_Close.Text = "X"
        '
        'Control_Tabs1
        '
        Me.Control_Tabs1.Controls.Add(Me.TabConnection)
        Me.Control_Tabs1.Controls.Add(Me.TabControllerSettings1)
        Me.Control_Tabs1.Controls.Add(Me.TabControllerSettings2)
        Me.Control_Tabs1.Controls.Add(Me.TabControllerSettings3)
        Me.Control_Tabs1.Controls.Add(Me.TabScreensColors)
        Me.Control_Tabs1.Location = New System.Drawing.Point(8, 40)
        Me.Control_Tabs1.Name = "Control_Tabs1"
        Me.Control_Tabs1.Size = New System.Drawing.Size(744, 520)
        '
        'TabConnection
        '
        Me.TabConnection.Controls.Add(Me.Label1)
        Me.TabConnection.Controls.Add(Me.Cmb_ComPort)
        Me.TabConnection.Controls.Add(Me.Cmd_RefreshPorts)
        Me.TabConnection.Controls.Add(Me.Cmd_Test)
        Me.TabConnection.Location = New System.Drawing.Point(4, 22)
        Me.TabConnection.Name = "TabConnection"
        Me.TabConnection.Size = New System.Drawing.Size(736, 494)
        Me.TabConnection.Text = "Connection"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "COM port"
        '
        'Cmb_ComPort
        '
        Me.Cmb_ComPort.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_ComPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_ComPort.FormattingEnabled = True
        Me.Cmb_ComPort.Location = New System.Drawing.Point(120, 16)
        Me.Cmb_ComPort.Name = "Cmb_ComPort"
        Me.Cmb_ComPort.Size = New System.Drawing.Size(160, 21)
        '
        'Cmd_RefreshPorts
        '
        Me.Cmd_RefreshPorts.UseVisualStyleBackColor = True
        Me.Cmd_RefreshPorts.Location = New System.Drawing.Point(290, 15)
        Me.Cmd_RefreshPorts.Name = "Cmd_RefreshPorts"
        Me.Cmd_RefreshPorts.Size = New System.Drawing.Size(90, 25)
        Me.Cmd_RefreshPorts.Text = "Refresh"
        '
        'Cmd_Test
        '
        Me.Cmd_Test.Location = New System.Drawing.Point(390, 12)
        Me.Cmd_Test.Name = "Cmd_Test"
        Me.Cmd_Test.Size = New System.Drawing.Size(90, 32)
        Me.Cmd_Test._Text = "Test"
        '
        'TabControllerSettings1
        '
        Me.TabControllerSettings1.Controls.Add(Me.GroupBox1)
        Me.TabControllerSettings1.Controls.Add(Me.GroupBox6)
        Me.TabControllerSettings1.Controls.Add(Me.GroupBox2)
        Me.TabControllerSettings1.Controls.Add(Me.GroupBox4)
        Me.TabControllerSettings1.Controls.Add(Me.GroupBox5)
        Me.TabControllerSettings1.Controls.Add(Me.GroupBox3)
        Me.TabControllerSettings1.Location = New System.Drawing.Point(4, 22)
        Me.TabControllerSettings1.Name = "TabControllerSettings1"
        Me.TabControllerSettings1.Size = New System.Drawing.Size(736, 494)
        Me.TabControllerSettings1.Text = "Settings 1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_Retract_Enabled)
        Me.GroupBox1.Controls.Add(Me.Label110)
        Me.GroupBox1.Controls.Add(Me.Txt_Retract_Distance)
        Me.GroupBox1.Controls.Add(Me.Label111)
        Me.GroupBox1.Controls.Add(Me.Label112)
        Me.GroupBox1.Controls.Add(Me.Txt_Retract_Feed_Rate)
        Me.GroupBox1.Controls.Add(Me.Label113)
        Me.GroupBox1.Controls.Add(Me.Label121)
        Me.GroupBox1.Controls.Add(Me.Txt_Retract_Jog_Feed_Rate)
        Me.GroupBox1.Controls.Add(Me.Label122)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(350, 146)
        Me.GroupBox1.Text = "Retract"
        '
        'Chk_Retract_Enabled
        '
        Me.Chk_Retract_Enabled.AutoSize = True
        Me.Chk_Retract_Enabled.Location = New System.Drawing.Point(12, 22)
        Me.Chk_Retract_Enabled.Name = "Chk_Retract_Enabled"
        Me.Chk_Retract_Enabled.Text = "Enabled"
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(12, 55)
        Me.Label110.Name = "Label110"
        Me.Label110.Text = "Distance"
        '
        'Txt_Retract_Distance
        '
        Me.Txt_Retract_Distance.Location = New System.Drawing.Point(130, 52)
        Me.Txt_Retract_Distance.Name = "Txt_Retract_Distance"
        Me.Txt_Retract_Distance.Size = New System.Drawing.Size(100, 22)
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(236, 55)
        Me.Label111.Name = "Label111"
        Me.Label111.Text = "mm"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(12, 85)
        Me.Label112.Name = "Label112"
        Me.Label112.Text = "Feed rate"
        '
        'Txt_Retract_Feed_Rate
        '
        Me.Txt_Retract_Feed_Rate.NumbersOnly = True
        Me.Txt_Retract_Feed_Rate.Location = New System.Drawing.Point(130, 82)
        Me.Txt_Retract_Feed_Rate.Name = "Txt_Retract_Feed_Rate"
        Me.Txt_Retract_Feed_Rate.Size = New System.Drawing.Size(100, 22)
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(236, 85)
        Me.Label113.Name = "Label113"
        Me.Label113.Text = "mm/min"
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Location = New System.Drawing.Point(12, 115)
        Me.Label121.Name = "Label121"
        Me.Label121.Text = "Jog feed rate"
        '
        'Txt_Retract_Jog_Feed_Rate
        '
        Me.Txt_Retract_Jog_Feed_Rate.NumbersOnly = True
        Me.Txt_Retract_Jog_Feed_Rate.Location = New System.Drawing.Point(130, 112)
        Me.Txt_Retract_Jog_Feed_Rate.Name = "Txt_Retract_Jog_Feed_Rate"
        Me.Txt_Retract_Jog_Feed_Rate.Size = New System.Drawing.Size(100, 22)
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(236, 115)
        Me.Label122.Name = "Label122"
        Me.Label122.Text = "%"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label5)
        Me.GroupBox6.Controls.Add(Me.Txt_Machine_Name)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 160)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(350, 56)
        Me.GroupBox6.Text = "Machine"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Machine name"
        '
        'Txt_Machine_Name
        '
        Me.Txt_Machine_Name.Location = New System.Drawing.Point(130, 22)
        Me.Txt_Machine_Name.Name = "Txt_Machine_Name"
        Me.Txt_Machine_Name.Size = New System.Drawing.Size(200, 22)
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Cmb_ToolChangeMethod)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 222)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(350, 56)
        Me.GroupBox2.Text = "Tool change method"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Method"
        '
        'Cmb_ToolChangeMethod
        '
        Me.Cmb_ToolChangeMethod.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_ToolChangeMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_ToolChangeMethod.FormattingEnabled = True
        Me.Cmb_ToolChangeMethod.Items.AddRange(New Object() {"MTC", "QTC", "ATC"})
        Me.Cmb_ToolChangeMethod.Location = New System.Drawing.Point(130, 22)
        Me.Cmb_ToolChangeMethod.Name = "Cmb_ToolChangeMethod"
        Me.Cmb_ToolChangeMethod.Size = New System.Drawing.Size(120, 21)
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.Txt_ToolChangeMacro)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 284)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(350, 56)
        Me.GroupBox4.Text = "Tool change macro"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Macro"
        '
        'Txt_ToolChangeMacro
        '
        Me.Txt_ToolChangeMacro.Location = New System.Drawing.Point(130, 22)
        Me.Txt_ToolChangeMacro.Name = "Txt_ToolChangeMacro"
        Me.Txt_ToolChangeMacro.Size = New System.Drawing.Size(200, 22)
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.Chk_Mandatory_Homing_X)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.Chk_Mandatory_Homing_Y)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.Chk_Mandatory_Homing_Z)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.Chk_Mandatory_Homing_A)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.Chk_Mandatory_Homing_B)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.Chk_Mandatory_Homing_C)
        Me.GroupBox5.Location = New System.Drawing.Point(370, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(350, 56)
        Me.GroupBox5.Text = "Mandatory homing"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "X"
        '
        'Chk_Mandatory_Homing_X
        '
        Me.Chk_Mandatory_Homing_X.AutoSize = True
        Me.Chk_Mandatory_Homing_X.Enabled = False
        Me.Chk_Mandatory_Homing_X.Location = New System.Drawing.Point(30, 24)
        Me.Chk_Mandatory_Homing_X.Name = "Chk_Mandatory_Homing_X"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(66, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Y"
        '
        'Chk_Mandatory_Homing_Y
        '
        Me.Chk_Mandatory_Homing_Y.AutoSize = True
        Me.Chk_Mandatory_Homing_Y.Enabled = False
        Me.Chk_Mandatory_Homing_Y.Location = New System.Drawing.Point(84, 24)
        Me.Chk_Mandatory_Homing_Y.Name = "Chk_Mandatory_Homing_Y"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(120, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Z"
        '
        'Chk_Mandatory_Homing_Z
        '
        Me.Chk_Mandatory_Homing_Z.AutoSize = True
        Me.Chk_Mandatory_Homing_Z.Enabled = False
        Me.Chk_Mandatory_Homing_Z.Location = New System.Drawing.Point(138, 24)
        Me.Chk_Mandatory_Homing_Z.Name = "Chk_Mandatory_Homing_Z"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(174, 25)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "A"
        '
        'Chk_Mandatory_Homing_A
        '
        Me.Chk_Mandatory_Homing_A.AutoSize = True
        Me.Chk_Mandatory_Homing_A.Enabled = False
        Me.Chk_Mandatory_Homing_A.Location = New System.Drawing.Point(192, 24)
        Me.Chk_Mandatory_Homing_A.Name = "Chk_Mandatory_Homing_A"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(228, 25)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "B"
        '
        'Chk_Mandatory_Homing_B
        '
        Me.Chk_Mandatory_Homing_B.AutoSize = True
        Me.Chk_Mandatory_Homing_B.Enabled = False
        Me.Chk_Mandatory_Homing_B.Location = New System.Drawing.Point(246, 24)
        Me.Chk_Mandatory_Homing_B.Name = "Chk_Mandatory_Homing_B"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(282, 25)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "C"
        '
        'Chk_Mandatory_Homing_C
        '
        Me.Chk_Mandatory_Homing_C.AutoSize = True
        Me.Chk_Mandatory_Homing_C.Enabled = False
        Me.Chk_Mandatory_Homing_C.Location = New System.Drawing.Point(300, 24)
        Me.Chk_Mandatory_Homing_C.Name = "Chk_Mandatory_Homing_C"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Chk_AxisHealthCheck)
        Me.GroupBox3.Controls.Add(Me.Lbl_AxisHealthCheck)
        Me.GroupBox3.Controls.Add(Me.Pnl_AdminPassword)
        Me.GroupBox3.Location = New System.Drawing.Point(370, 70)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(350, 60)
        Me.GroupBox3.Text = "Axis health check"
        '
        'Chk_AxisHealthCheck
        '
        Me.Chk_AxisHealthCheck.AutoSize = True
        Me.Chk_AxisHealthCheck.Location = New System.Drawing.Point(12, 26)
        Me.Chk_AxisHealthCheck.Name = "Chk_AxisHealthCheck"
        '
        'Lbl_AxisHealthCheck
        '
        Me.Lbl_AxisHealthCheck.AutoSize = True
        Me.Lbl_AxisHealthCheck.Location = New System.Drawing.Point(32, 26)
        Me.Lbl_AxisHealthCheck.Name = "Lbl_AxisHealthCheck"
        Me.Lbl_AxisHealthCheck.Text = "Axis health check enabled"
        '
        'Pnl_AdminPassword
        '
        Me.Pnl_AdminPassword.Controls.Add(Me.Label7)
        Me.Pnl_AdminPassword.Controls.Add(Me.Txt_AdminPassword)
        Me.Pnl_AdminPassword.Location = New System.Drawing.Point(6, 18)
        Me.Pnl_AdminPassword.Name = "Pnl_AdminPassword"
        Me.Pnl_AdminPassword.Size = New System.Drawing.Size(338, 34)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Admin password"
        '
        'Txt_AdminPassword
        '
        Me.Txt_AdminPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Txt_AdminPassword.Location = New System.Drawing.Point(124, 6)
        Me.Txt_AdminPassword.Name = "Txt_AdminPassword"
        Me.Txt_AdminPassword.Size = New System.Drawing.Size(150, 22)
        '
        'TabControllerSettings2
        '
        Me.TabControllerSettings2.Controls.Add(Me.Chk_AdvancedHoming)
        Me.TabControllerSettings2.Controls.Add(Me.Chk_HomeAllConfirmationRequired)
        Me.TabControllerSettings2.Controls.Add(Me.GroupBox7)
        Me.TabControllerSettings2.Controls.Add(Me.GroupBox8)
        Me.TabControllerSettings2.Controls.Add(Me.GroupBox9)
        Me.TabControllerSettings2.Location = New System.Drawing.Point(4, 22)
        Me.TabControllerSettings2.Name = "TabControllerSettings2"
        Me.TabControllerSettings2.Size = New System.Drawing.Size(736, 494)
        Me.TabControllerSettings2.Text = "Settings 2"
        '
        'Chk_AdvancedHoming
        '
        Me.Chk_AdvancedHoming.AutoSize = True
        Me.Chk_AdvancedHoming.Location = New System.Drawing.Point(16, 16)
        Me.Chk_AdvancedHoming.Name = "Chk_AdvancedHoming"
        Me.Chk_AdvancedHoming.Text = "Advanced homing"
        '
        'Chk_HomeAllConfirmationRequired
        '
        Me.Chk_HomeAllConfirmationRequired.AutoSize = True
        Me.Chk_HomeAllConfirmationRequired.Location = New System.Drawing.Point(16, 44)
        Me.Chk_HomeAllConfirmationRequired.Name = "Chk_HomeAllConfirmationRequired"
        Me.Chk_HomeAllConfirmationRequired.Text = "Home all needs confirmation"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Chk_Auto_Switch_Off_Enabled)
        Me.GroupBox7.Controls.Add(Me.Label13)
        Me.GroupBox7.Controls.Add(Me.Label14)
        Me.GroupBox7.Controls.Add(Me.Txt_AutoSwitchOffTime)
        Me.GroupBox7.Controls.Add(Me.Label15)
        Me.GroupBox7.Controls.Add(Me.Label16)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 76)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(350, 116)
        Me.GroupBox7.Text = "Auto switch-off"
        '
        'Chk_Auto_Switch_Off_Enabled
        '
        Me.Chk_Auto_Switch_Off_Enabled.AutoSize = True
        Me.Chk_Auto_Switch_Off_Enabled.Location = New System.Drawing.Point(12, 24)
        Me.Chk_Auto_Switch_Off_Enabled.Name = "Chk_Auto_Switch_Off_Enabled"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(32, 25)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Enabled"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 57)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Idle time"
        '
        'Txt_AutoSwitchOffTime
        '
        Me.Txt_AutoSwitchOffTime.NumbersOnly = True
        Me.Txt_AutoSwitchOffTime.Location = New System.Drawing.Point(130, 54)
        Me.Txt_AutoSwitchOffTime.Name = "Txt_AutoSwitchOffTime"
        Me.Txt_AutoSwitchOffTime.Size = New System.Drawing.Size(60, 22)
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(196, 57)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "before switch-off"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(12, 88)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Switches the machine off while the control is idle"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label17)
        Me.GroupBox8.Controls.Add(Me.Txt_MaxJogFeed)
        Me.GroupBox8.Controls.Add(Me.Label18)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 198)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(350, 56)
        Me.GroupBox8.Text = "Max jog feed"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(12, 25)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Max jog feed"
        '
        'Txt_MaxJogFeed
        '
        Me.Txt_MaxJogFeed.NumbersOnly = True
        Me.Txt_MaxJogFeed.Location = New System.Drawing.Point(130, 22)
        Me.Txt_MaxJogFeed.Name = "Txt_MaxJogFeed"
        Me.Txt_MaxJogFeed.Size = New System.Drawing.Size(60, 22)
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(196, 25)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "%"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label19)
        Me.GroupBox9.Controls.Add(Me.Cmb_Probing_Method)
        Me.GroupBox9.Controls.Add(Me.Label20)
        Me.GroupBox9.Controls.Add(Me.Cmb_MpgContinous_Toggle_Method)
        Me.GroupBox9.Location = New System.Drawing.Point(370, 8)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(350, 90)
        Me.GroupBox9.Text = "Probing and jog"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(12, 25)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "Probing method"
        '
        'Cmb_Probing_Method
        '
        Me.Cmb_Probing_Method.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_Probing_Method.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Probing_Method.FormattingEnabled = True
        Me.Cmb_Probing_Method.Items.AddRange(New Object() {"Oxyd", "XHC", "USB"})
        Me.Cmb_Probing_Method.Location = New System.Drawing.Point(150, 22)
        Me.Cmb_Probing_Method.Name = "Cmb_Probing_Method"
        Me.Cmb_Probing_Method.Size = New System.Drawing.Size(150, 21)
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(12, 57)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "Jog mode toggle"
        '
        'Cmb_MpgContinous_Toggle_Method
        '
        Me.Cmb_MpgContinous_Toggle_Method.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_MpgContinous_Toggle_Method.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_MpgContinous_Toggle_Method.FormattingEnabled = True
        Me.Cmb_MpgContinous_Toggle_Method.Items.AddRange(New Object() {"Default"})
        Me.Cmb_MpgContinous_Toggle_Method.Location = New System.Drawing.Point(150, 54)
        Me.Cmb_MpgContinous_Toggle_Method.Name = "Cmb_MpgContinous_Toggle_Method"
        Me.Cmb_MpgContinous_Toggle_Method.Size = New System.Drawing.Size(150, 21)
        '
        'TabControllerSettings3
        '
        Me.TabControllerSettings3.Controls.Add(Me.Pnl_Main_Screen1)
        Me.TabControllerSettings3.Controls.Add(Me.Pnl_Main_Screen2)
        Me.TabControllerSettings3.Controls.Add(Me.Btn_Reset_Buttons)
        Me.TabControllerSettings3.Location = New System.Drawing.Point(4, 22)
        Me.TabControllerSettings3.Name = "TabControllerSettings3"
        Me.TabControllerSettings3.Size = New System.Drawing.Size(736, 494)
        Me.TabControllerSettings3.Text = "Buttons"
        '
        'Pnl_Main_Screen1
        '
        Me.Pnl_Main_Screen1.Controls.Add(Me.Label4)
        Me.Pnl_Main_Screen1.Controls.Add(Me.Control_UCDeck_Button1)
        Me.Pnl_Main_Screen1.Controls.Add(Me.Cmb_S1_B100)
        Me.Pnl_Main_Screen1.Controls.Add(Me.Control_UCDeck_Button2)
        Me.Pnl_Main_Screen1.Controls.Add(Me.Cmb_S1_B101)
        Me.Pnl_Main_Screen1.Controls.Add(Me.Control_UCDeck_Button3)
        Me.Pnl_Main_Screen1.Controls.Add(Me.Cmb_S1_B102)
        Me.Pnl_Main_Screen1.Controls.Add(Me.Control_UCDeck_Button4)
        Me.Pnl_Main_Screen1.Controls.Add(Me.Cmb_S1_B103)
        Me.Pnl_Main_Screen1.Controls.Add(Me.Control_UCDeck_Button5)
        Me.Pnl_Main_Screen1.Controls.Add(Me.Cmb_S1_B104)
        Me.Pnl_Main_Screen1.Controls.Add(Me.Control_UCDeck_Button6)
        Me.Pnl_Main_Screen1.Controls.Add(Me.Cmb_S1_B105)
        Me.Pnl_Main_Screen1.Controls.Add(Me.Control_UCDeck_Button7)
        Me.Pnl_Main_Screen1.Controls.Add(Me.Cmb_S1_B106)
        Me.Pnl_Main_Screen1.Controls.Add(Me.Control_UCDeck_Button8)
        Me.Pnl_Main_Screen1.Controls.Add(Me.Cmb_S1_B107)
        Me.Pnl_Main_Screen1.Controls.Add(Me.Control_UCDeck_Button9)
        Me.Pnl_Main_Screen1.Controls.Add(Me.Cmb_S1_B108)
        Me.Pnl_Main_Screen1.Controls.Add(Me.Control_UCDeck_Button10)
        Me.Pnl_Main_Screen1.Controls.Add(Me.Cmb_S1_B109)
        Me.Pnl_Main_Screen1.Controls.Add(Me.Control_UCDeck_Button11)
        Me.Pnl_Main_Screen1.Controls.Add(Me.Control_UCDeck_Button12)
        Me.Pnl_Main_Screen1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pnl_Main_Screen1.Location = New System.Drawing.Point(8, 8)
        Me.Pnl_Main_Screen1.Name = "Pnl_Main_Screen1"
        Me.Pnl_Main_Screen1.Size = New System.Drawing.Size(360, 430)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Main Screen 1"
        '
        'Control_UCDeck_Button1
        '
        Me.Control_UCDeck_Button1.Location = New System.Drawing.Point(8, 28)
        Me.Control_UCDeck_Button1.Name = "Control_UCDeck_Button1"
        Me.Control_UCDeck_Button1.Size = New System.Drawing.Size(60, 30)
        Me.Control_UCDeck_Button1._Text = "F1"
        '
        'Cmb_S1_B100
        '
        Me.Cmb_S1_B100.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_S1_B100.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_S1_B100.FormattingEnabled = True
        Me.Cmb_S1_B100.Location = New System.Drawing.Point(76, 32)
        Me.Cmb_S1_B100.Name = "Cmb_S1_B100"
        Me.Cmb_S1_B100.Size = New System.Drawing.Size(270, 21)
        '
        'Control_UCDeck_Button2
        '
        Me.Control_UCDeck_Button2.Location = New System.Drawing.Point(8, 64)
        Me.Control_UCDeck_Button2.Name = "Control_UCDeck_Button2"
        Me.Control_UCDeck_Button2.Size = New System.Drawing.Size(60, 30)
        Me.Control_UCDeck_Button2._Text = "F2"
        '
        'Cmb_S1_B101
        '
        Me.Cmb_S1_B101.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_S1_B101.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_S1_B101.FormattingEnabled = True
        Me.Cmb_S1_B101.Location = New System.Drawing.Point(76, 68)
        Me.Cmb_S1_B101.Name = "Cmb_S1_B101"
        Me.Cmb_S1_B101.Size = New System.Drawing.Size(270, 21)
        '
        'Control_UCDeck_Button3
        '
        Me.Control_UCDeck_Button3.Location = New System.Drawing.Point(8, 100)
        Me.Control_UCDeck_Button3.Name = "Control_UCDeck_Button3"
        Me.Control_UCDeck_Button3.Size = New System.Drawing.Size(60, 30)
        Me.Control_UCDeck_Button3._Text = "F3"
        '
        'Cmb_S1_B102
        '
        Me.Cmb_S1_B102.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_S1_B102.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_S1_B102.FormattingEnabled = True
        Me.Cmb_S1_B102.Location = New System.Drawing.Point(76, 104)
        Me.Cmb_S1_B102.Name = "Cmb_S1_B102"
        Me.Cmb_S1_B102.Size = New System.Drawing.Size(270, 21)
        '
        'Control_UCDeck_Button4
        '
        Me.Control_UCDeck_Button4.Location = New System.Drawing.Point(8, 136)
        Me.Control_UCDeck_Button4.Name = "Control_UCDeck_Button4"
        Me.Control_UCDeck_Button4.Size = New System.Drawing.Size(60, 30)
        Me.Control_UCDeck_Button4._Text = "F4"
        '
        'Cmb_S1_B103
        '
        Me.Cmb_S1_B103.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_S1_B103.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_S1_B103.FormattingEnabled = True
        Me.Cmb_S1_B103.Location = New System.Drawing.Point(76, 140)
        Me.Cmb_S1_B103.Name = "Cmb_S1_B103"
        Me.Cmb_S1_B103.Size = New System.Drawing.Size(270, 21)
        '
        'Control_UCDeck_Button5
        '
        Me.Control_UCDeck_Button5.Location = New System.Drawing.Point(8, 172)
        Me.Control_UCDeck_Button5.Name = "Control_UCDeck_Button5"
        Me.Control_UCDeck_Button5.Size = New System.Drawing.Size(60, 30)
        Me.Control_UCDeck_Button5._Text = "F5"
        '
        'Cmb_S1_B104
        '
        Me.Cmb_S1_B104.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_S1_B104.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_S1_B104.FormattingEnabled = True
        Me.Cmb_S1_B104.Location = New System.Drawing.Point(76, 176)
        Me.Cmb_S1_B104.Name = "Cmb_S1_B104"
        Me.Cmb_S1_B104.Size = New System.Drawing.Size(270, 21)
        '
        'Control_UCDeck_Button6
        '
        Me.Control_UCDeck_Button6.Location = New System.Drawing.Point(8, 208)
        Me.Control_UCDeck_Button6.Name = "Control_UCDeck_Button6"
        Me.Control_UCDeck_Button6.Size = New System.Drawing.Size(60, 30)
        Me.Control_UCDeck_Button6._Text = "F6"
        '
        'Cmb_S1_B105
        '
        Me.Cmb_S1_B105.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_S1_B105.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_S1_B105.FormattingEnabled = True
        Me.Cmb_S1_B105.Location = New System.Drawing.Point(76, 212)
        Me.Cmb_S1_B105.Name = "Cmb_S1_B105"
        Me.Cmb_S1_B105.Size = New System.Drawing.Size(270, 21)
        '
        'Control_UCDeck_Button7
        '
        Me.Control_UCDeck_Button7.Location = New System.Drawing.Point(8, 244)
        Me.Control_UCDeck_Button7.Name = "Control_UCDeck_Button7"
        Me.Control_UCDeck_Button7.Size = New System.Drawing.Size(60, 30)
        Me.Control_UCDeck_Button7._Text = "F7"
        '
        'Cmb_S1_B106
        '
        Me.Cmb_S1_B106.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_S1_B106.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_S1_B106.FormattingEnabled = True
        Me.Cmb_S1_B106.Location = New System.Drawing.Point(76, 248)
        Me.Cmb_S1_B106.Name = "Cmb_S1_B106"
        Me.Cmb_S1_B106.Size = New System.Drawing.Size(270, 21)
        '
        'Control_UCDeck_Button8
        '
        Me.Control_UCDeck_Button8.Location = New System.Drawing.Point(8, 280)
        Me.Control_UCDeck_Button8.Name = "Control_UCDeck_Button8"
        Me.Control_UCDeck_Button8.Size = New System.Drawing.Size(60, 30)
        Me.Control_UCDeck_Button8._Text = "F8"
        '
        'Cmb_S1_B107
        '
        Me.Cmb_S1_B107.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_S1_B107.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_S1_B107.FormattingEnabled = True
        Me.Cmb_S1_B107.Location = New System.Drawing.Point(76, 284)
        Me.Cmb_S1_B107.Name = "Cmb_S1_B107"
        Me.Cmb_S1_B107.Size = New System.Drawing.Size(270, 21)
        '
        'Control_UCDeck_Button9
        '
        Me.Control_UCDeck_Button9.Location = New System.Drawing.Point(8, 316)
        Me.Control_UCDeck_Button9.Name = "Control_UCDeck_Button9"
        Me.Control_UCDeck_Button9.Size = New System.Drawing.Size(60, 30)
        Me.Control_UCDeck_Button9._Text = "F9"
        '
        'Cmb_S1_B108
        '
        Me.Cmb_S1_B108.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_S1_B108.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_S1_B108.FormattingEnabled = True
        Me.Cmb_S1_B108.Location = New System.Drawing.Point(76, 320)
        Me.Cmb_S1_B108.Name = "Cmb_S1_B108"
        Me.Cmb_S1_B108.Size = New System.Drawing.Size(270, 21)
        '
        'Control_UCDeck_Button10
        '
        Me.Control_UCDeck_Button10.Location = New System.Drawing.Point(8, 352)
        Me.Control_UCDeck_Button10.Name = "Control_UCDeck_Button10"
        Me.Control_UCDeck_Button10.Size = New System.Drawing.Size(60, 30)
        Me.Control_UCDeck_Button10._Text = "F10"
        '
        'Cmb_S1_B109
        '
        Me.Cmb_S1_B109.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_S1_B109.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_S1_B109.FormattingEnabled = True
        Me.Cmb_S1_B109.Location = New System.Drawing.Point(76, 356)
        Me.Cmb_S1_B109.Name = "Cmb_S1_B109"
        Me.Cmb_S1_B109.Size = New System.Drawing.Size(270, 21)
        '
        'Control_UCDeck_Button11
        '
        Me.Control_UCDeck_Button11.Location = New System.Drawing.Point(8, 392)
        Me.Control_UCDeck_Button11.Name = "Control_UCDeck_Button11"
        Me.Control_UCDeck_Button11.Size = New System.Drawing.Size(90, 30)
        Me.Control_UCDeck_Button11._Text = "More"
        '
        'Control_UCDeck_Button12
        '
        Me.Control_UCDeck_Button12.Location = New System.Drawing.Point(108, 392)
        Me.Control_UCDeck_Button12.Name = "Control_UCDeck_Button12"
        Me.Control_UCDeck_Button12.Size = New System.Drawing.Size(90, 30)
        Me.Control_UCDeck_Button12._Text = "Main Screen"
        '
        'Pnl_Main_Screen2
        '
        Me.Pnl_Main_Screen2.Controls.Add(Me.Label21)
        Me.Pnl_Main_Screen2.Controls.Add(Me.Control_UCDeck_Button13)
        Me.Pnl_Main_Screen2.Controls.Add(Me.Cmb_S2_B100)
        Me.Pnl_Main_Screen2.Controls.Add(Me.Control_UCDeck_Button14)
        Me.Pnl_Main_Screen2.Controls.Add(Me.Cmb_S2_B101)
        Me.Pnl_Main_Screen2.Controls.Add(Me.Control_UCDeck_Button15)
        Me.Pnl_Main_Screen2.Controls.Add(Me.Cmb_S2_B102)
        Me.Pnl_Main_Screen2.Controls.Add(Me.Control_UCDeck_Button16)
        Me.Pnl_Main_Screen2.Controls.Add(Me.Cmb_S2_B103)
        Me.Pnl_Main_Screen2.Controls.Add(Me.Control_UCDeck_Button17)
        Me.Pnl_Main_Screen2.Controls.Add(Me.Cmb_S2_B104)
        Me.Pnl_Main_Screen2.Controls.Add(Me.Control_UCDeck_Button18)
        Me.Pnl_Main_Screen2.Controls.Add(Me.Cmb_S2_B105)
        Me.Pnl_Main_Screen2.Controls.Add(Me.Control_UCDeck_Button19)
        Me.Pnl_Main_Screen2.Controls.Add(Me.Cmb_S2_B106)
        Me.Pnl_Main_Screen2.Controls.Add(Me.Control_UCDeck_Button20)
        Me.Pnl_Main_Screen2.Controls.Add(Me.Cmb_S2_B107)
        Me.Pnl_Main_Screen2.Controls.Add(Me.Control_UCDeck_Button21)
        Me.Pnl_Main_Screen2.Controls.Add(Me.Cmb_S2_B108)
        Me.Pnl_Main_Screen2.Controls.Add(Me.Control_UCDeck_Button22)
        Me.Pnl_Main_Screen2.Controls.Add(Me.Cmb_S2_B109)
        Me.Pnl_Main_Screen2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pnl_Main_Screen2.Location = New System.Drawing.Point(374, 8)
        Me.Pnl_Main_Screen2.Name = "Pnl_Main_Screen2"
        Me.Pnl_Main_Screen2.Size = New System.Drawing.Size(360, 430)
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(8, 6)
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "Main Screen 2"
        '
        'Control_UCDeck_Button13
        '
        Me.Control_UCDeck_Button13.Location = New System.Drawing.Point(8, 28)
        Me.Control_UCDeck_Button13.Name = "Control_UCDeck_Button13"
        Me.Control_UCDeck_Button13.Size = New System.Drawing.Size(60, 30)
        Me.Control_UCDeck_Button13._Text = "F1"
        '
        'Cmb_S2_B100
        '
        Me.Cmb_S2_B100.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_S2_B100.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_S2_B100.FormattingEnabled = True
        Me.Cmb_S2_B100.Location = New System.Drawing.Point(76, 32)
        Me.Cmb_S2_B100.Name = "Cmb_S2_B100"
        Me.Cmb_S2_B100.Size = New System.Drawing.Size(270, 21)
        '
        'Control_UCDeck_Button14
        '
        Me.Control_UCDeck_Button14.Location = New System.Drawing.Point(8, 64)
        Me.Control_UCDeck_Button14.Name = "Control_UCDeck_Button14"
        Me.Control_UCDeck_Button14.Size = New System.Drawing.Size(60, 30)
        Me.Control_UCDeck_Button14._Text = "F2"
        '
        'Cmb_S2_B101
        '
        Me.Cmb_S2_B101.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_S2_B101.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_S2_B101.FormattingEnabled = True
        Me.Cmb_S2_B101.Location = New System.Drawing.Point(76, 68)
        Me.Cmb_S2_B101.Name = "Cmb_S2_B101"
        Me.Cmb_S2_B101.Size = New System.Drawing.Size(270, 21)
        '
        'Control_UCDeck_Button15
        '
        Me.Control_UCDeck_Button15.Location = New System.Drawing.Point(8, 100)
        Me.Control_UCDeck_Button15.Name = "Control_UCDeck_Button15"
        Me.Control_UCDeck_Button15.Size = New System.Drawing.Size(60, 30)
        Me.Control_UCDeck_Button15._Text = "F3"
        '
        'Cmb_S2_B102
        '
        Me.Cmb_S2_B102.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_S2_B102.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_S2_B102.FormattingEnabled = True
        Me.Cmb_S2_B102.Location = New System.Drawing.Point(76, 104)
        Me.Cmb_S2_B102.Name = "Cmb_S2_B102"
        Me.Cmb_S2_B102.Size = New System.Drawing.Size(270, 21)
        '
        'Control_UCDeck_Button16
        '
        Me.Control_UCDeck_Button16.Location = New System.Drawing.Point(8, 136)
        Me.Control_UCDeck_Button16.Name = "Control_UCDeck_Button16"
        Me.Control_UCDeck_Button16.Size = New System.Drawing.Size(60, 30)
        Me.Control_UCDeck_Button16._Text = "F4"
        '
        'Cmb_S2_B103
        '
        Me.Cmb_S2_B103.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_S2_B103.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_S2_B103.FormattingEnabled = True
        Me.Cmb_S2_B103.Location = New System.Drawing.Point(76, 140)
        Me.Cmb_S2_B103.Name = "Cmb_S2_B103"
        Me.Cmb_S2_B103.Size = New System.Drawing.Size(270, 21)
        '
        'Control_UCDeck_Button17
        '
        Me.Control_UCDeck_Button17.Location = New System.Drawing.Point(8, 172)
        Me.Control_UCDeck_Button17.Name = "Control_UCDeck_Button17"
        Me.Control_UCDeck_Button17.Size = New System.Drawing.Size(60, 30)
        Me.Control_UCDeck_Button17._Text = "F5"
        '
        'Cmb_S2_B104
        '
        Me.Cmb_S2_B104.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_S2_B104.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_S2_B104.FormattingEnabled = True
        Me.Cmb_S2_B104.Location = New System.Drawing.Point(76, 176)
        Me.Cmb_S2_B104.Name = "Cmb_S2_B104"
        Me.Cmb_S2_B104.Size = New System.Drawing.Size(270, 21)
        '
        'Control_UCDeck_Button18
        '
        Me.Control_UCDeck_Button18.Location = New System.Drawing.Point(8, 208)
        Me.Control_UCDeck_Button18.Name = "Control_UCDeck_Button18"
        Me.Control_UCDeck_Button18.Size = New System.Drawing.Size(60, 30)
        Me.Control_UCDeck_Button18._Text = "F6"
        '
        'Cmb_S2_B105
        '
        Me.Cmb_S2_B105.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_S2_B105.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_S2_B105.FormattingEnabled = True
        Me.Cmb_S2_B105.Location = New System.Drawing.Point(76, 212)
        Me.Cmb_S2_B105.Name = "Cmb_S2_B105"
        Me.Cmb_S2_B105.Size = New System.Drawing.Size(270, 21)
        '
        'Control_UCDeck_Button19
        '
        Me.Control_UCDeck_Button19.Location = New System.Drawing.Point(8, 244)
        Me.Control_UCDeck_Button19.Name = "Control_UCDeck_Button19"
        Me.Control_UCDeck_Button19.Size = New System.Drawing.Size(60, 30)
        Me.Control_UCDeck_Button19._Text = "F7"
        '
        'Cmb_S2_B106
        '
        Me.Cmb_S2_B106.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_S2_B106.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_S2_B106.FormattingEnabled = True
        Me.Cmb_S2_B106.Location = New System.Drawing.Point(76, 248)
        Me.Cmb_S2_B106.Name = "Cmb_S2_B106"
        Me.Cmb_S2_B106.Size = New System.Drawing.Size(270, 21)
        '
        'Control_UCDeck_Button20
        '
        Me.Control_UCDeck_Button20.Location = New System.Drawing.Point(8, 280)
        Me.Control_UCDeck_Button20.Name = "Control_UCDeck_Button20"
        Me.Control_UCDeck_Button20.Size = New System.Drawing.Size(60, 30)
        Me.Control_UCDeck_Button20._Text = "F8"
        '
        'Cmb_S2_B107
        '
        Me.Cmb_S2_B107.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_S2_B107.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_S2_B107.FormattingEnabled = True
        Me.Cmb_S2_B107.Location = New System.Drawing.Point(76, 284)
        Me.Cmb_S2_B107.Name = "Cmb_S2_B107"
        Me.Cmb_S2_B107.Size = New System.Drawing.Size(270, 21)
        '
        'Control_UCDeck_Button21
        '
        Me.Control_UCDeck_Button21.Location = New System.Drawing.Point(8, 316)
        Me.Control_UCDeck_Button21.Name = "Control_UCDeck_Button21"
        Me.Control_UCDeck_Button21.Size = New System.Drawing.Size(60, 30)
        Me.Control_UCDeck_Button21._Text = "F9"
        '
        'Cmb_S2_B108
        '
        Me.Cmb_S2_B108.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_S2_B108.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_S2_B108.FormattingEnabled = True
        Me.Cmb_S2_B108.Location = New System.Drawing.Point(76, 320)
        Me.Cmb_S2_B108.Name = "Cmb_S2_B108"
        Me.Cmb_S2_B108.Size = New System.Drawing.Size(270, 21)
        '
        'Control_UCDeck_Button22
        '
        Me.Control_UCDeck_Button22.Location = New System.Drawing.Point(8, 352)
        Me.Control_UCDeck_Button22.Name = "Control_UCDeck_Button22"
        Me.Control_UCDeck_Button22.Size = New System.Drawing.Size(60, 30)
        Me.Control_UCDeck_Button22._Text = "F10"
        '
        'Cmb_S2_B109
        '
        Me.Cmb_S2_B109.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_S2_B109.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_S2_B109.FormattingEnabled = True
        Me.Cmb_S2_B109.Location = New System.Drawing.Point(76, 356)
        Me.Cmb_S2_B109.Name = "Cmb_S2_B109"
        Me.Cmb_S2_B109.Size = New System.Drawing.Size(270, 21)
        '
        'Btn_Reset_Buttons
        '
        Me.Btn_Reset_Buttons.Location = New System.Drawing.Point(598, 446)
        Me.Btn_Reset_Buttons.Name = "Btn_Reset_Buttons"
        Me.Btn_Reset_Buttons.Size = New System.Drawing.Size(130, 30)
        Me.Btn_Reset_Buttons._Text = "Reset buttons"
        '
        'TabScreensColors
        '
        Me.TabScreensColors.Controls.Add(Me.Cmb_Screen)
        Me.TabScreensColors.Controls.Add(Me.tableLayoutPanel1)
        Me.TabScreensColors.Controls.Add(Me.Txt_Hex_Value)
        Me.TabScreensColors.Controls.Add(Me.Pic_Selected_Color)
        Me.TabScreensColors.Controls.Add(Me.Cmd_Send_To_UCDeck)
        Me.TabScreensColors.Location = New System.Drawing.Point(4, 22)
        Me.TabScreensColors.Name = "TabScreensColors"
        Me.TabScreensColors.Size = New System.Drawing.Size(736, 494)
        Me.TabScreensColors.Text = "Screen colours"
        '
        'Cmb_Screen
        '
        Me.Cmb_Screen.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_Screen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Screen.FormattingEnabled = True
        Me.Cmb_Screen.Location = New System.Drawing.Point(16, 16)
        Me.Cmb_Screen.Name = "Cmb_Screen"
        Me.Cmb_Screen.Size = New System.Drawing.Size(250, 21)
        '
        'tableLayoutPanel1
        '
        Me.tableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 80.0!))
        Me.tableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tableLayoutPanel1.Controls.Add(Me.Trk_Red, 0, 0)
        Me.tableLayoutPanel1.Controls.Add(Me.Lbl_Red, 1, 0)
        Me.tableLayoutPanel1.Controls.Add(Me.Trk_Green, 0, 1)
        Me.tableLayoutPanel1.Controls.Add(Me.Lbl_Green, 1, 1)
        Me.tableLayoutPanel1.Controls.Add(Me.Trk_Blue, 0, 2)
        Me.tableLayoutPanel1.Controls.Add(Me.Lbl_Blue, 1, 2)
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tableLayoutPanel1.ColumnCount = 2
        Me.tableLayoutPanel1.RowCount = 3
        Me.tableLayoutPanel1.Location = New System.Drawing.Point(16, 52)
        Me.tableLayoutPanel1.Name = "tableLayoutPanel1"
        Me.tableLayoutPanel1.Size = New System.Drawing.Size(420, 150)
        '
        'Trk_Red
        '
        Me.Trk_Red.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Trk_Red.Maximum = 255
        Me.Trk_Red.TickFrequency = 16
        Me.Trk_Red.Name = "Trk_Red"
        '
        'Lbl_Red
        '
        Me.Lbl_Red.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl_Red.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Lbl_Red.Name = "Lbl_Red"
        Me.Lbl_Red.Text = "0"
        '
        'Trk_Green
        '
        Me.Trk_Green.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Trk_Green.Maximum = 255
        Me.Trk_Green.TickFrequency = 16
        Me.Trk_Green.Name = "Trk_Green"
        '
        'Lbl_Green
        '
        Me.Lbl_Green.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl_Green.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Lbl_Green.Name = "Lbl_Green"
        Me.Lbl_Green.Text = "0"
        '
        'Trk_Blue
        '
        Me.Trk_Blue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Trk_Blue.Maximum = 255
        Me.Trk_Blue.TickFrequency = 16
        Me.Trk_Blue.Name = "Trk_Blue"
        '
        'Lbl_Blue
        '
        Me.Lbl_Blue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl_Blue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Lbl_Blue.Name = "Lbl_Blue"
        Me.Lbl_Blue.Text = "0"
        '
        'Txt_Hex_Value
        '
        Me.Txt_Hex_Value.ReadOnly = True
        Me.Txt_Hex_Value.Location = New System.Drawing.Point(450, 60)
        Me.Txt_Hex_Value.Name = "Txt_Hex_Value"
        Me.Txt_Hex_Value.Size = New System.Drawing.Size(80, 20)
        Me.Txt_Hex_Value.Text = "0x0000"
        '
        'Pic_Selected_Color
        '
        Me.Pic_Selected_Color.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pic_Selected_Color.Location = New System.Drawing.Point(450, 92)
        Me.Pic_Selected_Color.Name = "Pic_Selected_Color"
        Me.Pic_Selected_Color.Size = New System.Drawing.Size(80, 80)
        '
        'Cmd_Send_To_UCDeck
        '
        Me.Cmd_Send_To_UCDeck.Location = New System.Drawing.Point(16, 212)
        Me.Cmd_Send_To_UCDeck.Name = "Cmd_Send_To_UCDeck"
        Me.Cmd_Send_To_UCDeck.Size = New System.Drawing.Size(140, 32)
        Me.Cmd_Send_To_UCDeck._Text = "Send to deck"
        '
        'Btn_Close
        '
        Me.Btn_Close.Location = New System.Drawing.Point(8, 568)
        Me.Btn_Close.Name = "Btn_Close"
        Me.Btn_Close.Size = New System.Drawing.Size(110, 34)
        Me.Btn_Close._Text = "Close"
        '
        'Btn_Save_And_Stay
        '
        Me.Btn_Save_And_Stay.Location = New System.Drawing.Point(522, 568)
        Me.Btn_Save_And_Stay.Name = "Btn_Save_And_Stay"
        Me.Btn_Save_And_Stay.Size = New System.Drawing.Size(110, 34)
        Me.Btn_Save_And_Stay._Text = "Save"
        '
        'Btn_Save_And_Close
        '
        Me.Btn_Save_And_Close.Location = New System.Drawing.Point(642, 568)
        Me.Btn_Save_And_Close.Name = "Btn_Save_And_Close"
        Me.Btn_Save_And_Close.Size = New System.Drawing.Size(110, 34)
        Me.Btn_Save_And_Close._Text = "Save and close"
        '
        'Form_Config
        '
        Me.ClientSize = New System.Drawing.Size(760, 610)
        Me.Controls.Add(Me.Btn_Save_And_Close)
        Me.Controls.Add(Me.Btn_Save_And_Stay)
        Me.Controls.Add(Me.Btn_Close)
        Me.Controls.Add(Me.Control_Tabs1)
        Me.Controls.Add(Me.Pnl_Header)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Form_Config"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "UCDeck"
        Me.Pnl_Header.ResumeLayout(False)
        Me.Pnl_Header.PerformLayout()
        Me.Control_Tabs1.ResumeLayout(False)
        Me.TabConnection.ResumeLayout(False)
        Me.TabConnection.PerformLayout()
        Me.TabControllerSettings1.ResumeLayout(False)
        Me.TabControllerSettings1.PerformLayout()
        Me.TabControllerSettings2.ResumeLayout(False)
        Me.TabControllerSettings2.PerformLayout()
        Me.TabControllerSettings3.ResumeLayout(False)
        Me.TabControllerSettings3.PerformLayout()
        Me.TabScreensColors.ResumeLayout(False)
        Me.TabScreensColors.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Pnl_AdminPassword.ResumeLayout(False)
        Me.Pnl_AdminPassword.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.Pnl_Main_Screen1.ResumeLayout(False)
        Me.Pnl_Main_Screen1.PerformLayout()
        Me.Pnl_Main_Screen2.ResumeLayout(False)
        Me.Pnl_Main_Screen2.PerformLayout()
        Me.tableLayoutPanel1.ResumeLayout(False)
        Me.tableLayoutPanel1.PerformLayout()
        CType(Me.Pic_Header_Icon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Trk_Red, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Trk_Green, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Trk_Blue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_Selected_Color, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
