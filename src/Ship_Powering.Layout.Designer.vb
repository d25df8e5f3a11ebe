Partial Class Ship_Powering
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Ship_Powering))
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.TxtDraft = New System.Windows.Forms.TextBox()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.TxtMass = New System.Windows.Forms.TextBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TxtBeam = New System.Windows.Forms.TextBox()
        Me.ColorDialog = New System.Windows.Forms.ColorDialog()
        Me.TabControlResult = New System.Windows.Forms.TabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.Picture_Earth = New System.Windows.Forms.PictureBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Btn_Back = New System.Windows.Forms.Button()
        Me.Btn_Read_Data = New System.Windows.Forms.Button()
        Me.Btn_Powering = New System.Windows.Forms.Button()
        Me.Btn_Save_Data = New System.Windows.Forms.Button()
        Me.TxtDimension = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Txt_Output_Address = New System.Windows.Forms.TextBox()
        Me.Txt_Input_Address = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Ship_Resistance_Powering = New System.Windows.Forms.TabPage()
        Me.GBox_Add_Resistance = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.PicturePod = New System.Windows.Forms.PictureBox()
        Me.LblWhirl = New System.Windows.Forms.Label()
        Me.LblInter = New System.Windows.Forms.Label()
        Me.LblFin = New System.Windows.Forms.Label()
        Me.LblStrut = New System.Windows.Forms.Label()
        Me.LblBody = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.TxtRtStrut = New System.Windows.Forms.TextBox()
        Me.TxtRtbody = New System.Windows.Forms.TextBox()
        Me.TxtRtInteraction = New System.Windows.Forms.TextBox()
        Me.TxtRtWhirling = New System.Windows.Forms.TextBox()
        Me.TxtRtFin = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GBoxHull_Eff = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TxtHull = New System.Windows.Forms.TextBox()
        Me.TxtWake = New System.Windows.Forms.TextBox()
        Me.TxtThd = New System.Windows.Forms.TextBox()
        Me.TxtEi = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Lbl1t = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TxtEta_O = New System.Windows.Forms.TextBox()
        Me.TxtEta_R = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TxtAdj = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TxtDp = New System.Windows.Forms.TextBox()
        Me.TxtAE = New System.Windows.Forms.TextBox()
        Me.TxtPd = New System.Windows.Forms.TextBox()
        Me.GBoxMCR = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TxtR15 = New System.Windows.Forms.TextBox()
        Me.TxtRNOR = New System.Windows.Forms.TextBox()
        Me.TxtV15 = New System.Windows.Forms.TextBox()
        Me.Txt15MCR = New System.Windows.Forms.TextBox()
        Me.TxtVNOR = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtNOR = New System.Windows.Forms.TextBox()
        Me.TxtRMCR = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.TxtVMCR = New System.Windows.Forms.TextBox()
        Me.TxtMCR = New System.Windows.Forms.TextBox()
        Me.GBox_Resistance = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Btn_Per_Resistances = New System.Windows.Forms.Button()
        Me.PictureResistance = New System.Windows.Forms.PictureBox()
        Me.TxtCf = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LblDcf = New System.Windows.Forms.Label()
        Me.TxtRwave = New System.Windows.Forms.TextBox()
        Me.TxtRDelta = New System.Windows.Forms.TextBox()
        Me.LblAdd = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtRFriction = New System.Windows.Forms.TextBox()
        Me.LblCw = New System.Windows.Forms.Label()
        Me.TxtRAdd = New System.Windows.Forms.TextBox()
        Me.TxtDCf = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.LblCf = New System.Windows.Forms.Label()
        Me.TxtCw = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Ship_Characteristic = New System.Windows.Forms.TabPage()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.PoweringView = New System.Windows.Forms.ListView()
        Me.GroupPower = New System.Windows.Forms.GroupBox()
        Me.CmbCurve = New System.Windows.Forms.ComboBox()
        Me.PictureMarker = New System.Windows.Forms.PictureBox()
        Me.Btn_Clear = New System.Windows.Forms.Button()
        Me.Btn_View_Characteristic = New System.Windows.Forms.Button()
        Me.Power_X = New System.Windows.Forms.Panel()
        Me.Power_Y = New System.Windows.Forms.Panel()
        Me.PowerXaxe = New System.Windows.Forms.Label()
        Me.PowerTitle = New System.Windows.Forms.Label()
        Me.PowerYaxe = New System.Windows.Forms.PictureBox()
        Me.PicturePowering = New System.Windows.Forms.PictureBox()
        Me.Propeller_Dimension = New System.Windows.Forms.TabPage()
        Me.GBox_Prop_Design = New System.Windows.Forms.GroupBox()
        Me.Prop_Design_X = New System.Windows.Forms.Panel()
        Me.Prop_Design_Y = New System.Windows.Forms.Panel()
        Me.ProfileTitle = New System.Windows.Forms.Label()
        Me.PropellerDesign = New System.Windows.Forms.PictureBox()
        Me.PropellerGeometry = New System.Windows.Forms.ListView()
        Me.Propeller_Blade_Analysis = New System.Windows.Forms.TabPage()
        Me.GBox_Pressure = New System.Windows.Forms.GroupBox()
        Me.TxtRadius = New System.Windows.Forms.TextBox()
        Me.Btn_Clear_Pressure = New System.Windows.Forms.Button()
        Me.Pct_X_Value = New System.Windows.Forms.Label()
        Me.Btn_View_Pressure = New System.Windows.Forms.Button()
        Me.Pct_Y_Value = New System.Windows.Forms.PictureBox()
        Me.Lbl_Header = New System.Windows.Forms.Label()
        Me.Pnl_Y_axis = New System.Windows.Forms.Panel()
        Me.Pnl_X_Axis = New System.Windows.Forms.Panel()
        Me.Picture_Pressure = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TxtSteps = New System.Windows.Forms.TextBox()
        Me.TxtMaxAdj = New System.Windows.Forms.TextBox()
        Me.TxtMinAdj = New System.Windows.Forms.TextBox()
        Me.Btn_Simulation = New System.Windows.Forms.Button()
        Me.TxtSimulation = New System.Windows.Forms.TextBox()
        Me.TxtOffsets = New System.Windows.Forms.TextBox()
        Me.Propeller_Characteristic = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Propeller_Performance = New System.Windows.Forms.ListView()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Btn_Clear_Propeller = New System.Windows.Forms.Button()
        Me.Btn_View_Propeller = New System.Windows.Forms.Button()
        Me.PropXaxe = New System.Windows.Forms.Label()
        Me.Propeller_X = New System.Windows.Forms.Panel()
        Me.Propeller_Y = New System.Windows.Forms.Panel()
        Me.PropTitle = New System.Windows.Forms.Label()
        Me.PicturePropeller = New System.Windows.Forms.PictureBox()
        Me.TabControlResult.SuspendLayout()
        Me.Input.SuspendLayout()
        CType(Me.Picture_Earth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        Me.Ship_Resistance_Powering.SuspendLayout()
        Me.GBox_Add_Resistance.SuspendLayout()
        CType(Me.PicturePod, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GBoxHull_Eff.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GBoxMCR.SuspendLayout()
        Me.GBox_Resistance.SuspendLayout()
        CType(Me.PictureResistance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Ship_Characteristic.SuspendLayout()
        Me.GroupPower.SuspendLayout()
        CType(Me.PictureMarker, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PowerYaxe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicturePowering, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Propeller_Dimension.SuspendLayout()
        Me.GBox_Prop_Design.SuspendLayout()
        CType(Me.PropellerDesign, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Propeller_Blade_Analysis.SuspendLayout()
        Me.GBox_Pressure.SuspendLayout()
        CType(Me.Pct_Y_Value, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture_Pressure, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Propeller_Characteristic.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PicturePropeller, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer
        '
        Me.Timer.Enabled = True
        '
        'TxtDraft
        '
        Me.TxtDraft.BackColor = System.Drawing.Color.Black
        Me.TxtDraft.Font = New System.Drawing.Font("Times New Roman", 9.0!)
        Me.TxtDraft.ForeColor = System.Drawing.Color.Lime
        Me.TxtDraft.Location = New System.Drawing.Point(95, 100)
        Me.TxtDraft.Name = "TxtDraft"
        Me.TxtDraft.Size = New System.Drawing.Size(60, 25)
        Me.TxtDraft.TabIndex = 28
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label90.ForeColor = System.Drawing.Color.LightGray
        Me.Label90.Location = New System.Drawing.Point(5, 84)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(38, 15)
        Me.Label90.TabIndex = 78
        Me.Label90.Text = "Depth"
        '
        'TxtMass
        '
        Me.TxtMass.BackColor = System.Drawing.Color.Black
        Me.TxtMass.Font = New System.Drawing.Font("Times New Roman", 9.0!)
        Me.TxtMass.ForeColor = System.Drawing.Color.Lime
        Me.TxtMass.Location = New System.Drawing.Point(95, 120)
        Me.TxtMass.Name = "TxtMass"
        Me.TxtMass.Size = New System.Drawing.Size(60, 25)
        Me.TxtMass.TabIndex = 30
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label96.ForeColor = System.Drawing.Color.LightGray
        Me.Label96.Location = New System.Drawing.Point(5, 63)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(34, 15)
        Me.Label96.TabIndex = 58
        Me.Label96.Text = "Beam"
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Font = New System.Drawing.Font("Times New Roman", 9.0!)
        Me.Label98.ForeColor = System.Drawing.Color.LightGray
        Me.Label98.Location = New System.Drawing.Point(5, 123)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(88, 15)
        Me.Label98.TabIndex = 86
        Me.Label98.Text = "Ship mass [tons]"
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Font = New System.Drawing.Font("Times New Roman", 9.0!)
        Me.Label100.ForeColor = System.Drawing.Color.LightGray
        Me.Label100.Location = New System.Drawing.Point(5, 103)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(33, 15)
        Me.Label100.TabIndex = 88
        Me.Label100.Text = "Draft"
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Font = New System.Drawing.Font("Times New Roman", 9.0!)
        Me.Label101.ForeColor = System.Drawing.Color.LightGray
        Me.Label101.Location = New System.Drawing.Point(5, 44)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(53, 15)
        Me.Label101.TabIndex = 44
        Me.Label101.Text = "Ship Lpp"
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label108.ForeColor = System.Drawing.Color.LightGray
        Me.Label108.Location = New System.Drawing.Point(5, 22)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(50, 15)
        Me.Label108.TabIndex = 76
        Me.Label108.Text = "Ship Loa"
        '
        'TextBox9
        '
        Me.TextBox9.BackColor = System.Drawing.Color.Black
        Me.TextBox9.Font = New System.Drawing.Font("Times New Roman", 9.0!)
        Me.TextBox9.ForeColor = System.Drawing.Color.Lime
        Me.TextBox9.Location = New System.Drawing.Point(95, 20)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(60, 25)
        Me.TextBox9.TabIndex = 14
        '
        'TextBox10
        '
        Me.TextBox10.BackColor = System.Drawing.Color.Black
        Me.TextBox10.Font = New System.Drawing.Font("Times New Roman", 9.0!)
        Me.TextBox10.ForeColor = System.Drawing.Color.Lime
        Me.TextBox10.Location = New System.Drawing.Point(95, 40)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(60, 25)
        Me.TextBox10.TabIndex = 16
        '
        'TextBox11
        '
        Me.TextBox11.BackColor = System.Drawing.Color.Black
        Me.TextBox11.Font = New System.Drawing.Font("Times New Roman", 9.0!)
        Me.TextBox11.ForeColor = System.Drawing.Color.Lime
        Me.TextBox11.Location = New System.Drawing.Point(95, 80)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(60, 25)
        Me.TextBox11.TabIndex = 18
        '
        'TxtBeam
        '
        Me.TxtBeam.BackColor = System.Drawing.Color.Black
        Me.TxtBeam.Font = New System.Drawing.Font("Times New Roman", 9.0!)
        Me.TxtBeam.ForeColor = System.Drawing.Color.Lime
        Me.TxtBeam.Location = New System.Drawing.Point(95, 60)
        Me.TxtBeam.Name = "TxtBeam"
        Me.TxtBeam.Size = New System.Drawing.Size(60, 25)
        Me.TxtBeam.TabIndex = 22
        '
        'TabControlResult
        '
        Me.TabControlResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlResult.Controls.Add(Me.Input)
        Me.TabControlResult.Controls.Add(Me.Ship_Resistance_Powering)
        Me.TabControlResult.Controls.Add(Me.Ship_Characteristic)
        Me.TabControlResult.Controls.Add(Me.Propeller_Dimension)
        Me.TabControlResult.Controls.Add(Me.Propeller_Blade_Analysis)
        Me.TabControlResult.Controls.Add(Me.Propeller_Characteristic)
        Me.TabControlResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TabControlResult.Location = New System.Drawing.Point(5, 5)
        Me.TabControlResult.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControlResult.Name = "TabControlResult"
        Me.TabControlResult.SelectedIndex = 0
        Me.TabControlResult.Size = New System.Drawing.Size(1350, 725)
        Me.TabControlResult.TabIndex = 235
        '
        'Input
        '
        Me.Input.BackColor = System.Drawing.Color.Black
        Me.Input.Controls.Add(Me.Picture_Earth)
        Me.Input.Controls.Add(Me.GroupBox8)
        Me.Input.Controls.Add(Me.Label22)
        Me.Input.Controls.Add(Me.Txt_Output_Address)
        Me.Input.Controls.Add(Me.Txt_Input_Address)
        Me.Input.Controls.Add(Me.Label5)
        Me.Input.Location = New System.Drawing.Point(4, 26)
        Me.Input.Name = "Input"
        Me.Input.Size = New System.Drawing.Size(1342, 695)
        Me.Input.TabIndex = 8
        Me.Input.Text = "Input Data"
        '
        'Picture_Earth
        '
        Me.Picture_Earth.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Picture_Earth.BackgroundImage = CType(resources.GetObject("Picture_Earth.BackgroundImage"), System.Drawing.Image)
        Me.Picture_Earth.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Picture_Earth.Location = New System.Drawing.Point(29, 206)
        Me.Picture_Earth.Margin = New System.Windows.Forms.Padding(4)
        Me.Picture_Earth.Name = "Picture_Earth"
        Me.Picture_Earth.Size = New System.Drawing.Size(616, 470)
        Me.Picture_Earth.TabIndex = 236
        Me.Picture_Earth.TabStop = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Btn_Back)
        Me.GroupBox8.Controls.Add(Me.Btn_Read_Data)
        Me.GroupBox8.Controls.Add(Me.Btn_Powering)
        Me.GroupBox8.Controls.Add(Me.Btn_Save_Data)
        Me.GroupBox8.Controls.Add(Me.TxtDimension)
        Me.GroupBox8.ForeColor = System.Drawing.Color.White
        Me.GroupBox8.Location = New System.Drawing.Point(675, 8)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(652, 668)
        Me.GroupBox8.TabIndex = 293
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Principal Dimension of ship"
        '
        'Btn_Back
        '
        Me.Btn_Back.ForeColor = System.Drawing.Color.Black
        Me.Btn_Back.Location = New System.Drawing.Point(22, 608)
        Me.Btn_Back.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_Back.Name = "Btn_Back"
        Me.Btn_Back.Size = New System.Drawing.Size(120, 43)
        Me.Btn_Back.TabIndex = 292
        Me.Btn_Back.Text = "Back"
        Me.Btn_Back.UseVisualStyleBackColor = True
        '
        'Btn_Read_Data
        '
        Me.Btn_Read_Data.ForeColor = System.Drawing.Color.Black
        Me.Btn_Read_Data.Location = New System.Drawing.Point(355, 608)
        Me.Btn_Read_Data.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_Read_Data.Name = "Btn_Read_Data"
        Me.Btn_Read_Data.Size = New System.Drawing.Size(120, 43)
        Me.Btn_Read_Data.TabIndex = 290
        Me.Btn_Read_Data.Text = "Read Data"
        Me.Btn_Read_Data.UseVisualStyleBackColor = True
        '
        'Btn_Powering
        '
        Me.Btn_Powering.ForeColor = System.Drawing.Color.Black
        Me.Btn_Powering.Location = New System.Drawing.Point(517, 608)
        Me.Btn_Powering.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_Powering.Name = "Btn_Powering"
        Me.Btn_Powering.Size = New System.Drawing.Size(120, 43)
        Me.Btn_Powering.TabIndex = 289
        Me.Btn_Powering.Text = "Ship Powering"
        Me.Btn_Powering.UseVisualStyleBackColor = True
        '
        'Btn_Save_Data
        '
        Me.Btn_Save_Data.ForeColor = System.Drawing.Color.Black
        Me.Btn_Save_Data.Location = New System.Drawing.Point(190, 608)
        Me.Btn_Save_Data.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_Save_Data.Name = "Btn_Save_Data"
        Me.Btn_Save_Data.Size = New System.Drawing.Size(120, 43)
        Me.Btn_Save_Data.TabIndex = 291
        Me.Btn_Save_Data.Text = "Save Data"
        Me.Btn_Save_Data.UseVisualStyleBackColor = True
        '
        'TxtDimension
        '
        Me.TxtDimension.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtDimension.BackColor = System.Drawing.Color.Black
        Me.TxtDimension.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDimension.ForeColor = System.Drawing.Color.Lime
        Me.TxtDimension.Location = New System.Drawing.Point(18, 35)
        Me.TxtDimension.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtDimension.Multiline = True
        Me.TxtDimension.Name = "TxtDimension"
        Me.TxtDimension.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtDimension.Size = New System.Drawing.Size(619, 550)
        Me.TxtDimension.TabIndex = 281
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.White
        Me.Label22.Location = New System.Drawing.Point(25, 120)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(128, 17)
        Me.Label22.TabIndex = 287
        Me.Label22.Text = "Output file address"
        '
        'Txt_Output_Address
        '
        Me.Txt_Output_Address.BackColor = System.Drawing.Color.Black
        Me.Txt_Output_Address.ForeColor = System.Drawing.Color.Lime
        Me.Txt_Output_Address.Location = New System.Drawing.Point(29, 140)
        Me.Txt_Output_Address.Margin = New System.Windows.Forms.Padding(4)
        Me.Txt_Output_Address.Multiline = True
        Me.Txt_Output_Address.Name = "Txt_Output_Address"
        Me.Txt_Output_Address.Size = New System.Drawing.Size(616, 42)
        Me.Txt_Output_Address.TabIndex = 286
        '
        'Txt_Input_Address
        '
        Me.Txt_Input_Address.BackColor = System.Drawing.Color.Black
        Me.Txt_Input_Address.ForeColor = System.Drawing.Color.Lime
        Me.Txt_Input_Address.Location = New System.Drawing.Point(30, 43)
        Me.Txt_Input_Address.Margin = New System.Windows.Forms.Padding(4)
        Me.Txt_Input_Address.Multiline = True
        Me.Txt_Input_Address.Name = "Txt_Input_Address"
        Me.Txt_Input_Address.Size = New System.Drawing.Size(615, 47)
        Me.Txt_Input_Address.TabIndex = 283
        Me.Txt_Input_Address.Text = "D:\Dimension Container Ship.txt"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(25, 18)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(116, 17)
        Me.Label5.TabIndex = 282
        Me.Label5.Text = "Input file address"
        '
        'Ship_Resistance_Powering
        '
        Me.Ship_Resistance_Powering.BackColor = System.Drawing.Color.Black
        Me.Ship_Resistance_Powering.Controls.Add(Me.GBox_Add_Resistance)
        Me.Ship_Resistance_Powering.Controls.Add(Me.GroupBox3)
        Me.Ship_Resistance_Powering.Controls.Add(Me.GBox_Resistance)
        Me.Ship_Resistance_Powering.Location = New System.Drawing.Point(4, 26)
        Me.Ship_Resistance_Powering.Margin = New System.Windows.Forms.Padding(4)
        Me.Ship_Resistance_Powering.Name = "Ship_Resistance_Powering"
        Me.Ship_Resistance_Powering.Padding = New System.Windows.Forms.Padding(4)
        Me.Ship_Resistance_Powering.Size = New System.Drawing.Size(1342, 695)
        Me.Ship_Resistance_Powering.TabIndex = 1
        Me.Ship_Resistance_Powering.Text = "Ship Resistance and Powering"
        '
        'GBox_Add_Resistance
        '
        Me.GBox_Add_Resistance.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBox_Add_Resistance.BackColor = System.Drawing.Color.Black
        Me.GBox_Add_Resistance.Controls.Add(Me.Label8)
        Me.GBox_Add_Resistance.Controls.Add(Me.Button3)
        Me.GBox_Add_Resistance.Controls.Add(Me.Label84)
        Me.GBox_Add_Resistance.Controls.Add(Me.PicturePod)
        Me.GBox_Add_Resistance.Controls.Add(Me.LblWhirl)
        Me.GBox_Add_Resistance.Controls.Add(Me.LblInter)
        Me.GBox_Add_Resistance.Controls.Add(Me.LblFin)
        Me.GBox_Add_Resistance.Controls.Add(Me.LblStrut)
        Me.GBox_Add_Resistance.Controls.Add(Me.LblBody)
        Me.GBox_Add_Resistance.Controls.Add(Me.Label79)
        Me.GBox_Add_Resistance.Controls.Add(Me.Label80)
        Me.GBox_Add_Resistance.Controls.Add(Me.Label81)
        Me.GBox_Add_Resistance.Controls.Add(Me.Label82)
        Me.GBox_Add_Resistance.Controls.Add(Me.Label83)
        Me.GBox_Add_Resistance.Controls.Add(Me.TxtRtStrut)
        Me.GBox_Add_Resistance.Controls.Add(Me.TxtRtbody)
        Me.GBox_Add_Resistance.Controls.Add(Me.TxtRtInteraction)
        Me.GBox_Add_Resistance.Controls.Add(Me.TxtRtWhirling)
        Me.GBox_Add_Resistance.Controls.Add(Me.TxtRtFin)
        Me.GBox_Add_Resistance.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBox_Add_Resistance.ForeColor = System.Drawing.Color.White
        Me.GBox_Add_Resistance.Location = New System.Drawing.Point(9, 406)
        Me.GBox_Add_Resistance.Margin = New System.Windows.Forms.Padding(4)
        Me.GBox_Add_Resistance.Name = "GBox_Add_Resistance"
        Me.GBox_Add_Resistance.Padding = New System.Windows.Forms.Padding(4)
        Me.GBox_Add_Resistance.Size = New System.Drawing.Size(920, 282)
        Me.GBox_Add_Resistance.TabIndex = 242
        Me.GBox_Add_Resistance.TabStop = False
        Me.GBox_Add_Resistance.Text = "Podded Resistances"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Black
        Me.Label8.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(708, 20)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.MinimumSize = New System.Drawing.Size(20, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 19)
        Me.Label8.TabIndex = 291
        Me.Label8.Text = "kN"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.Location = New System.Drawing.Point(559, 227)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(332, 41)
        Me.Button3.TabIndex = 271
        Me.Button3.Text = "Podded Data"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label84
        '
        Me.Label84.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label84.AutoSize = True
        Me.Label84.BackColor = System.Drawing.Color.Black
        Me.Label84.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label84.ForeColor = System.Drawing.Color.Transparent
        Me.Label84.Location = New System.Drawing.Point(824, 21)
        Me.Label84.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label84.MinimumSize = New System.Drawing.Size(20, 0)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(23, 19)
        Me.Label84.TabIndex = 243
        Me.Label84.Text = "%"
        Me.Label84.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PicturePod
        '
        Me.PicturePod.BackColor = System.Drawing.Color.Black
        Me.PicturePod.Location = New System.Drawing.Point(59, 29)
        Me.PicturePod.Margin = New System.Windows.Forms.Padding(4)
        Me.PicturePod.Name = "PicturePod"
        Me.PicturePod.Size = New System.Drawing.Size(376, 238)
        Me.PicturePod.TabIndex = 243
        Me.PicturePod.TabStop = False
        '
        'LblWhirl
        '
        Me.LblWhirl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblWhirl.AutoSize = True
        Me.LblWhirl.BackColor = System.Drawing.Color.Pink
        Me.LblWhirl.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblWhirl.ForeColor = System.Drawing.Color.Black
        Me.LblWhirl.Location = New System.Drawing.Point(805, 180)
        Me.LblWhirl.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblWhirl.MinimumSize = New System.Drawing.Size(53, 25)
        Me.LblWhirl.Name = "LblWhirl"
        Me.LblWhirl.Size = New System.Drawing.Size(53, 25)
        Me.LblWhirl.TabIndex = 242
        Me.LblWhirl.Text = "0"
        Me.LblWhirl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblInter
        '
        Me.LblInter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblInter.AutoSize = True
        Me.LblInter.BackColor = System.Drawing.Color.Green
        Me.LblInter.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblInter.ForeColor = System.Drawing.Color.Black
        Me.LblInter.Location = New System.Drawing.Point(805, 149)
        Me.LblInter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblInter.MinimumSize = New System.Drawing.Size(53, 25)
        Me.LblInter.Name = "LblInter"
        Me.LblInter.Size = New System.Drawing.Size(53, 25)
        Me.LblInter.TabIndex = 241
        Me.LblInter.Text = "0"
        Me.LblInter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblFin
        '
        Me.LblFin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblFin.AutoSize = True
        Me.LblFin.BackColor = System.Drawing.Color.Red
        Me.LblFin.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFin.ForeColor = System.Drawing.Color.Black
        Me.LblFin.Location = New System.Drawing.Point(805, 121)
        Me.LblFin.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblFin.MinimumSize = New System.Drawing.Size(53, 25)
        Me.LblFin.Name = "LblFin"
        Me.LblFin.Size = New System.Drawing.Size(53, 25)
        Me.LblFin.TabIndex = 240
        Me.LblFin.Text = "0"
        Me.LblFin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblStrut
        '
        Me.LblStrut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblStrut.AutoSize = True
        Me.LblStrut.BackColor = System.Drawing.Color.Blue
        Me.LblStrut.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblStrut.ForeColor = System.Drawing.Color.Black
        Me.LblStrut.Location = New System.Drawing.Point(805, 54)
        Me.LblStrut.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblStrut.MinimumSize = New System.Drawing.Size(53, 25)
        Me.LblStrut.Name = "LblStrut"
        Me.LblStrut.Size = New System.Drawing.Size(53, 25)
        Me.LblStrut.TabIndex = 237
        Me.LblStrut.Text = "0"
        Me.LblStrut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblBody
        '
        Me.LblBody.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblBody.AutoSize = True
        Me.LblBody.BackColor = System.Drawing.Color.Yellow
        Me.LblBody.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBody.ForeColor = System.Drawing.Color.Black
        Me.LblBody.Location = New System.Drawing.Point(805, 87)
        Me.LblBody.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblBody.MinimumSize = New System.Drawing.Size(53, 25)
        Me.LblBody.Name = "LblBody"
        Me.LblBody.Size = New System.Drawing.Size(53, 25)
        Me.LblBody.TabIndex = 238
        Me.LblBody.Text = "0"
        Me.LblBody.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label79
        '
        Me.Label79.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label79.AutoSize = True
        Me.Label79.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.ForeColor = System.Drawing.Color.LightGray
        Me.Label79.Location = New System.Drawing.Point(555, 185)
        Me.Label79.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(70, 19)
        Me.Label79.TabIndex = 106
        Me.Label79.Text = "Whirling"
        '
        'Label80
        '
        Me.Label80.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.ForeColor = System.Drawing.Color.LightGray
        Me.Label80.Location = New System.Drawing.Point(555, 58)
        Me.Label80.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(42, 19)
        Me.Label80.TabIndex = 89
        Me.Label80.Text = "Strut"
        '
        'Label81
        '
        Me.Label81.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label81.AutoSize = True
        Me.Label81.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.ForeColor = System.Drawing.Color.LightGray
        Me.Label81.Location = New System.Drawing.Point(555, 154)
        Me.Label81.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(83, 19)
        Me.Label81.TabIndex = 90
        Me.Label81.Text = "Interaction"
        '
        'Label82
        '
        Me.Label82.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label82.AutoSize = True
        Me.Label82.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label82.ForeColor = System.Drawing.Color.LightGray
        Me.Label82.Location = New System.Drawing.Point(555, 92)
        Me.Label82.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(45, 19)
        Me.Label82.TabIndex = 92
        Me.Label82.Text = "Body"
        '
        'Label83
        '
        Me.Label83.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label83.AutoSize = True
        Me.Label83.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label83.ForeColor = System.Drawing.Color.LightGray
        Me.Label83.Location = New System.Drawing.Point(555, 123)
        Me.Label83.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(31, 19)
        Me.Label83.TabIndex = 96
        Me.Label83.Text = "Fin"
        '
        'TxtRtStrut
        '
        Me.TxtRtStrut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRtStrut.BackColor = System.Drawing.Color.Blue
        Me.TxtRtStrut.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRtStrut.ForeColor = System.Drawing.Color.Black
        Me.TxtRtStrut.Location = New System.Drawing.Point(687, 54)
        Me.TxtRtStrut.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtRtStrut.Name = "TxtRtStrut"
        Me.TxtRtStrut.Size = New System.Drawing.Size(79, 26)
        Me.TxtRtStrut.TabIndex = 34
        '
        'TxtRtbody
        '
        Me.TxtRtbody.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRtbody.BackColor = System.Drawing.Color.Yellow
        Me.TxtRtbody.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRtbody.ForeColor = System.Drawing.Color.Black
        Me.TxtRtbody.Location = New System.Drawing.Point(687, 87)
        Me.TxtRtbody.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtRtbody.Name = "TxtRtbody"
        Me.TxtRtbody.Size = New System.Drawing.Size(79, 26)
        Me.TxtRtbody.TabIndex = 36
        '
        'TxtRtInteraction
        '
        Me.TxtRtInteraction.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRtInteraction.BackColor = System.Drawing.Color.Green
        Me.TxtRtInteraction.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRtInteraction.ForeColor = System.Drawing.Color.Black
        Me.TxtRtInteraction.Location = New System.Drawing.Point(687, 149)
        Me.TxtRtInteraction.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtRtInteraction.Name = "TxtRtInteraction"
        Me.TxtRtInteraction.Size = New System.Drawing.Size(79, 26)
        Me.TxtRtInteraction.TabIndex = 40
        '
        'TxtRtWhirling
        '
        Me.TxtRtWhirling.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRtWhirling.BackColor = System.Drawing.Color.Pink
        Me.TxtRtWhirling.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRtWhirling.ForeColor = System.Drawing.Color.Black
        Me.TxtRtWhirling.Location = New System.Drawing.Point(687, 180)
        Me.TxtRtWhirling.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtRtWhirling.Name = "TxtRtWhirling"
        Me.TxtRtWhirling.Size = New System.Drawing.Size(79, 26)
        Me.TxtRtWhirling.TabIndex = 42
        '
        'TxtRtFin
        '
        Me.TxtRtFin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRtFin.BackColor = System.Drawing.Color.Red
        Me.TxtRtFin.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRtFin.ForeColor = System.Drawing.Color.Black
        Me.TxtRtFin.Location = New System.Drawing.Point(687, 119)
        Me.TxtRtFin.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtRtFin.Name = "TxtRtFin"
        Me.TxtRtFin.Size = New System.Drawing.Size(79, 26)
        Me.TxtRtFin.TabIndex = 38
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = System.Drawing.Color.Black
        Me.GroupBox3.Controls.Add(Me.GBoxHull_Eff)
        Me.GroupBox3.Controls.Add(Me.GroupBox2)
        Me.GroupBox3.Controls.Add(Me.GBoxMCR)
        Me.GroupBox3.Font = New System.Drawing.Font("Times New Roman", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.White
        Me.GroupBox3.Location = New System.Drawing.Point(949, 21)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Size = New System.Drawing.Size(373, 666)
        Me.GroupBox3.TabIndex = 294
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Propeller Information"
        '
        'GBoxHull_Eff
        '
        Me.GBoxHull_Eff.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBoxHull_Eff.BackColor = System.Drawing.Color.Black
        Me.GBoxHull_Eff.Controls.Add(Me.Label15)
        Me.GBoxHull_Eff.Controls.Add(Me.TxtHull)
        Me.GBoxHull_Eff.Controls.Add(Me.TxtWake)
        Me.GBoxHull_Eff.Controls.Add(Me.TxtThd)
        Me.GBoxHull_Eff.Controls.Add(Me.TxtEi)
        Me.GBoxHull_Eff.Controls.Add(Me.Label31)
        Me.GBoxHull_Eff.Controls.Add(Me.Lbl1t)
        Me.GBoxHull_Eff.Controls.Add(Me.Label42)
        Me.GBoxHull_Eff.Controls.Add(Me.Label43)
        Me.GBoxHull_Eff.Controls.Add(Me.Label19)
        Me.GBoxHull_Eff.Controls.Add(Me.TxtEta_O)
        Me.GBoxHull_Eff.Controls.Add(Me.TxtEta_R)
        Me.GBoxHull_Eff.Font = New System.Drawing.Font("Times New Roman", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBoxHull_Eff.ForeColor = System.Drawing.Color.White
        Me.GBoxHull_Eff.Location = New System.Drawing.Point(16, 58)
        Me.GBoxHull_Eff.Margin = New System.Windows.Forms.Padding(4)
        Me.GBoxHull_Eff.Name = "GBoxHull_Eff"
        Me.GBoxHull_Eff.Padding = New System.Windows.Forms.Padding(4)
        Me.GBoxHull_Eff.Size = New System.Drawing.Size(340, 121)
        Me.GBoxHull_Eff.TabIndex = 276
        Me.GBoxHull_Eff.TabStop = False
        Me.GBoxHull_Eff.Text = "Ship Efficiency"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Black
        Me.Label15.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(7, 31)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.MinimumSize = New System.Drawing.Size(53, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(65, 19)
        Me.Label15.TabIndex = 252
        Me.Label15.Text = "Hull.Eff"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtHull
        '
        Me.TxtHull.BackColor = System.Drawing.Color.Peru
        Me.TxtHull.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHull.ForeColor = System.Drawing.Color.Black
        Me.TxtHull.Location = New System.Drawing.Point(77, 27)
        Me.TxtHull.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtHull.Name = "TxtHull"
        Me.TxtHull.Size = New System.Drawing.Size(79, 26)
        Me.TxtHull.TabIndex = 240
        Me.TxtHull.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtWake
        '
        Me.TxtWake.BackColor = System.Drawing.Color.Peru
        Me.TxtWake.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWake.ForeColor = System.Drawing.Color.Black
        Me.TxtWake.Location = New System.Drawing.Point(77, 86)
        Me.TxtWake.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtWake.Name = "TxtWake"
        Me.TxtWake.Size = New System.Drawing.Size(79, 26)
        Me.TxtWake.TabIndex = 86
        Me.TxtWake.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtThd
        '
        Me.TxtThd.BackColor = System.Drawing.Color.Peru
        Me.TxtThd.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtThd.ForeColor = System.Drawing.Color.Black
        Me.TxtThd.Location = New System.Drawing.Point(247, 27)
        Me.TxtThd.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtThd.Name = "TxtThd"
        Me.TxtThd.Size = New System.Drawing.Size(79, 26)
        Me.TxtThd.TabIndex = 8
        Me.TxtThd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtEi
        '
        Me.TxtEi.BackColor = System.Drawing.Color.Peru
        Me.TxtEi.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtEi.ForeColor = System.Drawing.Color.Black
        Me.TxtEi.Location = New System.Drawing.Point(77, 57)
        Me.TxtEi.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtEi.Name = "TxtEi"
        Me.TxtEi.Size = New System.Drawing.Size(79, 26)
        Me.TxtEi.TabIndex = 10
        Me.TxtEi.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Black
        Me.Label31.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.White
        Me.Label31.Location = New System.Drawing.Point(167, 90)
        Me.Label31.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label31.MinimumSize = New System.Drawing.Size(53, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(60, 19)
        Me.Label31.TabIndex = 252
        Me.Label31.Text = "Rot.Eff"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl1t
        '
        Me.Lbl1t.AutoSize = True
        Me.Lbl1t.BackColor = System.Drawing.Color.Black
        Me.Lbl1t.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1t.ForeColor = System.Drawing.Color.White
        Me.Lbl1t.Location = New System.Drawing.Point(167, 31)
        Me.Lbl1t.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl1t.MaximumSize = New System.Drawing.Size(73, 0)
        Me.Lbl1t.Name = "Lbl1t"
        Me.Lbl1t.Size = New System.Drawing.Size(41, 19)
        Me.Lbl1t.TabIndex = 44
        Me.Lbl1t.Text = "1-Td"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.Color.Black
        Me.Label42.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.White
        Me.Label42.Location = New System.Drawing.Point(7, 90)
        Me.Label42.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label42.MaximumSize = New System.Drawing.Size(67, 0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(53, 19)
        Me.Label42.TabIndex = 28
        Me.Label42.Text = "1-Wm"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.Black
        Me.Label43.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.White
        Me.Label43.Location = New System.Drawing.Point(7, 57)
        Me.Label43.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label43.MaximumSize = New System.Drawing.Size(80, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(24, 19)
        Me.Label43.TabIndex = 45
        Me.Label43.Text = "Ei"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Black
        Me.Label19.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(167, 60)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.MinimumSize = New System.Drawing.Size(53, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(55, 19)
        Me.Label19.TabIndex = 252
        Me.Label19.Text = "Op.Eff"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtEta_O
        '
        Me.TxtEta_O.BackColor = System.Drawing.Color.Peru
        Me.TxtEta_O.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtEta_O.ForeColor = System.Drawing.Color.Black
        Me.TxtEta_O.Location = New System.Drawing.Point(247, 57)
        Me.TxtEta_O.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtEta_O.Name = "TxtEta_O"
        Me.TxtEta_O.Size = New System.Drawing.Size(79, 26)
        Me.TxtEta_O.TabIndex = 68
        Me.TxtEta_O.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtEta_R
        '
        Me.TxtEta_R.BackColor = System.Drawing.Color.Peru
        Me.TxtEta_R.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtEta_R.ForeColor = System.Drawing.Color.Black
        Me.TxtEta_R.Location = New System.Drawing.Point(247, 86)
        Me.TxtEta_R.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtEta_R.Name = "TxtEta_R"
        Me.TxtEta_R.Size = New System.Drawing.Size(79, 26)
        Me.TxtEta_R.TabIndex = 4
        Me.TxtEta_R.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.TxtAdj)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.TxtDp)
        Me.GroupBox2.Controls.Add(Me.TxtAE)
        Me.GroupBox2.Controls.Add(Me.TxtPd)
        Me.GroupBox2.Font = New System.Drawing.Font("Times New Roman", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.White
        Me.GroupBox2.Location = New System.Drawing.Point(16, 262)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(340, 146)
        Me.GroupBox2.TabIndex = 293
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Propeller Information"
        '
        'Label27
        '
        Me.Label27.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Black
        Me.Label27.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.White
        Me.Label27.Location = New System.Drawing.Point(7, 116)
        Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label27.MinimumSize = New System.Drawing.Size(53, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(202, 19)
        Me.Label27.TabIndex = 295
        Me.Label27.Text = "Propeller working condition"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Black
        Me.Label26.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.White
        Me.Label26.Location = New System.Drawing.Point(7, 86)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.MinimumSize = New System.Drawing.Size(53, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(177, 19)
        Me.Label26.TabIndex = 254
        Me.Label26.Text = "Propeller expanded ratio"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtAdj
        '
        Me.TxtAdj.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtAdj.BackColor = System.Drawing.Color.Peru
        Me.TxtAdj.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAdj.ForeColor = System.Drawing.Color.Black
        Me.TxtAdj.Location = New System.Drawing.Point(231, 112)
        Me.TxtAdj.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtAdj.Name = "TxtAdj"
        Me.TxtAdj.Size = New System.Drawing.Size(95, 26)
        Me.TxtAdj.TabIndex = 294
        Me.TxtAdj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Black
        Me.Label25.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.White
        Me.Label25.Location = New System.Drawing.Point(7, 57)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.MinimumSize = New System.Drawing.Size(53, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(148, 19)
        Me.Label25.TabIndex = 253
        Me.Label25.Text = "Propeller pitch ratio"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Black
        Me.Label24.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.White
        Me.Label24.Location = New System.Drawing.Point(7, 27)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.MinimumSize = New System.Drawing.Size(53, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(142, 19)
        Me.Label24.TabIndex = 252
        Me.Label24.Text = "Propeller Diameter"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtDp
        '
        Me.TxtDp.BackColor = System.Drawing.Color.Peru
        Me.TxtDp.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDp.ForeColor = System.Drawing.Color.Black
        Me.TxtDp.Location = New System.Drawing.Point(231, 23)
        Me.TxtDp.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtDp.Name = "TxtDp"
        Me.TxtDp.Size = New System.Drawing.Size(95, 26)
        Me.TxtDp.TabIndex = 240
        Me.TxtDp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtAE
        '
        Me.TxtAE.BackColor = System.Drawing.Color.Peru
        Me.TxtAE.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAE.ForeColor = System.Drawing.Color.Black
        Me.TxtAE.Location = New System.Drawing.Point(231, 82)
        Me.TxtAE.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtAE.Name = "TxtAE"
        Me.TxtAE.Size = New System.Drawing.Size(95, 26)
        Me.TxtAE.TabIndex = 86
        Me.TxtAE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtPd
        '
        Me.TxtPd.BackColor = System.Drawing.Color.Peru
        Me.TxtPd.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPd.ForeColor = System.Drawing.Color.Black
        Me.TxtPd.Location = New System.Drawing.Point(231, 53)
        Me.TxtPd.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtPd.Name = "TxtPd"
        Me.TxtPd.Size = New System.Drawing.Size(95, 26)
        Me.TxtPd.TabIndex = 10
        Me.TxtPd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GBoxMCR
        '
        Me.GBoxMCR.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBoxMCR.BackColor = System.Drawing.Color.Black
        Me.GBoxMCR.Controls.Add(Me.Label14)
        Me.GBoxMCR.Controls.Add(Me.Label10)
        Me.GBoxMCR.Controls.Add(Me.Label9)
        Me.GBoxMCR.Controls.Add(Me.TxtR15)
        Me.GBoxMCR.Controls.Add(Me.TxtRNOR)
        Me.GBoxMCR.Controls.Add(Me.TxtV15)
        Me.GBoxMCR.Controls.Add(Me.Txt15MCR)
        Me.GBoxMCR.Controls.Add(Me.TxtVNOR)
        Me.GBoxMCR.Controls.Add(Me.Label52)
        Me.GBoxMCR.Controls.Add(Me.Label4)
        Me.GBoxMCR.Controls.Add(Me.TxtNOR)
        Me.GBoxMCR.Controls.Add(Me.TxtRMCR)
        Me.GBoxMCR.Controls.Add(Me.Label54)
        Me.GBoxMCR.Controls.Add(Me.TxtVMCR)
        Me.GBoxMCR.Controls.Add(Me.TxtMCR)
        Me.GBoxMCR.Font = New System.Drawing.Font("Times New Roman", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBoxMCR.ForeColor = System.Drawing.Color.White
        Me.GBoxMCR.Location = New System.Drawing.Point(16, 477)
        Me.GBoxMCR.Margin = New System.Windows.Forms.Padding(4)
        Me.GBoxMCR.Name = "GBoxMCR"
        Me.GBoxMCR.Padding = New System.Windows.Forms.Padding(4)
        Me.GBoxMCR.Size = New System.Drawing.Size(340, 145)
        Me.GBoxMCR.TabIndex = 291
        Me.GBoxMCR.TabStop = False
        Me.GBoxMCR.Text = "Powering"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Black
        Me.Label14.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(271, 17)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.MinimumSize = New System.Drawing.Size(20, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(36, 19)
        Me.Label14.TabIndex = 264
        Me.Label14.Text = "rpm"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Black
        Me.Label10.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(188, 17)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.MinimumSize = New System.Drawing.Size(20, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(39, 19)
        Me.Label10.TabIndex = 263
        Me.Label10.Text = "knot"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Black
        Me.Label9.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(107, 17)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.MinimumSize = New System.Drawing.Size(20, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(42, 19)
        Me.Label9.TabIndex = 262
        Me.Label9.Text = "BHP"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtR15
        '
        Me.TxtR15.BackColor = System.Drawing.Color.Peru
        Me.TxtR15.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtR15.ForeColor = System.Drawing.Color.Black
        Me.TxtR15.Location = New System.Drawing.Point(253, 101)
        Me.TxtR15.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtR15.Name = "TxtR15"
        Me.TxtR15.Size = New System.Drawing.Size(72, 26)
        Me.TxtR15.TabIndex = 261
        Me.TxtR15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtRNOR
        '
        Me.TxtRNOR.BackColor = System.Drawing.Color.Peru
        Me.TxtRNOR.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRNOR.ForeColor = System.Drawing.Color.Black
        Me.TxtRNOR.Location = New System.Drawing.Point(253, 71)
        Me.TxtRNOR.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtRNOR.Name = "TxtRNOR"
        Me.TxtRNOR.Size = New System.Drawing.Size(72, 26)
        Me.TxtRNOR.TabIndex = 255
        Me.TxtRNOR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtV15
        '
        Me.TxtV15.BackColor = System.Drawing.Color.Peru
        Me.TxtV15.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtV15.ForeColor = System.Drawing.Color.Black
        Me.TxtV15.Location = New System.Drawing.Point(173, 101)
        Me.TxtV15.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtV15.Name = "TxtV15"
        Me.TxtV15.Size = New System.Drawing.Size(72, 26)
        Me.TxtV15.TabIndex = 260
        Me.TxtV15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt15MCR
        '
        Me.Txt15MCR.BackColor = System.Drawing.Color.Peru
        Me.Txt15MCR.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt15MCR.ForeColor = System.Drawing.Color.Black
        Me.Txt15MCR.Location = New System.Drawing.Point(93, 100)
        Me.Txt15MCR.Margin = New System.Windows.Forms.Padding(4)
        Me.Txt15MCR.Name = "Txt15MCR"
        Me.Txt15MCR.Size = New System.Drawing.Size(72, 26)
        Me.Txt15MCR.TabIndex = 249
        Me.Txt15MCR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtVNOR
        '
        Me.TxtVNOR.BackColor = System.Drawing.Color.Peru
        Me.TxtVNOR.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtVNOR.ForeColor = System.Drawing.Color.Black
        Me.TxtVNOR.Location = New System.Drawing.Point(173, 71)
        Me.TxtVNOR.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtVNOR.Name = "TxtVNOR"
        Me.TxtVNOR.Size = New System.Drawing.Size(72, 26)
        Me.TxtVNOR.TabIndex = 259
        Me.TxtVNOR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.Color.Black
        Me.Label52.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ForeColor = System.Drawing.Color.White
        Me.Label52.Location = New System.Drawing.Point(7, 103)
        Me.Label52.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label52.MinimumSize = New System.Drawing.Size(53, 0)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(78, 19)
        Me.Label52.TabIndex = 252
        Me.Label52.Text = "15%MCR"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Black
        Me.Label4.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(7, 47)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.MinimumSize = New System.Drawing.Size(53, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 19)
        Me.Label4.TabIndex = 258
        Me.Label4.Text = "MCR"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtNOR
        '
        Me.TxtNOR.BackColor = System.Drawing.Color.Peru
        Me.TxtNOR.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNOR.ForeColor = System.Drawing.Color.Black
        Me.TxtNOR.Location = New System.Drawing.Point(93, 71)
        Me.TxtNOR.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtNOR.Name = "TxtNOR"
        Me.TxtNOR.Size = New System.Drawing.Size(72, 26)
        Me.TxtNOR.TabIndex = 247
        Me.TxtNOR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtRMCR
        '
        Me.TxtRMCR.BackColor = System.Drawing.Color.Peru
        Me.TxtRMCR.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRMCR.ForeColor = System.Drawing.Color.Black
        Me.TxtRMCR.Location = New System.Drawing.Point(253, 42)
        Me.TxtRMCR.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtRMCR.Name = "TxtRMCR"
        Me.TxtRMCR.Size = New System.Drawing.Size(72, 26)
        Me.TxtRMCR.TabIndex = 257
        Me.TxtRMCR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.BackColor = System.Drawing.Color.Black
        Me.Label54.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.White
        Me.Label54.Location = New System.Drawing.Point(7, 75)
        Me.Label54.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label54.MinimumSize = New System.Drawing.Size(53, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(61, 19)
        Me.Label54.TabIndex = 251
        Me.Label54.Text = "Normal"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtVMCR
        '
        Me.TxtVMCR.BackColor = System.Drawing.Color.Peru
        Me.TxtVMCR.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtVMCR.ForeColor = System.Drawing.Color.Black
        Me.TxtVMCR.Location = New System.Drawing.Point(173, 42)
        Me.TxtVMCR.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtVMCR.Name = "TxtVMCR"
        Me.TxtVMCR.Size = New System.Drawing.Size(72, 26)
        Me.TxtVMCR.TabIndex = 254
        Me.TxtVMCR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtMCR
        '
        Me.TxtMCR.BackColor = System.Drawing.Color.Peru
        Me.TxtMCR.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMCR.ForeColor = System.Drawing.Color.Black
        Me.TxtMCR.Location = New System.Drawing.Point(93, 42)
        Me.TxtMCR.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtMCR.Name = "TxtMCR"
        Me.TxtMCR.Size = New System.Drawing.Size(72, 26)
        Me.TxtMCR.TabIndex = 248
        Me.TxtMCR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GBox_Resistance
        '
        Me.GBox_Resistance.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBox_Resistance.BackColor = System.Drawing.Color.Black
        Me.GBox_Resistance.Controls.Add(Me.Label7)
        Me.GBox_Resistance.Controls.Add(Me.Btn_Per_Resistances)
        Me.GBox_Resistance.Controls.Add(Me.PictureResistance)
        Me.GBox_Resistance.Controls.Add(Me.TxtCf)
        Me.GBox_Resistance.Controls.Add(Me.Label3)
        Me.GBox_Resistance.Controls.Add(Me.Label13)
        Me.GBox_Resistance.Controls.Add(Me.Label2)
        Me.GBox_Resistance.Controls.Add(Me.LblDcf)
        Me.GBox_Resistance.Controls.Add(Me.TxtRwave)
        Me.GBox_Resistance.Controls.Add(Me.TxtRDelta)
        Me.GBox_Resistance.Controls.Add(Me.LblAdd)
        Me.GBox_Resistance.Controls.Add(Me.Label1)
        Me.GBox_Resistance.Controls.Add(Me.TxtRFriction)
        Me.GBox_Resistance.Controls.Add(Me.LblCw)
        Me.GBox_Resistance.Controls.Add(Me.TxtRAdd)
        Me.GBox_Resistance.Controls.Add(Me.TxtDCf)
        Me.GBox_Resistance.Controls.Add(Me.Label11)
        Me.GBox_Resistance.Controls.Add(Me.Label21)
        Me.GBox_Resistance.Controls.Add(Me.LblCf)
        Me.GBox_Resistance.Controls.Add(Me.TxtCw)
        Me.GBox_Resistance.Controls.Add(Me.Label12)
        Me.GBox_Resistance.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBox_Resistance.ForeColor = System.Drawing.Color.White
        Me.GBox_Resistance.Location = New System.Drawing.Point(9, 11)
        Me.GBox_Resistance.Margin = New System.Windows.Forms.Padding(4)
        Me.GBox_Resistance.Name = "GBox_Resistance"
        Me.GBox_Resistance.Padding = New System.Windows.Forms.Padding(4)
        Me.GBox_Resistance.Size = New System.Drawing.Size(920, 372)
        Me.GBox_Resistance.TabIndex = 245
        Me.GBox_Resistance.TabStop = False
        Me.GBox_Resistance.Text = "Total Resistance Components"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Black
        Me.Label7.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(551, 238)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.MinimumSize = New System.Drawing.Size(53, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(121, 19)
        Me.Label7.TabIndex = 293
        Me.Label7.Text = "Other resistance"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Btn_Per_Resistances
        '
        Me.Btn_Per_Resistances.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Per_Resistances.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Per_Resistances.ForeColor = System.Drawing.Color.Black
        Me.Btn_Per_Resistances.Location = New System.Drawing.Point(559, 310)
        Me.Btn_Per_Resistances.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_Per_Resistances.Name = "Btn_Per_Resistances"
        Me.Btn_Per_Resistances.Size = New System.Drawing.Size(332, 41)
        Me.Btn_Per_Resistances.TabIndex = 292
        Me.Btn_Per_Resistances.Text = "Percentage (%) of Resistances"
        Me.Btn_Per_Resistances.UseVisualStyleBackColor = True
        '
        'PictureResistance
        '
        Me.PictureResistance.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureResistance.BackColor = System.Drawing.Color.Black
        Me.PictureResistance.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.PictureResistance.Location = New System.Drawing.Point(59, 36)
        Me.PictureResistance.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureResistance.Name = "PictureResistance"
        Me.PictureResistance.Size = New System.Drawing.Size(376, 305)
        Me.PictureResistance.TabIndex = 244
        Me.PictureResistance.TabStop = False
        '
        'TxtCf
        '
        Me.TxtCf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtCf.BackColor = System.Drawing.Color.Peru
        Me.TxtCf.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCf.ForeColor = System.Drawing.Color.Black
        Me.TxtCf.Location = New System.Drawing.Point(739, 33)
        Me.TxtCf.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtCf.Name = "TxtCf"
        Me.TxtCf.Size = New System.Drawing.Size(149, 26)
        Me.TxtCf.TabIndex = 86
        Me.TxtCf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Black
        Me.Label3.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(551, 180)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.MinimumSize = New System.Drawing.Size(53, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(116, 19)
        Me.Label3.TabIndex = 252
        Me.Label3.Text = "Coeff.wave rest"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(620, 141)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(74, 19)
        Me.Label13.TabIndex = 44
        Me.Label13.Text = "kN and %"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Black
        Me.Label2.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(551, 36)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.MinimumSize = New System.Drawing.Size(53, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(147, 19)
        Me.Label2.TabIndex = 252
        Me.Label2.Text = "Coeff.friction resist"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblDcf
        '
        Me.LblDcf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblDcf.AutoSize = True
        Me.LblDcf.BackColor = System.Drawing.Color.Blue
        Me.LblDcf.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDcf.ForeColor = System.Drawing.Color.Black
        Me.LblDcf.Location = New System.Drawing.Point(837, 139)
        Me.LblDcf.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblDcf.MinimumSize = New System.Drawing.Size(53, 25)
        Me.LblDcf.Name = "LblDcf"
        Me.LblDcf.Size = New System.Drawing.Size(53, 25)
        Me.LblDcf.TabIndex = 207
        Me.LblDcf.Text = "0"
        Me.LblDcf.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtRwave
        '
        Me.TxtRwave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRwave.BackColor = System.Drawing.Color.Red
        Me.TxtRwave.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRwave.ForeColor = System.Drawing.Color.Black
        Me.TxtRwave.Location = New System.Drawing.Point(739, 207)
        Me.TxtRwave.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtRwave.Name = "TxtRwave"
        Me.TxtRwave.Size = New System.Drawing.Size(92, 26)
        Me.TxtRwave.TabIndex = 289
        Me.TxtRwave.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtRDelta
        '
        Me.TxtRDelta.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRDelta.BackColor = System.Drawing.Color.Blue
        Me.TxtRDelta.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRDelta.ForeColor = System.Drawing.Color.Black
        Me.TxtRDelta.Location = New System.Drawing.Point(739, 138)
        Me.TxtRDelta.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtRDelta.Name = "TxtRDelta"
        Me.TxtRDelta.Size = New System.Drawing.Size(92, 26)
        Me.TxtRDelta.TabIndex = 287
        Me.TxtRDelta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LblAdd
        '
        Me.LblAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblAdd.AutoSize = True
        Me.LblAdd.BackColor = System.Drawing.Color.Green
        Me.LblAdd.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAdd.ForeColor = System.Drawing.Color.Black
        Me.LblAdd.Location = New System.Drawing.Point(837, 260)
        Me.LblAdd.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblAdd.MinimumSize = New System.Drawing.Size(53, 25)
        Me.LblAdd.Name = "LblAdd"
        Me.LblAdd.Size = New System.Drawing.Size(53, 25)
        Me.LblAdd.TabIndex = 236
        Me.LblAdd.Text = "0"
        Me.LblAdd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Black
        Me.Label1.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(551, 108)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.MinimumSize = New System.Drawing.Size(53, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(165, 19)
        Me.Label1.TabIndex = 252
        Me.Label1.Text = "Coeff.Cor friction rest"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtRFriction
        '
        Me.TxtRFriction.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRFriction.BackColor = System.Drawing.Color.Yellow
        Me.TxtRFriction.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRFriction.ForeColor = System.Drawing.Color.Black
        Me.TxtRFriction.Location = New System.Drawing.Point(739, 66)
        Me.TxtRFriction.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtRFriction.Name = "TxtRFriction"
        Me.TxtRFriction.Size = New System.Drawing.Size(92, 26)
        Me.TxtRFriction.TabIndex = 288
        Me.TxtRFriction.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LblCw
        '
        Me.LblCw.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblCw.AutoSize = True
        Me.LblCw.BackColor = System.Drawing.Color.Red
        Me.LblCw.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCw.ForeColor = System.Drawing.Color.Black
        Me.LblCw.Location = New System.Drawing.Point(837, 210)
        Me.LblCw.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblCw.MinimumSize = New System.Drawing.Size(53, 25)
        Me.LblCw.Name = "LblCw"
        Me.LblCw.Size = New System.Drawing.Size(53, 25)
        Me.LblCw.TabIndex = 234
        Me.LblCw.Text = "0"
        Me.LblCw.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtRAdd
        '
        Me.TxtRAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRAdd.BackColor = System.Drawing.Color.Green
        Me.TxtRAdd.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRAdd.ForeColor = System.Drawing.Color.Black
        Me.TxtRAdd.Location = New System.Drawing.Point(739, 258)
        Me.TxtRAdd.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtRAdd.Name = "TxtRAdd"
        Me.TxtRAdd.Size = New System.Drawing.Size(92, 26)
        Me.TxtRAdd.TabIndex = 66
        Me.TxtRAdd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtDCf
        '
        Me.TxtDCf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtDCf.BackColor = System.Drawing.Color.Peru
        Me.TxtDCf.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDCf.ForeColor = System.Drawing.Color.Black
        Me.TxtDCf.Location = New System.Drawing.Point(739, 104)
        Me.TxtDCf.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtDCf.Name = "TxtDCf"
        Me.TxtDCf.Size = New System.Drawing.Size(149, 26)
        Me.TxtDCf.TabIndex = 6
        Me.TxtDCf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(620, 263)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(74, 19)
        Me.Label11.TabIndex = 67
        Me.Label11.Text = "kN and %"
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.White
        Me.Label21.Location = New System.Drawing.Point(620, 211)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(74, 19)
        Me.Label21.TabIndex = 25
        Me.Label21.Text = "kN and %"
        '
        'LblCf
        '
        Me.LblCf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblCf.AutoSize = True
        Me.LblCf.BackColor = System.Drawing.Color.Yellow
        Me.LblCf.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCf.ForeColor = System.Drawing.Color.Black
        Me.LblCf.Location = New System.Drawing.Point(837, 67)
        Me.LblCf.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblCf.MinimumSize = New System.Drawing.Size(53, 25)
        Me.LblCf.Name = "LblCf"
        Me.LblCf.Size = New System.Drawing.Size(53, 25)
        Me.LblCf.TabIndex = 233
        Me.LblCf.Text = "0"
        Me.LblCf.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtCw
        '
        Me.TxtCw.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtCw.BackColor = System.Drawing.Color.Peru
        Me.TxtCw.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCw.ForeColor = System.Drawing.Color.Black
        Me.TxtCw.Location = New System.Drawing.Point(739, 175)
        Me.TxtCw.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtCw.Name = "TxtCw"
        Me.TxtCw.Size = New System.Drawing.Size(149, 26)
        Me.TxtCw.TabIndex = 7
        Me.TxtCw.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(620, 68)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(74, 19)
        Me.Label12.TabIndex = 45
        Me.Label12.Text = "kN and %"
        '
        'Ship_Characteristic
        '
        Me.Ship_Characteristic.BackColor = System.Drawing.Color.Black
        Me.Ship_Characteristic.Controls.Add(Me.Label16)
        Me.Ship_Characteristic.Controls.Add(Me.PoweringView)
        Me.Ship_Characteristic.Controls.Add(Me.GroupPower)
        Me.Ship_Characteristic.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ship_Characteristic.Location = New System.Drawing.Point(4, 26)
        Me.Ship_Characteristic.Margin = New System.Windows.Forms.Padding(4)
        Me.Ship_Characteristic.Name = "Ship_Characteristic"
        Me.Ship_Characteristic.Padding = New System.Windows.Forms.Padding(4)
        Me.Ship_Characteristic.Size = New System.Drawing.Size(1342, 695)
        Me.Ship_Characteristic.TabIndex = 0
        Me.Ship_Characteristic.Text = "Ship Characteristic"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(12, 20)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(1178, 22)
        Me.Label16.TabIndex = 273
        Me.Label16.Text = "Select: friction resistance, wave resistance, effective horse power, hull efficie" & _
            "ncy, open water efficiency, rotative efficiency, engine speed and BHP "
        '
        'PoweringView
        '
        Me.PoweringView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PoweringView.BackColor = System.Drawing.Color.Black
        Me.PoweringView.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PoweringView.ForeColor = System.Drawing.Color.Lime
        Me.PoweringView.FullRowSelect = True
        Me.PoweringView.GridLines = True
        Me.PoweringView.Location = New System.Drawing.Point(7, 50)
        Me.PoweringView.Margin = New System.Windows.Forms.Padding(4)
        Me.PoweringView.Name = "PoweringView"
        Me.PoweringView.Size = New System.Drawing.Size(1327, 170)
        Me.PoweringView.TabIndex = 88
        Me.PoweringView.UseCompatibleStateImageBehavior = False
        '
        'GroupPower
        '
        Me.GroupPower.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupPower.BackColor = System.Drawing.Color.Black
        Me.GroupPower.Controls.Add(Me.CmbCurve)
        Me.GroupPower.Controls.Add(Me.PictureMarker)
        Me.GroupPower.Controls.Add(Me.Btn_Clear)
        Me.GroupPower.Controls.Add(Me.Btn_View_Characteristic)
        Me.GroupPower.Controls.Add(Me.Power_X)
        Me.GroupPower.Controls.Add(Me.Power_Y)
        Me.GroupPower.Controls.Add(Me.PowerXaxe)
        Me.GroupPower.Controls.Add(Me.PowerTitle)
        Me.GroupPower.Controls.Add(Me.PowerYaxe)
        Me.GroupPower.Controls.Add(Me.PicturePowering)
        Me.GroupPower.Location = New System.Drawing.Point(6, 241)
        Me.GroupPower.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupPower.Name = "GroupPower"
        Me.GroupPower.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupPower.Size = New System.Drawing.Size(1328, 446)
        Me.GroupPower.TabIndex = 246
        Me.GroupPower.TabStop = False
        '
        'CmbCurve
        '
        Me.CmbCurve.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbCurve.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbCurve.FormattingEnabled = True
        Me.CmbCurve.Items.AddRange(New Object() {"Friction resistance", "Wave resistance", "Effective horse power", "Hull efficiency", "Open water efficiency", "Rotative efficiency", "Engine speed", "Break horse power"})
        Me.CmbCurve.Location = New System.Drawing.Point(993, 403)
        Me.CmbCurve.Margin = New System.Windows.Forms.Padding(4)
        Me.CmbCurve.Name = "CmbCurve"
        Me.CmbCurve.Size = New System.Drawing.Size(184, 27)
        Me.CmbCurve.TabIndex = 296
        '
        'PictureMarker
        '
        Me.PictureMarker.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PictureMarker.BackgroundImage = CType(resources.GetObject("PictureMarker.BackgroundImage"), System.Drawing.Image)
        Me.PictureMarker.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureMarker.Location = New System.Drawing.Point(513, 160)
        Me.PictureMarker.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureMarker.Name = "PictureMarker"
        Me.PictureMarker.Size = New System.Drawing.Size(68, 107)
        Me.PictureMarker.TabIndex = 295
        Me.PictureMarker.TabStop = False
        Me.PictureMarker.Visible = False
        '
        'Btn_Clear
        '
        Me.Btn_Clear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Clear.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Clear.ForeColor = System.Drawing.Color.Black
        Me.Btn_Clear.Location = New System.Drawing.Point(845, 400)
        Me.Btn_Clear.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_Clear.Name = "Btn_Clear"
        Me.Btn_Clear.Size = New System.Drawing.Size(140, 31)
        Me.Btn_Clear.TabIndex = 294
        Me.Btn_Clear.Text = "Clear"
        Me.Btn_Clear.UseVisualStyleBackColor = True
        '
        'Btn_View_Characteristic
        '
        Me.Btn_View_Characteristic.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_View_Characteristic.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_View_Characteristic.ForeColor = System.Drawing.Color.Black
        Me.Btn_View_Characteristic.Location = New System.Drawing.Point(1185, 403)
        Me.Btn_View_Characteristic.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_View_Characteristic.Name = "Btn_View_Characteristic"
        Me.Btn_View_Characteristic.Size = New System.Drawing.Size(129, 31)
        Me.Btn_View_Characteristic.TabIndex = 293
        Me.Btn_View_Characteristic.Text = "View Graphic"
        Me.Btn_View_Characteristic.UseVisualStyleBackColor = True
        '
        'Power_X
        '
        Me.Power_X.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Power_X.BackColor = System.Drawing.Color.Black
        Me.Power_X.Location = New System.Drawing.Point(88, 60)
        Me.Power_X.Margin = New System.Windows.Forms.Padding(4)
        Me.Power_X.Name = "Power_X"
        Me.Power_X.Size = New System.Drawing.Size(1189, 25)
        Me.Power_X.TabIndex = 288
        '
        'Power_Y
        '
        Me.Power_Y.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Power_Y.BackColor = System.Drawing.Color.Black
        Me.Power_Y.ForeColor = System.Drawing.Color.White
        Me.Power_Y.Location = New System.Drawing.Point(39, 94)
        Me.Power_Y.Margin = New System.Windows.Forms.Padding(4)
        Me.Power_Y.Name = "Power_Y"
        Me.Power_Y.Size = New System.Drawing.Size(41, 325)
        Me.Power_Y.TabIndex = 287
        '
        'PowerXaxe
        '
        Me.PowerXaxe.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PowerXaxe.AutoSize = True
        Me.PowerXaxe.BackColor = System.Drawing.Color.Black
        Me.PowerXaxe.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PowerXaxe.ForeColor = System.Drawing.Color.White
        Me.PowerXaxe.Location = New System.Drawing.Point(545, 389)
        Me.PowerXaxe.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PowerXaxe.Name = "PowerXaxe"
        Me.PowerXaxe.Size = New System.Drawing.Size(147, 17)
        Me.PowerXaxe.TabIndex = 282
        Me.PowerXaxe.Text = "Froude Number [Fn] "
        Me.PowerXaxe.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PowerXaxe.Visible = False
        '
        'PowerTitle
        '
        Me.PowerTitle.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PowerTitle.AutoSize = True
        Me.PowerTitle.BackColor = System.Drawing.Color.Black
        Me.PowerTitle.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PowerTitle.ForeColor = System.Drawing.Color.White
        Me.PowerTitle.Location = New System.Drawing.Point(530, 25)
        Me.PowerTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PowerTitle.MinimumSize = New System.Drawing.Size(267, 25)
        Me.PowerTitle.Name = "PowerTitle"
        Me.PowerTitle.Size = New System.Drawing.Size(267, 25)
        Me.PowerTitle.TabIndex = 283
        Me.PowerTitle.Text = "Header"
        Me.PowerTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PowerTitle.Visible = False
        '
        'PowerYaxe
        '
        Me.PowerYaxe.BackColor = System.Drawing.Color.Black
        Me.PowerYaxe.Location = New System.Drawing.Point(9, 198)
        Me.PowerYaxe.Margin = New System.Windows.Forms.Padding(4)
        Me.PowerYaxe.Name = "PowerYaxe"
        Me.PowerYaxe.Size = New System.Drawing.Size(20, 100)
        Me.PowerYaxe.TabIndex = 279
        Me.PowerYaxe.TabStop = False
        '
        'PicturePowering
        '
        Me.PicturePowering.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicturePowering.BackColor = System.Drawing.Color.Black
        Me.PicturePowering.Location = New System.Drawing.Point(88, 94)
        Me.PicturePowering.Margin = New System.Windows.Forms.Padding(4)
        Me.PicturePowering.Name = "PicturePowering"
        Me.PicturePowering.Size = New System.Drawing.Size(1189, 286)
        Me.PicturePowering.TabIndex = 238
        Me.PicturePowering.TabStop = False
        '
        'Propeller_Dimension
        '
        Me.Propeller_Dimension.BackColor = System.Drawing.Color.Black
        Me.Propeller_Dimension.Controls.Add(Me.GBox_Prop_Design)
        Me.Propeller_Dimension.Controls.Add(Me.PropellerGeometry)
        Me.Propeller_Dimension.Location = New System.Drawing.Point(4, 26)
        Me.Propeller_Dimension.Margin = New System.Windows.Forms.Padding(4)
        Me.Propeller_Dimension.Name = "Propeller_Dimension"
        Me.Propeller_Dimension.Size = New System.Drawing.Size(1342, 695)
        Me.Propeller_Dimension.TabIndex = 6
        Me.Propeller_Dimension.Text = "Propeller Dimension"
        '
        'GBox_Prop_Design
        '
        Me.GBox_Prop_Design.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBox_Prop_Design.BackColor = System.Drawing.Color.Black
        Me.GBox_Prop_Design.Controls.Add(Me.Prop_Design_X)
        Me.GBox_Prop_Design.Controls.Add(Me.Prop_Design_Y)
        Me.GBox_Prop_Design.Controls.Add(Me.ProfileTitle)
        Me.GBox_Prop_Design.Controls.Add(Me.PropellerDesign)
        Me.GBox_Prop_Design.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBox_Prop_Design.Location = New System.Drawing.Point(11, 252)
        Me.GBox_Prop_Design.Margin = New System.Windows.Forms.Padding(4)
        Me.GBox_Prop_Design.Name = "GBox_Prop_Design"
        Me.GBox_Prop_Design.Padding = New System.Windows.Forms.Padding(4)
        Me.GBox_Prop_Design.Size = New System.Drawing.Size(1313, 437)
        Me.GBox_Prop_Design.TabIndex = 245
        Me.GBox_Prop_Design.TabStop = False
        '
        'Prop_Design_X
        '
        Me.Prop_Design_X.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Prop_Design_X.BackColor = System.Drawing.Color.Transparent
        Me.Prop_Design_X.Location = New System.Drawing.Point(28, 66)
        Me.Prop_Design_X.Margin = New System.Windows.Forms.Padding(4)
        Me.Prop_Design_X.Name = "Prop_Design_X"
        Me.Prop_Design_X.Size = New System.Drawing.Size(1223, 25)
        Me.Prop_Design_X.TabIndex = 290
        '
        'Prop_Design_Y
        '
        Me.Prop_Design_Y.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Prop_Design_Y.BackColor = System.Drawing.Color.Transparent
        Me.Prop_Design_Y.Location = New System.Drawing.Point(7, 96)
        Me.Prop_Design_Y.Margin = New System.Windows.Forms.Padding(4)
        Me.Prop_Design_Y.Name = "Prop_Design_Y"
        Me.Prop_Design_Y.Size = New System.Drawing.Size(40, 331)
        Me.Prop_Design_Y.TabIndex = 289
        '
        'ProfileTitle
        '
        Me.ProfileTitle.AutoSize = True
        Me.ProfileTitle.BackColor = System.Drawing.Color.Black
        Me.ProfileTitle.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileTitle.ForeColor = System.Drawing.Color.White
        Me.ProfileTitle.Location = New System.Drawing.Point(428, 26)
        Me.ProfileTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ProfileTitle.MinimumSize = New System.Drawing.Size(267, 25)
        Me.ProfileTitle.Name = "ProfileTitle"
        Me.ProfileTitle.Size = New System.Drawing.Size(267, 25)
        Me.ProfileTitle.TabIndex = 284
        Me.ProfileTitle.Text = "Header"
        Me.ProfileTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ProfileTitle.Visible = False
        '
        'PropellerDesign
        '
        Me.PropellerDesign.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PropellerDesign.BackColor = System.Drawing.Color.Black
        Me.PropellerDesign.Location = New System.Drawing.Point(55, 102)
        Me.PropellerDesign.Margin = New System.Windows.Forms.Padding(4)
        Me.PropellerDesign.Name = "PropellerDesign"
        Me.PropellerDesign.Size = New System.Drawing.Size(1197, 311)
        Me.PropellerDesign.TabIndex = 241
        Me.PropellerDesign.TabStop = False
        '
        'PropellerGeometry
        '
        Me.PropellerGeometry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PropellerGeometry.BackColor = System.Drawing.Color.Black
        Me.PropellerGeometry.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PropellerGeometry.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PropellerGeometry.ForeColor = System.Drawing.Color.Lime
        Me.PropellerGeometry.FullRowSelect = True
        Me.PropellerGeometry.GridLines = True
        Me.PropellerGeometry.Location = New System.Drawing.Point(11, 17)
        Me.PropellerGeometry.Margin = New System.Windows.Forms.Padding(4)
        Me.PropellerGeometry.Name = "PropellerGeometry"
        Me.PropellerGeometry.Size = New System.Drawing.Size(1313, 227)
        Me.PropellerGeometry.TabIndex = 244
        Me.PropellerGeometry.UseCompatibleStateImageBehavior = False
        '
        'Propeller_Blade_Analysis
        '
        Me.Propeller_Blade_Analysis.BackColor = System.Drawing.Color.Black
        Me.Propeller_Blade_Analysis.Controls.Add(Me.GBox_Pressure)
        Me.Propeller_Blade_Analysis.Controls.Add(Me.GroupBox1)
        Me.Propeller_Blade_Analysis.Controls.Add(Me.TxtSimulation)
        Me.Propeller_Blade_Analysis.Controls.Add(Me.TxtOffsets)
        Me.Propeller_Blade_Analysis.Location = New System.Drawing.Point(4, 26)
        Me.Propeller_Blade_Analysis.Margin = New System.Windows.Forms.Padding(4)
        Me.Propeller_Blade_Analysis.Name = "Propeller_Blade_Analysis"
        Me.Propeller_Blade_Analysis.Size = New System.Drawing.Size(1342, 695)
        Me.Propeller_Blade_Analysis.TabIndex = 7
        Me.Propeller_Blade_Analysis.Text = "Propeller Blade Analysis"
        '
        'GBox_Pressure
        '
        Me.GBox_Pressure.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBox_Pressure.Controls.Add(Me.TxtRadius)
        Me.GBox_Pressure.Controls.Add(Me.Btn_Clear_Pressure)
        Me.GBox_Pressure.Controls.Add(Me.Pct_X_Value)
        Me.GBox_Pressure.Controls.Add(Me.Btn_View_Pressure)
        Me.GBox_Pressure.Controls.Add(Me.Pct_Y_Value)
        Me.GBox_Pressure.Controls.Add(Me.Lbl_Header)
        Me.GBox_Pressure.Controls.Add(Me.Pnl_Y_axis)
        Me.GBox_Pressure.Controls.Add(Me.Pnl_X_Axis)
        Me.GBox_Pressure.Controls.Add(Me.Picture_Pressure)
        Me.GBox_Pressure.Location = New System.Drawing.Point(685, 119)
        Me.GBox_Pressure.Margin = New System.Windows.Forms.Padding(4)
        Me.GBox_Pressure.Name = "GBox_Pressure"
        Me.GBox_Pressure.Padding = New System.Windows.Forms.Padding(4)
        Me.GBox_Pressure.Size = New System.Drawing.Size(643, 570)
        Me.GBox_Pressure.TabIndex = 289
        Me.GBox_Pressure.TabStop = False
        '
        'TxtRadius
        '
        Me.TxtRadius.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRadius.Location = New System.Drawing.Point(424, 534)
        Me.TxtRadius.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtRadius.Name = "TxtRadius"
        Me.TxtRadius.Size = New System.Drawing.Size(43, 23)
        Me.TxtRadius.TabIndex = 297
        Me.TxtRadius.Text = "1"
        '
        'Btn_Clear_Pressure
        '
        Me.Btn_Clear_Pressure.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Clear_Pressure.Location = New System.Drawing.Point(311, 532)
        Me.Btn_Clear_Pressure.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_Clear_Pressure.Name = "Btn_Clear_Pressure"
        Me.Btn_Clear_Pressure.Size = New System.Drawing.Size(105, 28)
        Me.Btn_Clear_Pressure.TabIndex = 296
        Me.Btn_Clear_Pressure.Text = "Clear View"
        Me.Btn_Clear_Pressure.UseVisualStyleBackColor = True
        '
        'Pct_X_Value
        '
        Me.Pct_X_Value.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Pct_X_Value.AutoSize = True
        Me.Pct_X_Value.BackColor = System.Drawing.Color.Black
        Me.Pct_X_Value.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pct_X_Value.ForeColor = System.Drawing.Color.White
        Me.Pct_X_Value.Location = New System.Drawing.Point(262, 478)
        Me.Pct_X_Value.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Pct_X_Value.Name = "Pct_X_Value"
        Me.Pct_X_Value.Size = New System.Drawing.Size(207, 17)
        Me.Pct_X_Value.TabIndex = 295
        Me.Pct_X_Value.Text = "Chord ratio of propeller (ci/C) "
        Me.Pct_X_Value.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Pct_X_Value.Visible = False
        '
        'Btn_View_Pressure
        '
        Me.Btn_View_Pressure.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_View_Pressure.Location = New System.Drawing.Point(476, 532)
        Me.Btn_View_Pressure.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_View_Pressure.Name = "Btn_View_Pressure"
        Me.Btn_View_Pressure.Size = New System.Drawing.Size(128, 28)
        Me.Btn_View_Pressure.TabIndex = 251
        Me.Btn_View_Pressure.Text = "View Graphics"
        Me.Btn_View_Pressure.UseVisualStyleBackColor = True
        '
        'Pct_Y_Value
        '
        Me.Pct_Y_Value.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Pct_Y_Value.BackColor = System.Drawing.Color.Black
        Me.Pct_Y_Value.Location = New System.Drawing.Point(20, 253)
        Me.Pct_Y_Value.Margin = New System.Windows.Forms.Padding(4)
        Me.Pct_Y_Value.Name = "Pct_Y_Value"
        Me.Pct_Y_Value.Size = New System.Drawing.Size(20, 123)
        Me.Pct_Y_Value.TabIndex = 294
        Me.Pct_Y_Value.TabStop = False
        '
        'Lbl_Header
        '
        Me.Lbl_Header.AutoSize = True
        Me.Lbl_Header.BackColor = System.Drawing.Color.Black
        Me.Lbl_Header.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Header.ForeColor = System.Drawing.Color.White
        Me.Lbl_Header.Location = New System.Drawing.Point(329, 20)
        Me.Lbl_Header.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_Header.MinimumSize = New System.Drawing.Size(267, 25)
        Me.Lbl_Header.Name = "Lbl_Header"
        Me.Lbl_Header.Size = New System.Drawing.Size(267, 25)
        Me.Lbl_Header.TabIndex = 293
        Me.Lbl_Header.Text = "Header"
        Me.Lbl_Header.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Lbl_Header.Visible = False
        '
        'Pnl_Y_axis
        '
        Me.Pnl_Y_axis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Pnl_Y_axis.BackColor = System.Drawing.Color.Black
        Me.Pnl_Y_axis.Location = New System.Drawing.Point(55, 80)
        Me.Pnl_Y_axis.Margin = New System.Windows.Forms.Padding(4)
        Me.Pnl_Y_axis.Name = "Pnl_Y_axis"
        Me.Pnl_Y_axis.Size = New System.Drawing.Size(73, 405)
        Me.Pnl_Y_axis.TabIndex = 292
        '
        'Pnl_X_Axis
        '
        Me.Pnl_X_Axis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pnl_X_Axis.BackColor = System.Drawing.Color.Transparent
        Me.Pnl_X_Axis.Location = New System.Drawing.Point(103, 52)
        Me.Pnl_X_Axis.Margin = New System.Windows.Forms.Padding(4)
        Me.Pnl_X_Axis.Name = "Pnl_X_Axis"
        Me.Pnl_X_Axis.Size = New System.Drawing.Size(520, 25)
        Me.Pnl_X_Axis.TabIndex = 291
        '
        'Picture_Pressure
        '
        Me.Picture_Pressure.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Picture_Pressure.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Picture_Pressure.Location = New System.Drawing.Point(136, 90)
        Me.Picture_Pressure.Margin = New System.Windows.Forms.Padding(4)
        Me.Picture_Pressure.Name = "Picture_Pressure"
        Me.Picture_Pressure.Size = New System.Drawing.Size(468, 372)
        Me.Picture_Pressure.TabIndex = 242
        Me.Picture_Pressure.TabStop = False
        Me.Picture_Pressure.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.TxtSteps)
        Me.GroupBox1.Controls.Add(Me.TxtMaxAdj)
        Me.GroupBox1.Controls.Add(Me.TxtMinAdj)
        Me.GroupBox1.Controls.Add(Me.Btn_Simulation)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 623)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(667, 66)
        Me.GroupBox1.TabIndex = 250
        Me.GroupBox1.TabStop = False
        '
        'Label23
        '
        Me.Label23.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Black
        Me.Label23.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.White
        Me.Label23.Location = New System.Drawing.Point(165, 28)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(63, 17)
        Me.Label23.TabIndex = 298
        Me.Label23.Text = "Max. Adj"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label20
        '
        Me.Label20.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Black
        Me.Label20.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(15, 27)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(59, 17)
        Me.Label20.TabIndex = 297
        Me.Label20.Text = "Min. Adj"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Black
        Me.Label18.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(324, 27)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(60, 17)
        Me.Label18.TabIndex = 296
        Me.Label18.Text = "No.steps"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtSteps
        '
        Me.TxtSteps.Location = New System.Drawing.Point(400, 26)
        Me.TxtSteps.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtSteps.Name = "TxtSteps"
        Me.TxtSteps.Size = New System.Drawing.Size(57, 23)
        Me.TxtSteps.TabIndex = 252
        '
        'TxtMaxAdj
        '
        Me.TxtMaxAdj.Location = New System.Drawing.Point(241, 26)
        Me.TxtMaxAdj.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtMaxAdj.Name = "TxtMaxAdj"
        Me.TxtMaxAdj.Size = New System.Drawing.Size(63, 23)
        Me.TxtMaxAdj.TabIndex = 250
        '
        'TxtMinAdj
        '
        Me.TxtMinAdj.Location = New System.Drawing.Point(91, 26)
        Me.TxtMinAdj.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtMinAdj.Name = "TxtMinAdj"
        Me.TxtMinAdj.Size = New System.Drawing.Size(57, 23)
        Me.TxtMinAdj.TabIndex = 249
        '
        'Btn_Simulation
        '
        Me.Btn_Simulation.Location = New System.Drawing.Point(497, 22)
        Me.Btn_Simulation.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_Simulation.Name = "Btn_Simulation"
        Me.Btn_Simulation.Size = New System.Drawing.Size(128, 28)
        Me.Btn_Simulation.TabIndex = 248
        Me.Btn_Simulation.Text = "Run Simulation"
        Me.Btn_Simulation.UseVisualStyleBackColor = True
        '
        'TxtSimulation
        '
        Me.TxtSimulation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSimulation.BackColor = System.Drawing.Color.Black
        Me.TxtSimulation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSimulation.ForeColor = System.Drawing.Color.White
        Me.TxtSimulation.Location = New System.Drawing.Point(685, 11)
        Me.TxtSimulation.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtSimulation.Multiline = True
        Me.TxtSimulation.Name = "TxtSimulation"
        Me.TxtSimulation.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtSimulation.Size = New System.Drawing.Size(643, 100)
        Me.TxtSimulation.TabIndex = 249
        '
        'TxtOffsets
        '
        Me.TxtOffsets.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtOffsets.BackColor = System.Drawing.Color.Black
        Me.TxtOffsets.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtOffsets.ForeColor = System.Drawing.Color.White
        Me.TxtOffsets.Location = New System.Drawing.Point(11, 11)
        Me.TxtOffsets.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtOffsets.Multiline = True
        Me.TxtOffsets.Name = "TxtOffsets"
        Me.TxtOffsets.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtOffsets.Size = New System.Drawing.Size(665, 604)
        Me.TxtOffsets.TabIndex = 247
        '
        'Propeller_Characteristic
        '
        Me.Propeller_Characteristic.BackColor = System.Drawing.Color.Black
        Me.Propeller_Characteristic.Controls.Add(Me.GroupBox6)
        Me.Propeller_Characteristic.Controls.Add(Me.GroupBox5)
        Me.Propeller_Characteristic.Location = New System.Drawing.Point(4, 26)
        Me.Propeller_Characteristic.Margin = New System.Windows.Forms.Padding(4)
        Me.Propeller_Characteristic.Name = "Propeller_Characteristic"
        Me.Propeller_Characteristic.Size = New System.Drawing.Size(1342, 695)
        Me.Propeller_Characteristic.TabIndex = 2
        Me.Propeller_Characteristic.Text = "Propeller Characteristic"
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.BackColor = System.Drawing.Color.Black
        Me.GroupBox6.Controls.Add(Me.Propeller_Performance)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.Color.White
        Me.GroupBox6.Location = New System.Drawing.Point(7, 4)
        Me.GroupBox6.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox6.Size = New System.Drawing.Size(408, 687)
        Me.GroupBox6.TabIndex = 245
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Open Water Propeller Performance"
        '
        'Propeller_Performance
        '
        Me.Propeller_Performance.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Propeller_Performance.BackColor = System.Drawing.Color.Black
        Me.Propeller_Performance.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Propeller_Performance.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Propeller_Performance.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Propeller_Performance.FullRowSelect = True
        Me.Propeller_Performance.GridLines = True
        Me.Propeller_Performance.Location = New System.Drawing.Point(24, 37)
        Me.Propeller_Performance.Margin = New System.Windows.Forms.Padding(4)
        Me.Propeller_Performance.Name = "Propeller_Performance"
        Me.Propeller_Performance.Size = New System.Drawing.Size(360, 642)
        Me.Propeller_Performance.TabIndex = 254
        Me.Propeller_Performance.UseCompatibleStateImageBehavior = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.BackColor = System.Drawing.Color.Black
        Me.GroupBox5.Controls.Add(Me.Btn_Clear_Propeller)
        Me.GroupBox5.Controls.Add(Me.Btn_View_Propeller)
        Me.GroupBox5.Controls.Add(Me.PropXaxe)
        Me.GroupBox5.Controls.Add(Me.Propeller_X)
        Me.GroupBox5.Controls.Add(Me.Propeller_Y)
        Me.GroupBox5.Controls.Add(Me.PropTitle)
        Me.GroupBox5.Controls.Add(Me.PicturePropeller)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.White
        Me.GroupBox5.Location = New System.Drawing.Point(423, 4)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox5.Size = New System.Drawing.Size(915, 687)
        Me.GroupBox5.TabIndex = 244
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Propeller Performance"
        '
        'Btn_Clear_Propeller
        '
        Me.Btn_Clear_Propeller.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Clear_Propeller.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Clear_Propeller.ForeColor = System.Drawing.Color.Black
        Me.Btn_Clear_Propeller.Location = New System.Drawing.Point(502, 648)
        Me.Btn_Clear_Propeller.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_Clear_Propeller.Name = "Btn_Clear_Propeller"
        Me.Btn_Clear_Propeller.Size = New System.Drawing.Size(175, 31)
        Me.Btn_Clear_Propeller.TabIndex = 296
        Me.Btn_Clear_Propeller.Text = "Clear"
        Me.Btn_Clear_Propeller.UseVisualStyleBackColor = True
        '
        'Btn_View_Propeller
        '
        Me.Btn_View_Propeller.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_View_Propeller.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_View_Propeller.ForeColor = System.Drawing.Color.Black
        Me.Btn_View_Propeller.Location = New System.Drawing.Point(685, 648)
        Me.Btn_View_Propeller.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_View_Propeller.Name = "Btn_View_Propeller"
        Me.Btn_View_Propeller.Size = New System.Drawing.Size(175, 31)
        Me.Btn_View_Propeller.TabIndex = 295
        Me.Btn_View_Propeller.Text = "View Graphic"
        Me.Btn_View_Propeller.UseVisualStyleBackColor = True
        '
        'PropXaxe
        '
        Me.PropXaxe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PropXaxe.AutoSize = True
        Me.PropXaxe.BackColor = System.Drawing.Color.Black
        Me.PropXaxe.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PropXaxe.ForeColor = System.Drawing.Color.White
        Me.PropXaxe.Location = New System.Drawing.Point(330, 622)
        Me.PropXaxe.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PropXaxe.Name = "PropXaxe"
        Me.PropXaxe.Size = New System.Drawing.Size(159, 19)
        Me.PropXaxe.TabIndex = 291
        Me.PropXaxe.Text = "Advance Number [J]"
        Me.PropXaxe.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PropXaxe.Visible = False
        '
        'Propeller_X
        '
        Me.Propeller_X.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Propeller_X.BackColor = System.Drawing.Color.Transparent
        Me.Propeller_X.Location = New System.Drawing.Point(44, 77)
        Me.Propeller_X.Margin = New System.Windows.Forms.Padding(4)
        Me.Propeller_X.Name = "Propeller_X"
        Me.Propeller_X.Size = New System.Drawing.Size(825, 31)
        Me.Propeller_X.TabIndex = 290
        '
        'Propeller_Y
        '
        Me.Propeller_Y.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Propeller_Y.BackColor = System.Drawing.Color.Transparent
        Me.Propeller_Y.Location = New System.Drawing.Point(7, 122)
        Me.Propeller_Y.Margin = New System.Windows.Forms.Padding(4)
        Me.Propeller_Y.Name = "Propeller_Y"
        Me.Propeller_Y.Size = New System.Drawing.Size(47, 519)
        Me.Propeller_Y.TabIndex = 289
        '
        'PropTitle
        '
        Me.PropTitle.AutoSize = True
        Me.PropTitle.BackColor = System.Drawing.Color.Black
        Me.PropTitle.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PropTitle.ForeColor = System.Drawing.Color.White
        Me.PropTitle.Location = New System.Drawing.Point(340, 37)
        Me.PropTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PropTitle.MinimumSize = New System.Drawing.Size(267, 25)
        Me.PropTitle.Name = "PropTitle"
        Me.PropTitle.Size = New System.Drawing.Size(267, 26)
        Me.PropTitle.TabIndex = 284
        Me.PropTitle.Text = "Header"
        Me.PropTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PropTitle.Visible = False
        '
        'PicturePropeller
        '
        Me.PicturePropeller.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicturePropeller.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PicturePropeller.Location = New System.Drawing.Point(67, 112)
        Me.PicturePropeller.Margin = New System.Windows.Forms.Padding(4)
        Me.PicturePropeller.Name = "PicturePropeller"
        Me.PicturePropeller.Size = New System.Drawing.Size(805, 495)
        Me.PicturePropeller.TabIndex = 241
        Me.PicturePropeller.TabStop = False
        '
        'Ship_Powering
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1360, 733)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControlResult)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Ship_Powering"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ship Powering"
        Me.TabControlResult.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.Input.PerformLayout()
        CType(Me.Picture_Earth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.Ship_Resistance_Powering.ResumeLayout(False)
        Me.GBox_Add_Resistance.ResumeLayout(False)
        Me.GBox_Add_Resistance.PerformLayout()
        CType(Me.PicturePod, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GBoxHull_Eff.ResumeLayout(False)
        Me.GBoxHull_Eff.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GBoxMCR.ResumeLayout(False)
        Me.GBoxMCR.PerformLayout()
        Me.GBox_Resistance.ResumeLayout(False)
        Me.GBox_Resistance.PerformLayout()
        CType(Me.PictureResistance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Ship_Characteristic.ResumeLayout(False)
        Me.Ship_Characteristic.PerformLayout()
        Me.GroupPower.ResumeLayout(False)
        Me.GroupPower.PerformLayout()
        CType(Me.PictureMarker, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PowerYaxe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicturePowering, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Propeller_Dimension.ResumeLayout(False)
        Me.GBox_Prop_Design.ResumeLayout(False)
        Me.GBox_Prop_Design.PerformLayout()
        CType(Me.PropellerDesign, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Propeller_Blade_Analysis.ResumeLayout(False)
        Me.Propeller_Blade_Analysis.PerformLayout()
        Me.GBox_Pressure.ResumeLayout(False)
        Me.GBox_Pressure.PerformLayout()
        CType(Me.Pct_Y_Value, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture_Pressure, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Propeller_Characteristic.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.PicturePropeller, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
