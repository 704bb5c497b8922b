Namespace ZENTEREL
Partial Class GARVEVEL_APP
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GARVEVEL_APP))
        Dim ChartArea12 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series43 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea13 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend4 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series50 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series51 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series52 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series53 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea14 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend5 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series54 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series55 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea15 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series56 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea16 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend6 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series57 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series58 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series59 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Button_USB = New System.Windows.Forms.Button()
        Me.RadioButton_Settings = New System.Windows.Forms.RadioButton()
        Me.RadioButton_DownloadMemory = New System.Windows.Forms.RadioButton()
        Me.RadioButton_FormatMemory = New System.Windows.Forms.RadioButton()
        Me.RadioButton_OpenFile = New System.Windows.Forms.RadioButton()
        Me.Label_MainMenu = New System.Windows.Forms.Label()
        Me.Button_ReadStop = New System.Windows.Forms.Button()
        Me.Button_Apply = New System.Windows.Forms.Button()
        Me.Label_Status1 = New System.Windows.Forms.Label()
        Me.Button_Screenshot = New System.Windows.Forms.Button()
        Me.RadioButton_Main = New System.Windows.Forms.RadioButton()
        Me.Label_Gavg = New System.Windows.Forms.Label()
        Me.Label_ALgma = New System.Windows.Forms.Label()
        Me.Label_Tgmax = New System.Windows.Forms.Label()
        Me.Label_Gmax = New System.Windows.Forms.Label()
        Me.Label_Vmde = New System.Windows.Forms.Label()
        Me.Label_Vdes = New System.Windows.Forms.Label()
        Me.Label_Vmas = New System.Windows.Forms.Label()
        Me.Label_Vasc = New System.Windows.Forms.Label()
        Me.Label_Tdes = New System.Windows.Forms.Label()
        Me.Label_Tasc = New System.Windows.Forms.Label()
        Me.Label_ALvma = New System.Windows.Forms.Label()
        Me.Label_ALmax = New System.Windows.Forms.Label()
        Me.Button_PLOT = New System.Windows.Forms.Button()
        Me.TextBox_Ymax = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TextBox_Ymin = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox_Xmax = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox_Xmin = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TextBox_SetupTime = New System.Windows.Forms.TextBox()
        Me.TextBox_FilterFactor = New System.Windows.Forms.TextBox()
        Me.Button_ResetAll = New System.Windows.Forms.Button()
        Me.TextBox_FilterSpeed = New System.Windows.Forms.TextBox()
        Me.TextBox_FilterAcceleration = New System.Windows.Forms.TextBox()
        Me.TextBox_Data = New System.Windows.Forms.TextBox()
        Me.TextBox_270 = New System.Windows.Forms.TextBox()
        Me.TextBox_Mgr = New System.Windows.Forms.TextBox()
        Me.TextBox_Mrt = New System.Windows.Forms.TextBox()
        Me.TextBox_Cdr = New System.Windows.Forms.TextBox()
        Me.TextBox_Drt = New System.Windows.Forms.TextBox()
        Me.Button_LIVE = New System.Windows.Forms.Button()
        Me.TextBox_0 = New System.Windows.Forms.TextBox()
        Me.TextBox_180 = New System.Windows.Forms.TextBox()
        Me.TextBox_90 = New System.Windows.Forms.TextBox()
        Me.Button_Read_ACC = New System.Windows.Forms.Button()
        Me.Button_Apply_ACC = New System.Windows.Forms.Button()
        Me.Label_SetupTime = New System.Windows.Forms.Label()
        Me.Button_VEGA9 = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.ProgressBar_Main = New System.Windows.Forms.ProgressBar()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape19 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape18 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape17 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape16 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape15 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape14 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape13 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape12 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape11 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape9 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape3 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape10 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape8 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape7 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape6 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape5 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape4 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label_times = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CheckBox_X = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Y = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Z = New System.Windows.Forms.CheckBox()
        Me.CheckBox_90 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_180 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_0 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_270 = New System.Windows.Forms.CheckBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Chart_TMP = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.CheckBox3D = New System.Windows.Forms.CheckBox()
        Me.CheckBoxZ = New System.Windows.Forms.CheckBox()
        Me.CheckBoxY = New System.Windows.Forms.CheckBox()
        Me.CheckBoxX = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Chart_ACC = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Chart_VEL = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Chart_PRE = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label_altm = New System.Windows.Forms.Label()
        Me.Chart_ALT = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label_ACCX = New System.Windows.Forms.Label()
        Me.Label_ACCY = New System.Windows.Forms.Label()
        Me.Label_ACCZ = New System.Windows.Forms.Label()
        Me.Label_PRE = New System.Windows.Forms.Label()
        Me.Label_TMP = New System.Windows.Forms.Label()
        Me.Label_ALT = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label_R5 = New System.Windows.Forms.Label()
        Me.Label_R3 = New System.Windows.Forms.Label()
        Me.Label_R6 = New System.Windows.Forms.Label()
        Me.Label_R10 = New System.Windows.Forms.Label()
        Me.Label_R11 = New System.Windows.Forms.Label()
        Me.Label_R2 = New System.Windows.Forms.Label()
        Me.Label_R9 = New System.Windows.Forms.Label()
        Me.Label_R1 = New System.Windows.Forms.Label()
        Me.Label_R7 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label_ACC_3D = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        CType(Me.Chart_TMP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.Chart_ACC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.Chart_VEL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.Chart_PRE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.Chart_ALT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Button_USB
        '
        Me.Button_USB.BackColor = System.Drawing.Color.Brown
        Me.Button_USB.Enabled = False
        Me.Button_USB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_USB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button_USB.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Button_USB.Location = New System.Drawing.Point(233, 6)
        Me.Button_USB.Name = "Button_USB"
        Me.Button_USB.Size = New System.Drawing.Size(84, 48)
        Me.Button_USB.TabIndex = 0
        Me.Button_USB.TabStop = False
        Me.Button_USB.Text = "USB IS NOT CONNECTED"
        Me.Button_USB.UseVisualStyleBackColor = False
        '
        'RadioButton_Settings
        '
        Me.RadioButton_Settings.AutoSize = True
        Me.RadioButton_Settings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RadioButton_Settings.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.RadioButton_Settings.Location = New System.Drawing.Point(6, 37)
        Me.RadioButton_Settings.Name = "RadioButton_Settings"
        Me.RadioButton_Settings.Size = New System.Drawing.Size(87, 17)
        Me.RadioButton_Settings.TabIndex = 2
        Me.RadioButton_Settings.TabStop = True
        Me.RadioButton_Settings.Text = "SETTINGS"
        Me.ToolTip1.SetToolTip(Me.RadioButton_Settings, "Select to access the settings.")
        Me.RadioButton_Settings.UseVisualStyleBackColor = True
        '
        'RadioButton_DownloadMemory
        '
        Me.RadioButton_DownloadMemory.AutoSize = True
        Me.RadioButton_DownloadMemory.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButton_DownloadMemory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RadioButton_DownloadMemory.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.RadioButton_DownloadMemory.Location = New System.Drawing.Point(149, 37)
        Me.RadioButton_DownloadMemory.Name = "RadioButton_DownloadMemory"
        Me.RadioButton_DownloadMemory.Size = New System.Drawing.Size(73, 17)
        Me.RadioButton_DownloadMemory.TabIndex = 4
        Me.RadioButton_DownloadMemory.TabStop = True
        Me.RadioButton_DownloadMemory.Text = "DL MEM"
        Me.ToolTip1.SetToolTip(Me.RadioButton_DownloadMemory, "Select to download data from the memory.")
        Me.RadioButton_DownloadMemory.UseVisualStyleBackColor = True
        '
        'RadioButton_FormatMemory
        '
        Me.RadioButton_FormatMemory.AutoSize = True
        Me.RadioButton_FormatMemory.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButton_FormatMemory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RadioButton_FormatMemory.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.RadioButton_FormatMemory.Location = New System.Drawing.Point(114, 61)
        Me.RadioButton_FormatMemory.Name = "RadioButton_FormatMemory"
        Me.RadioButton_FormatMemory.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton_FormatMemory.TabIndex = 5
        Me.RadioButton_FormatMemory.TabStop = True
        Me.RadioButton_FormatMemory.Text = "FORMAT MEM"
        Me.ToolTip1.SetToolTip(Me.RadioButton_FormatMemory, "Select to delete all data from the memory." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This will delete the signature" &
        " as well as the flight record.")
        Me.RadioButton_FormatMemory.UseVisualStyleBackColor = True
        '
        'RadioButton_OpenFile
        '
        Me.RadioButton_OpenFile.AutoSize = True
        Me.RadioButton_OpenFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RadioButton_OpenFile.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.RadioButton_OpenFile.Location = New System.Drawing.Point(6, 61)
        Me.RadioButton_OpenFile.Name = "RadioButton_OpenFile"
        Me.RadioButton_OpenFile.Size = New System.Drawing.Size(89, 17)
        Me.RadioButton_OpenFile.TabIndex = 3
        Me.RadioButton_OpenFile.TabStop = True
        Me.RadioButton_OpenFile.Text = "OPEN FILE"
        Me.ToolTip1.SetToolTip(Me.RadioButton_OpenFile, "Select to open data file. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Use this to load data for disp" &
        "lay.")
        Me.RadioButton_OpenFile.UseVisualStyleBackColor = True
        '
        'Label_MainMenu
        '
        Me.Label_MainMenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_MainMenu.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_MainMenu.Location = New System.Drawing.Point(3, 4)
        Me.Label_MainMenu.Name = "Label_MainMenu"
        Me.Label_MainMenu.Size = New System.Drawing.Size(221, 20)
        Me.Label_MainMenu.TabIndex = 0
        Me.Label_MainMenu.Text = "MAIN MENU"
        Me.Label_MainMenu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button_ReadStop
        '
        Me.Button_ReadStop.BackColor = System.Drawing.Color.Transparent
        Me.Button_ReadStop.Location = New System.Drawing.Point(120, 86)
        Me.Button_ReadStop.Name = "Button_ReadStop"
        Me.Button_ReadStop.Size = New System.Drawing.Size(102, 23)
        Me.Button_ReadStop.TabIndex = 7
        Me.Button_ReadStop.Text = "READ/STOP"
        Me.Button_ReadStop.UseVisualStyleBackColor = False
        '
        'Button_Apply
        '
        Me.Button_Apply.BackColor = System.Drawing.Color.Transparent
        Me.Button_Apply.Location = New System.Drawing.Point(6, 86)
        Me.Button_Apply.Name = "Button_Apply"
        Me.Button_Apply.Size = New System.Drawing.Size(102, 23)
        Me.Button_Apply.TabIndex = 6
        Me.Button_Apply.Text = "APPLY/START"
        Me.Button_Apply.UseVisualStyleBackColor = False
        '
        'Label_Status1
        '
        Me.Label_Status1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Status1.ForeColor = System.Drawing.Color.Red
        Me.Label_Status1.Location = New System.Drawing.Point(693, 89)
        Me.Label_Status1.Name = "Label_Status1"
        Me.Label_Status1.Size = New System.Drawing.Size(207, 20)
        Me.Label_Status1.TabIndex = 0
        Me.Label_Status1.Text = "STATUS 1"
        Me.Label_Status1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button_Screenshot
        '
        Me.Button_Screenshot.BackColor = System.Drawing.Color.Navy
        Me.Button_Screenshot.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Screenshot.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button_Screenshot.Location = New System.Drawing.Point(606, 88)
        Me.Button_Screenshot.Name = "Button_Screenshot"
        Me.Button_Screenshot.Size = New System.Drawing.Size(82, 23)
        Me.Button_Screenshot.TabIndex = 30
        Me.Button_Screenshot.Text = "SCREENSHOT"
        Me.ToolTip1.SetToolTip(Me.Button_Screenshot, "Takes a screenshot of the current window." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Files will be sav" &
        "ed in folder SCREENSHOTS " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in the main program folder.")
        Me.Button_Screenshot.UseVisualStyleBackColor = False
        '
        'RadioButton_Main
        '
        Me.RadioButton_Main.AutoSize = True
        Me.RadioButton_Main.Checked = True
        Me.RadioButton_Main.Location = New System.Drawing.Point(7, 5)
        Me.RadioButton_Main.Name = "RadioButton_Main"
        Me.RadioButton_Main.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton_Main.TabIndex = 1
        Me.RadioButton_Main.TabStop = True
        Me.RadioButton_Main.UseVisualStyleBackColor = True
        Me.RadioButton_Main.Visible = False
        '
        'Label_Gavg
        '
        Me.Label_Gavg.AutoSize = True
        Me.Label_Gavg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Gavg.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_Gavg.Location = New System.Drawing.Point(906, 63)
        Me.Label_Gavg.Name = "Label_Gavg"
        Me.Label_Gavg.Size = New System.Drawing.Size(42, 15)
        Me.Label_Gavg.TabIndex = 0
        Me.Label_Gavg.Text = "Gavg="
        Me.ToolTip1.SetToolTip(Me.Label_Gavg, resources.GetString("Label_Gavg.ToolTip"))
        '
        'Label_ALgma
        '
        Me.Label_ALgma.AutoSize = True
        Me.Label_ALgma.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_ALgma.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_ALgma.Location = New System.Drawing.Point(608, 63)
        Me.Label_ALgma.Name = "Label_ALgma"
        Me.Label_ALgma.Size = New System.Drawing.Size(53, 15)
        Me.Label_ALgma.TabIndex = 0
        Me.Label_ALgma.Text = "ALgma="
        Me.ToolTip1.SetToolTip(Me.Label_ALgma, resources.GetString("Label_ALgma.ToolTip"))
        '
        'Label_Tgmax
        '
        Me.Label_Tgmax.AutoSize = True
        Me.Label_Tgmax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Tgmax.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_Tgmax.Location = New System.Drawing.Point(906, 35)
        Me.Label_Tgmax.Name = "Label_Tgmax"
        Me.Label_Tgmax.Size = New System.Drawing.Size(52, 15)
        Me.Label_Tgmax.TabIndex = 0
        Me.Label_Tgmax.Text = "Tgmax="
        Me.ToolTip1.SetToolTip(Me.Label_Tgmax, resources.GetString("Label_Tgmax.ToolTip"))
        '
        'Label_Gmax
        '
        Me.Label_Gmax.AutoSize = True
        Me.Label_Gmax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Gmax.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_Gmax.Location = New System.Drawing.Point(906, 7)
        Me.Label_Gmax.Name = "Label_Gmax"
        Me.Label_Gmax.Size = New System.Drawing.Size(47, 15)
        Me.Label_Gmax.TabIndex = 0
        Me.Label_Gmax.Text = "Gmax="
        Me.ToolTip1.SetToolTip(Me.Label_Gmax, resources.GetString("Label_Gmax.ToolTip"))
        '
        'Label_Vmde
        '
        Me.Label_Vmde.AutoSize = True
        Me.Label_Vmde.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Vmde.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_Vmde.Location = New System.Drawing.Point(810, 35)
        Me.Label_Vmde.Name = "Label_Vmde"
        Me.Label_Vmde.Size = New System.Drawing.Size(46, 15)
        Me.Label_Vmde.TabIndex = 0
        Me.Label_Vmde.Text = "Vmde="
        Me.ToolTip1.SetToolTip(Me.Label_Vmde, resources.GetString("Label_Vmde.ToolTip"))
        '
        'Label_Vdes
        '
        Me.Label_Vdes.AutoSize = True
        Me.Label_Vdes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Vdes.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_Vdes.Location = New System.Drawing.Point(810, 7)
        Me.Label_Vdes.Name = "Label_Vdes"
        Me.Label_Vdes.Size = New System.Drawing.Size(41, 15)
        Me.Label_Vdes.TabIndex = 0
        Me.Label_Vdes.Text = "Vdes="
        Me.ToolTip1.SetToolTip(Me.Label_Vdes, resources.GetString("Label_Vdes.ToolTip"))
        '
        'Label_Vmas
        '
        Me.Label_Vmas.AutoSize = True
        Me.Label_Vmas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Vmas.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_Vmas.Location = New System.Drawing.Point(715, 35)
        Me.Label_Vmas.Name = "Label_Vmas"
        Me.Label_Vmas.Size = New System.Drawing.Size(45, 15)
        Me.Label_Vmas.TabIndex = 0
        Me.Label_Vmas.Text = "Vmas="
        Me.ToolTip1.SetToolTip(Me.Label_Vmas, resources.GetString("Label_Vmas.ToolTip"))
        '
        'Label_Vasc
        '
        Me.Label_Vasc.AutoSize = True
        Me.Label_Vasc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Vasc.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_Vasc.Location = New System.Drawing.Point(715, 7)
        Me.Label_Vasc.Name = "Label_Vasc"
        Me.Label_Vasc.Size = New System.Drawing.Size(40, 15)
        Me.Label_Vasc.TabIndex = 0
        Me.Label_Vasc.Text = "Vasc="
        Me.ToolTip1.SetToolTip(Me.Label_Vasc, resources.GetString("Label_Vasc.ToolTip"))
        '
        'Label_Tdes
        '
        Me.Label_Tdes.AutoSize = True
        Me.Label_Tdes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Tdes.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_Tdes.Location = New System.Drawing.Point(810, 63)
        Me.Label_Tdes.Name = "Label_Tdes"
        Me.Label_Tdes.Size = New System.Drawing.Size(41, 15)
        Me.Label_Tdes.TabIndex = 0
        Me.Label_Tdes.Text = "Tdes="
        Me.ToolTip1.SetToolTip(Me.Label_Tdes, "Time to descent.")
        '
        'Label_Tasc
        '
        Me.Label_Tasc.AutoSize = True
        Me.Label_Tasc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Tasc.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_Tasc.Location = New System.Drawing.Point(715, 63)
        Me.Label_Tasc.Name = "Label_Tasc"
        Me.Label_Tasc.Size = New System.Drawing.Size(40, 15)
        Me.Label_Tasc.TabIndex = 0
        Me.Label_Tasc.Text = "Tasc="
        Me.ToolTip1.SetToolTip(Me.Label_Tasc, "Time to apogee.")
        '
        'Label_ALvma
        '
        Me.Label_ALvma.AutoSize = True
        Me.Label_ALvma.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_ALvma.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_ALvma.Location = New System.Drawing.Point(608, 35)
        Me.Label_ALvma.Name = "Label_ALvma"
        Me.Label_ALvma.Size = New System.Drawing.Size(51, 15)
        Me.Label_ALvma.TabIndex = 0
        Me.Label_ALvma.Text = "ALvma="
        Me.ToolTip1.SetToolTip(Me.Label_ALvma, resources.GetString("Label_ALvma.ToolTip"))
        '
        'Label_ALmax
        '
        Me.Label_ALmax.AutoSize = True
        Me.Label_ALmax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_ALmax.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_ALmax.Location = New System.Drawing.Point(608, 7)
        Me.Label_ALmax.Name = "Label_ALmax"
        Me.Label_ALmax.Size = New System.Drawing.Size(52, 15)
        Me.Label_ALmax.TabIndex = 0
        Me.Label_ALmax.Text = "ALmax="
        Me.ToolTip1.SetToolTip(Me.Label_ALmax, "Maximum altitude.")
        '
        'Button_PLOT
        '
        Me.Button_PLOT.Location = New System.Drawing.Point(327, 88)
        Me.Button_PLOT.Name = "Button_PLOT"
        Me.Button_PLOT.Size = New System.Drawing.Size(84, 23)
        Me.Button_PLOT.TabIndex = 28
        Me.Button_PLOT.Text = "PLOT"
        Me.ToolTip1.SetToolTip(Me.Button_PLOT, "Press to plot the chart for the corresponding metrics.")
        Me.Button_PLOT.UseVisualStyleBackColor = True
        '
        'TextBox_Ymax
        '
        Me.TextBox_Ymax.Location = New System.Drawing.Point(456, 34)
        Me.TextBox_Ymax.Name = "TextBox_Ymax"
        Me.TextBox_Ymax.Size = New System.Drawing.Size(46, 20)
        Me.TextBox_Ymax.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.TextBox_Ymax, "Manually set up the upper limit for the Y-axis in the chart." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "If left empty," &
        " the chart will be automatically scaled.")
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label21.Location = New System.Drawing.Point(415, 38)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(39, 13)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "Ymax="
        '
        'TextBox_Ymin
        '
        Me.TextBox_Ymin.Location = New System.Drawing.Point(456, 7)
        Me.TextBox_Ymin.Name = "TextBox_Ymin"
        Me.TextBox_Ymin.Size = New System.Drawing.Size(46, 20)
        Me.TextBox_Ymin.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.TextBox_Ymin, "Manually set up the lower limit for the Y-axis in the chart." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "If left empty," &
        " the chart will be automatically scaled.")
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label20.Location = New System.Drawing.Point(415, 11)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(36, 13)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Ymin="
        '
        'TextBox_Xmax
        '
        Me.TextBox_Xmax.Location = New System.Drawing.Point(365, 34)
        Me.TextBox_Xmax.Name = "TextBox_Xmax"
        Me.TextBox_Xmax.Size = New System.Drawing.Size(46, 20)
        Me.TextBox_Xmax.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.TextBox_Xmax, resources.GetString("TextBox_Xmax.ToolTip"))
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label19.Location = New System.Drawing.Point(324, 38)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(39, 13)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Xmax="
        '
        'TextBox_Xmin
        '
        Me.TextBox_Xmin.Location = New System.Drawing.Point(365, 7)
        Me.TextBox_Xmin.Name = "TextBox_Xmin"
        Me.TextBox_Xmin.Size = New System.Drawing.Size(46, 20)
        Me.TextBox_Xmin.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.TextBox_Xmin, resources.GetString("TextBox_Xmin.ToolTip"))
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label14.Location = New System.Drawing.Point(324, 11)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(36, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Xmin="
        '
        'TextBox_SetupTime
        '
        Me.TextBox_SetupTime.Location = New System.Drawing.Point(1181, 89)
        Me.TextBox_SetupTime.Name = "TextBox_SetupTime"
        Me.TextBox_SetupTime.Size = New System.Drawing.Size(46, 20)
        Me.TextBox_SetupTime.TabIndex = 10
        Me.TextBox_SetupTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox_SetupTime, "Idle time in minutes,  allowed for preparing the rocket. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "No actions o" &
        "r commands will be taken/executed. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Min 0 - max 100" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'TextBox_FilterFactor
        '
        Me.TextBox_FilterFactor.Location = New System.Drawing.Point(365, 63)
        Me.TextBox_FilterFactor.Name = "TextBox_FilterFactor"
        Me.TextBox_FilterFactor.Size = New System.Drawing.Size(46, 20)
        Me.TextBox_FilterFactor.TabIndex = 26
        Me.TextBox_FilterFactor.Text = "4"
        Me.ToolTip1.SetToolTip(Me.TextBox_FilterFactor, resources.GetString("TextBox_FilterFactor.ToolTip"))
        '
        'Button_ResetAll
        '
        Me.Button_ResetAll.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button_ResetAll.Location = New System.Drawing.Point(57, 587)
        Me.Button_ResetAll.Name = "Button_ResetAll"
        Me.Button_ResetAll.Size = New System.Drawing.Size(102, 23)
        Me.Button_ResetAll.TabIndex = 21
        Me.Button_ResetAll.Text = "RESET ALL"
        Me.ToolTip1.SetToolTip(Me.Button_ResetAll, "Will reset the application." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "If not saved, all data will be lost.  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.Button_ResetAll.UseVisualStyleBackColor = False
        '
        'TextBox_FilterSpeed
        '
        Me.TextBox_FilterSpeed.Location = New System.Drawing.Point(456, 63)
        Me.TextBox_FilterSpeed.Name = "TextBox_FilterSpeed"
        Me.TextBox_FilterSpeed.Size = New System.Drawing.Size(46, 20)
        Me.TextBox_FilterSpeed.TabIndex = 27
        Me.TextBox_FilterSpeed.Text = "0"
        Me.ToolTip1.SetToolTip(Me.TextBox_FilterSpeed, resources.GetString("TextBox_FilterSpeed.ToolTip"))
        '
        'TextBox_FilterAcceleration
        '
        Me.TextBox_FilterAcceleration.Location = New System.Drawing.Point(456, 89)
        Me.TextBox_FilterAcceleration.Name = "TextBox_FilterAcceleration"
        Me.TextBox_FilterAcceleration.Size = New System.Drawing.Size(46, 20)
        Me.TextBox_FilterAcceleration.TabIndex = 29
        Me.TextBox_FilterAcceleration.Text = "0"
        Me.ToolTip1.SetToolTip(Me.TextBox_FilterAcceleration, resources.GetString("TextBox_FilterAcceleration.ToolTip"))
        '
        'TextBox_Data
        '
        Me.TextBox_Data.Location = New System.Drawing.Point(3, 119)
        Me.TextBox_Data.MaxLength = 120000
        Me.TextBox_Data.Multiline = True
        Me.TextBox_Data.Name = "TextBox_Data"
        Me.TextBox_Data.ReadOnly = True
        Me.TextBox_Data.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox_Data.Size = New System.Drawing.Size(221, 461)
        Me.TextBox_Data.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.TextBox_Data, "Text box to display the data." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Read only.")
        Me.TextBox_Data.WordWrap = False
        '
        'TextBox_270
        '
        Me.TextBox_270.Location = New System.Drawing.Point(1186, 198)
        Me.TextBox_270.Name = "TextBox_270"
        Me.TextBox_270.Size = New System.Drawing.Size(40, 20)
        Me.TextBox_270.TabIndex = 61
        Me.TextBox_270.Text = "0"
        Me.TextBox_270.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox_270, "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'TextBox_Mgr
        '
        Me.TextBox_Mgr.Location = New System.Drawing.Point(549, 7)
        Me.TextBox_Mgr.Name = "TextBox_Mgr"
        Me.TextBox_Mgr.Size = New System.Drawing.Size(46, 20)
        Me.TextBox_Mgr.TabIndex = 108
        Me.ToolTip1.SetToolTip(Me.TextBox_Mgr, "Mass of the propellant.")
        '
        'TextBox_Mrt
        '
        Me.TextBox_Mrt.Location = New System.Drawing.Point(549, 34)
        Me.TextBox_Mrt.Name = "TextBox_Mrt"
        Me.TextBox_Mrt.Size = New System.Drawing.Size(46, 20)
        Me.TextBox_Mrt.TabIndex = 110
        Me.ToolTip1.SetToolTip(Me.TextBox_Mrt, "Mass of the rocket.")
        '
        'TextBox_Cdr
        '
        Me.TextBox_Cdr.Location = New System.Drawing.Point(549, 63)
        Me.TextBox_Cdr.Name = "TextBox_Cdr"
        Me.TextBox_Cdr.Size = New System.Drawing.Size(46, 20)
        Me.TextBox_Cdr.TabIndex = 112
        Me.ToolTip1.SetToolTip(Me.TextBox_Cdr, "Rocket’s drag coefficient.")
        '
        'TextBox_Drt
        '
        Me.TextBox_Drt.Location = New System.Drawing.Point(549, 89)
        Me.TextBox_Drt.Name = "TextBox_Drt"
        Me.TextBox_Drt.Size = New System.Drawing.Size(46, 20)
        Me.TextBox_Drt.TabIndex = 114
        Me.ToolTip1.SetToolTip(Me.TextBox_Drt, "Diameter of the rocket.")
        '
        'Button_LIVE
        '
        Me.Button_LIVE.Location = New System.Drawing.Point(1094, 587)
        Me.Button_LIVE.Name = "Button_LIVE"
        Me.Button_LIVE.Size = New System.Drawing.Size(84, 23)
        Me.Button_LIVE.TabIndex = 52
        Me.Button_LIVE.Text = "START"
        Me.Button_LIVE.UseVisualStyleBackColor = True
        '
        'TextBox_0
        '
        Me.TextBox_0.Location = New System.Drawing.Point(1114, 143)
        Me.TextBox_0.Name = "TextBox_0"
        Me.TextBox_0.Size = New System.Drawing.Size(40, 20)
        Me.TextBox_0.TabIndex = 54
        Me.TextBox_0.Text = "0"
        Me.TextBox_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox_180
        '
        Me.TextBox_180.Location = New System.Drawing.Point(1114, 256)
        Me.TextBox_180.Name = "TextBox_180"
        Me.TextBox_180.Size = New System.Drawing.Size(40, 20)
        Me.TextBox_180.TabIndex = 58
        Me.TextBox_180.Text = "0"
        Me.TextBox_180.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox_90
        '
        Me.TextBox_90.Location = New System.Drawing.Point(1049, 198)
        Me.TextBox_90.Name = "TextBox_90"
        Me.TextBox_90.Size = New System.Drawing.Size(40, 20)
        Me.TextBox_90.TabIndex = 64
        Me.TextBox_90.Text = "0"
        Me.TextBox_90.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button_Read_ACC
        '
        Me.Button_Read_ACC.Enabled = False
        Me.Button_Read_ACC.Location = New System.Drawing.Point(1038, 332)
        Me.Button_Read_ACC.Name = "Button_Read_ACC"
        Me.Button_Read_ACC.Size = New System.Drawing.Size(84, 23)
        Me.Button_Read_ACC.TabIndex = 78
        Me.Button_Read_ACC.Text = "READ"
        Me.Button_Read_ACC.UseVisualStyleBackColor = True
        '
        'Button_Apply_ACC
        '
        Me.Button_Apply_ACC.Enabled = False
        Me.Button_Apply_ACC.Location = New System.Drawing.Point(1149, 332)
        Me.Button_Apply_ACC.Name = "Button_Apply_ACC"
        Me.Button_Apply_ACC.Size = New System.Drawing.Size(84, 23)
        Me.Button_Apply_ACC.TabIndex = 79
        Me.Button_Apply_ACC.Text = "APPLY"
        Me.Button_Apply_ACC.UseVisualStyleBackColor = True
        '
        'Label_SetupTime
        '
        Me.Label_SetupTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_SetupTime.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_SetupTime.Location = New System.Drawing.Point(1035, 91)
        Me.Label_SetupTime.Name = "Label_SetupTime"
        Me.Label_SetupTime.Size = New System.Drawing.Size(129, 15)
        Me.Label_SetupTime.TabIndex = 0
        Me.Label_SetupTime.Text = "ZENTEREL SET-UP TIME"
        Me.Label_SetupTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button_VEGA9
        '
        Me.Button_VEGA9.BackColor = System.Drawing.Color.Brown
        Me.Button_VEGA9.Enabled = False
        Me.Button_VEGA9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_VEGA9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button_VEGA9.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Button_VEGA9.Location = New System.Drawing.Point(233, 61)
        Me.Button_VEGA9.Name = "Button_VEGA9"
        Me.Button_VEGA9.Size = New System.Drawing.Size(84, 48)
        Me.Button_VEGA9.TabIndex = 0
        Me.Button_VEGA9.TabStop = False
        Me.Button_VEGA9.Text = "ZENTEREL IS NOT CONNECTED"
        Me.Button_VEGA9.UseVisualStyleBackColor = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label25.Location = New System.Drawing.Point(324, 67)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(41, 13)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Filter1="
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgressBar_Main
        '
        Me.ProgressBar_Main.Location = New System.Drawing.Point(906, 88)
        Me.ProgressBar_Main.Name = "ProgressBar_Main"
        Me.ProgressBar_Main.Size = New System.Drawing.Size(98, 23)
        Me.ProgressBar_Main.Step = 20
        Me.ProgressBar_Main.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar_Main.TabIndex = 0
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape19, Me.RectangleShape18, Me.RectangleShape17, Me.RectangleShape16, Me.RectangleShape15, Me.RectangleShape14, Me.RectangleShape13, Me.RectangleShape12, Me.RectangleShape11, Me.RectangleShape9, Me.RectangleShape3, Me.RectangleShape10, Me.RectangleShape8, Me.RectangleShape7, Me.RectangleShape6, Me.RectangleShape5, Me.RectangleShape4, Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(1264, 614)
        Me.ShapeContainer1.TabIndex = 51
        Me.ShapeContainer1.TabStop = False
        '
        'RectangleShape19
        '
        Me.RectangleShape19.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape19.Location = New System.Drawing.Point(1007, 114)
        Me.RectangleShape19.Name = "RectangleShape19"
        Me.RectangleShape19.Size = New System.Drawing.Size(260, 262)
        '
        'RectangleShape18
        '
        Me.RectangleShape18.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape18.Location = New System.Drawing.Point(511, -3)
        Me.RectangleShape18.Name = "RectangleShape18"
        Me.RectangleShape18.Size = New System.Drawing.Size(92, 117)
        '
        'RectangleShape17
        '
        Me.RectangleShape17.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape17.Location = New System.Drawing.Point(1225, 376)
        Me.RectangleShape17.Name = "RectangleShape17"
        Me.RectangleShape17.Size = New System.Drawing.Size(41, 205)
        '
        'RectangleShape16
        '
        Me.RectangleShape16.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape16.Location = New System.Drawing.Point(1007, 376)
        Me.RectangleShape16.Name = "RectangleShape16"
        Me.RectangleShape16.Size = New System.Drawing.Size(146, 205)
        '
        'RectangleShape15
        '
        Me.RectangleShape15.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape15.Location = New System.Drawing.Point(1007, 405)
        Me.RectangleShape15.Name = "RectangleShape15"
        Me.RectangleShape15.Size = New System.Drawing.Size(261, 214)
        '
        'RectangleShape14
        '
        Me.RectangleShape14.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape14.Location = New System.Drawing.Point(1007, 435)
        Me.RectangleShape14.Name = "RectangleShape14"
        Me.RectangleShape14.Size = New System.Drawing.Size(257, 29)
        '
        'RectangleShape13
        '
        Me.RectangleShape13.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape13.Location = New System.Drawing.Point(1007, 494)
        Me.RectangleShape13.Name = "RectangleShape13"
        Me.RectangleShape13.Size = New System.Drawing.Size(260, 29)
        '
        'RectangleShape12
        '
        Me.RectangleShape12.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape12.Location = New System.Drawing.Point(1007, 554)
        Me.RectangleShape12.Name = "RectangleShape12"
        Me.RectangleShape12.Size = New System.Drawing.Size(259, 27)
        '
        'RectangleShape11
        '
        Me.RectangleShape11.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape11.Location = New System.Drawing.Point(1007, -4)
        Me.RectangleShape11.Name = "RectangleShape11"
        Me.RectangleShape11.Size = New System.Drawing.Size(260, 88)
        '
        'RectangleShape9
        '
        Me.RectangleShape9.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape9.Location = New System.Drawing.Point(1007, 376)
        Me.RectangleShape9.Name = "RectangleShape9"
        Me.RectangleShape9.Size = New System.Drawing.Size(260, 241)
        '
        'RectangleShape3
        '
        Me.RectangleShape3.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape3.Location = New System.Drawing.Point(1007, -2)
        Me.RectangleShape3.Name = "RectangleShape3"
        Me.RectangleShape3.Size = New System.Drawing.Size(260, 619)
        '
        'RectangleShape10
        '
        Me.RectangleShape10.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape10.Location = New System.Drawing.Point(321, 58)
        Me.RectangleShape10.Name = "RectangleShape10"
        Me.RectangleShape10.Size = New System.Drawing.Size(190, 56)
        '
        'RectangleShape8
        '
        Me.RectangleShape8.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape8.Location = New System.Drawing.Point(603, -4)
        Me.RectangleShape8.Name = "RectangleShape8"
        Me.RectangleShape8.Size = New System.Drawing.Size(404, 118)
        '
        'RectangleShape7
        '
        Me.RectangleShape7.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape7.Location = New System.Drawing.Point(603, -2)
        Me.RectangleShape7.Name = "RectangleShape7"
        Me.RectangleShape7.Size = New System.Drawing.Size(404, 86)
        '
        'RectangleShape6
        '
        Me.RectangleShape6.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape6.Location = New System.Drawing.Point(227, -3)
        Me.RectangleShape6.Name = "RectangleShape6"
        Me.RectangleShape6.Size = New System.Drawing.Size(94, 117)
        '
        'RectangleShape5
        '
        Me.RectangleShape5.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape5.Location = New System.Drawing.Point(321, -1)
        Me.RectangleShape5.Name = "RectangleShape5"
        Me.RectangleShape5.Size = New System.Drawing.Size(190, 115)
        '
        'RectangleShape4
        '
        Me.RectangleShape4.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape4.Location = New System.Drawing.Point(-2, 583)
        Me.RectangleShape4.Name = "RectangleShape4"
        Me.RectangleShape4.Size = New System.Drawing.Size(229, 33)
        '
        'RectangleShape2
        '
        Me.RectangleShape2.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape2.Location = New System.Drawing.Point(-1, -1)
        Me.RectangleShape2.Name = "RectangleShape2"
        Me.RectangleShape2.Size = New System.Drawing.Size(228, 115)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape1.Location = New System.Drawing.Point(-2, -3)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(229, 620)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label1.Location = New System.Drawing.Point(415, 67)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Filter2="
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label2.Location = New System.Drawing.Point(415, 93)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Filter3="
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_times
        '
        Me.Label_times.AutoSize = True
        Me.Label_times.BackColor = System.Drawing.SystemColors.Info
        Me.Label_times.Location = New System.Drawing.Point(937, 587)
        Me.Label_times.Name = "Label_times"
        Me.Label_times.Size = New System.Drawing.Size(56, 13)
        Me.Label_times.TabIndex = 34
        Me.Label_times.Text = "Time (sec)"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.clipart_arrow_direction_7
        Me.PictureBox1.Location = New System.Drawing.Point(1091, 163)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(94, 94)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 53
        Me.PictureBox1.TabStop = False
        '
        'CheckBox_X
        '
        Me.CheckBox_X.AutoSize = True
        Me.CheckBox_X.Enabled = False
        Me.CheckBox_X.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.CheckBox_X.Location = New System.Drawing.Point(1037, 311)
        Me.CheckBox_X.Name = "CheckBox_X"
        Me.CheckBox_X.Size = New System.Drawing.Size(54, 17)
        Me.CheckBox_X.TabIndex = 81
        Me.CheckBox_X.Text = "X-axis"
        Me.CheckBox_X.UseVisualStyleBackColor = True
        '
        'CheckBox_Y
        '
        Me.CheckBox_Y.AutoSize = True
        Me.CheckBox_Y.Enabled = False
        Me.CheckBox_Y.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.CheckBox_Y.Location = New System.Drawing.Point(1112, 311)
        Me.CheckBox_Y.Name = "CheckBox_Y"
        Me.CheckBox_Y.Size = New System.Drawing.Size(54, 17)
        Me.CheckBox_Y.TabIndex = 82
        Me.CheckBox_Y.Text = "Y-axis"
        Me.CheckBox_Y.UseVisualStyleBackColor = True
        '
        'CheckBox_Z
        '
        Me.CheckBox_Z.AutoSize = True
        Me.CheckBox_Z.Enabled = False
        Me.CheckBox_Z.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.CheckBox_Z.Location = New System.Drawing.Point(1187, 311)
        Me.CheckBox_Z.Name = "CheckBox_Z"
        Me.CheckBox_Z.Size = New System.Drawing.Size(54, 17)
        Me.CheckBox_Z.TabIndex = 83
        Me.CheckBox_Z.Text = "Z-axis"
        Me.CheckBox_Z.UseVisualStyleBackColor = True
        '
        'CheckBox_90
        '
        Me.CheckBox_90.AutoSize = True
        Me.CheckBox_90.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox_90.Enabled = False
        Me.CheckBox_90.Location = New System.Drawing.Point(1028, 201)
        Me.CheckBox_90.Name = "CheckBox_90"
        Me.CheckBox_90.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_90.TabIndex = 84
        Me.CheckBox_90.UseVisualStyleBackColor = True
        '
        'CheckBox_180
        '
        Me.CheckBox_180.AutoSize = True
        Me.CheckBox_180.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox_180.Enabled = False
        Me.CheckBox_180.Location = New System.Drawing.Point(1127, 282)
        Me.CheckBox_180.Name = "CheckBox_180"
        Me.CheckBox_180.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_180.TabIndex = 85
        Me.CheckBox_180.UseVisualStyleBackColor = True
        '
        'CheckBox_0
        '
        Me.CheckBox_0.AutoSize = True
        Me.CheckBox_0.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBox_0.Enabled = False
        Me.CheckBox_0.Location = New System.Drawing.Point(1127, 123)
        Me.CheckBox_0.Name = "CheckBox_0"
        Me.CheckBox_0.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_0.TabIndex = 86
        Me.CheckBox_0.UseVisualStyleBackColor = True
        '
        'CheckBox_270
        '
        Me.CheckBox_270.AutoSize = True
        Me.CheckBox_270.Enabled = False
        Me.CheckBox_270.Location = New System.Drawing.Point(1232, 201)
        Me.CheckBox_270.Name = "CheckBox_270"
        Me.CheckBox_270.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_270.TabIndex = 87
        Me.CheckBox_270.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.Navy
        Me.TabPage6.Controls.Add(Me.Label12)
        Me.TabPage6.Controls.Add(Me.Chart_TMP)
        Me.TabPage6.Location = New System.Drawing.Point(4, 25)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(764, 464)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "TEMPERATURE"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Info
        Me.Label12.Location = New System.Drawing.Point(2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(83, 13)
        Me.Label12.TabIndex = 38
        Me.Label12.Text = "Temperature (C)"
        '
        'Chart_TMP
        '
        ChartArea12.AxisX.LabelStyle.Format = "{N2}"
        ChartArea12.AxisY.IsStartedFromZero = False
        ChartArea12.Name = "TMP"
        ChartArea12.Position.Auto = False
        ChartArea12.Position.Height = 92.0!
        ChartArea12.Position.Width = 94.0!
        ChartArea12.Position.X = 3.0!
        ChartArea12.Position.Y = 3.0!
        Me.Chart_TMP.ChartAreas.Add(ChartArea12)
        Me.Chart_TMP.Location = New System.Drawing.Point(0, 0)
        Me.Chart_TMP.Name = "Chart_TMP"
        Series43.BorderWidth = 2
        Series43.ChartArea = "TMP"
        Series43.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series43.Name = "TMP"
        Me.Chart_TMP.Series.Add(Series43)
        Me.Chart_TMP.Size = New System.Drawing.Size(768, 464)
        Me.Chart_TMP.TabIndex = 37
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.Navy
        Me.TabPage4.Controls.Add(Me.CheckBox3D)
        Me.TabPage4.Controls.Add(Me.CheckBoxZ)
        Me.TabPage4.Controls.Add(Me.CheckBoxY)
        Me.TabPage4.Controls.Add(Me.CheckBoxX)
        Me.TabPage4.Controls.Add(Me.Label6)
        Me.TabPage4.Controls.Add(Me.Chart_ACC)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(764, 464)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "ACCELERATION"
        '
        'CheckBox3D
        '
        Me.CheckBox3D.BackColor = System.Drawing.Color.White
        Me.CheckBox3D.Checked = True
        Me.CheckBox3D.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3D.Location = New System.Drawing.Point(460, 440)
        Me.CheckBox3D.Name = "CheckBox3D"
        Me.CheckBox3D.Size = New System.Drawing.Size(16, 20)
        Me.CheckBox3D.TabIndex = 41
        Me.CheckBox3D.UseVisualStyleBackColor = False
        '
        'CheckBoxZ
        '
        Me.CheckBoxZ.BackColor = System.Drawing.Color.White
        Me.CheckBoxZ.Checked = True
        Me.CheckBoxZ.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxZ.Location = New System.Drawing.Point(372, 440)
        Me.CheckBoxZ.Name = "CheckBoxZ"
        Me.CheckBoxZ.Size = New System.Drawing.Size(16, 20)
        Me.CheckBoxZ.TabIndex = 40
        Me.CheckBoxZ.UseVisualStyleBackColor = False
        '
        'CheckBoxY
        '
        Me.CheckBoxY.BackColor = System.Drawing.Color.White
        Me.CheckBoxY.Checked = True
        Me.CheckBoxY.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxY.Location = New System.Drawing.Point(284, 440)
        Me.CheckBoxY.Name = "CheckBoxY"
        Me.CheckBoxY.Size = New System.Drawing.Size(16, 20)
        Me.CheckBoxY.TabIndex = 39
        Me.CheckBoxY.UseVisualStyleBackColor = False
        '
        'CheckBoxX
        '
        Me.CheckBoxX.BackColor = System.Drawing.Color.White
        Me.CheckBoxX.Checked = True
        Me.CheckBoxX.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxX.Location = New System.Drawing.Point(196, 440)
        Me.CheckBoxX.Name = "CheckBoxX"
        Me.CheckBoxX.Size = New System.Drawing.Size(16, 20)
        Me.CheckBoxX.TabIndex = 38
        Me.CheckBoxX.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Info
        Me.Label6.Location = New System.Drawing.Point(2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 13)
        Me.Label6.TabIndex = 37
        Me.Label6.Text = "Acceleration (g)"
        '
        'Chart_ACC
        '
        ChartArea13.AxisX.LabelStyle.Format = "{N2}"
        ChartArea13.AxisY.IsStartedFromZero = False
        ChartArea13.Name = "ACC"
        ChartArea13.Position.Auto = False
        ChartArea13.Position.Height = 92.0!
        ChartArea13.Position.Width = 94.0!
        ChartArea13.Position.X = 3.0!
        ChartArea13.Position.Y = 3.0!
        Me.Chart_ACC.ChartAreas.Add(ChartArea13)
        Legend4.Alignment = System.Drawing.StringAlignment.Center
        Legend4.AutoFitMinFontSize = 13
        Legend4.DockedToChartArea = "ACC"
        Legend4.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend4.ItemColumnSpacing = 200
        Legend4.LegendStyle = System.Windows.Forms.DataVisualization.Charting.LegendStyle.Row
        Legend4.MaximumAutoSize = 100.0!
        Legend4.Name = "Legend1"
        Legend4.Position.Auto = False
        Legend4.Position.Height = 6.0!
        Legend4.Position.Width = 100.0!
        Legend4.Position.Y = 94.0!
        Legend4.TableStyle = System.Windows.Forms.DataVisualization.Charting.LegendTableStyle.Wide
        Legend4.TitleSeparator = System.Windows.Forms.DataVisualization.Charting.LegendSeparatorStyle.Line
        Me.Chart_ACC.Legends.Add(Legend4)
        Me.Chart_ACC.Location = New System.Drawing.Point(0, 0)
        Me.Chart_ACC.Name = "Chart_ACC"
        Series50.ChartArea = "ACC"
        Series50.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series50.Color = System.Drawing.Color.SeaGreen
        Series50.Legend = "Legend1"
        Series50.Name = "ACCX"
        Series51.ChartArea = "ACC"
        Series51.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series51.Color = System.Drawing.Color.OrangeRed
        Series51.Legend = "Legend1"
        Series51.Name = "ACCY"
        Series52.ChartArea = "ACC"
        Series52.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series52.Color = System.Drawing.Color.RoyalBlue
        Series52.Legend = "Legend1"
        Series52.Name = "ACCZ"
        Series53.BorderWidth = 3
        Series53.ChartArea = "ACC"
        Series53.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series53.Color = System.Drawing.Color.Yellow
        Series53.Legend = "Legend1"
        Series53.Name = "ACC_3D"
        Me.Chart_ACC.Series.Add(Series50)
        Me.Chart_ACC.Series.Add(Series51)
        Me.Chart_ACC.Series.Add(Series52)
        Me.Chart_ACC.Series.Add(Series53)
        Me.Chart_ACC.Size = New System.Drawing.Size(768, 464)
        Me.Chart_ACC.TabIndex = 36
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.Navy
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Controls.Add(Me.Chart_VEL)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(764, 464)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "SPEED"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Info
        Me.Label5.Location = New System.Drawing.Point(2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 13)
        Me.Label5.TabIndex = 36
        Me.Label5.Text = "Speed (m/sec)"
        '
        'Chart_VEL
        '
        ChartArea14.AxisX.LabelStyle.Format = "{N2}"
        ChartArea14.AxisY.IsStartedFromZero = False
        ChartArea14.Name = "VEL"
        ChartArea14.Position.Auto = False
        ChartArea14.Position.Height = 92.0!
        ChartArea14.Position.Width = 94.0!
        ChartArea14.Position.X = 3.0!
        ChartArea14.Position.Y = 3.0!
        Me.Chart_VEL.ChartAreas.Add(ChartArea14)
        Legend5.DockedToChartArea = "VEL"
        Legend5.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Top
        Legend5.LegendStyle = System.Windows.Forms.DataVisualization.Charting.LegendStyle.Row
        Legend5.Name = "Legend1"
        Legend5.Position.Auto = False
        Legend5.Position.Height = 5.183585!
        Legend5.Position.Width = 25.03259!
        Legend5.Position.X = 38.0!
        Legend5.Position.Y = 94.0!
        Legend5.TitleAlignment = System.Drawing.StringAlignment.Near
        Me.Chart_VEL.Legends.Add(Legend5)
        Me.Chart_VEL.Location = New System.Drawing.Point(0, 0)
        Me.Chart_VEL.Name = "Chart_VEL"
        Series54.BorderWidth = 2
        Series54.ChartArea = "VEL"
        Series54.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series54.Legend = "Legend1"
        Series54.Name = "VEL_PRE"
        Series55.BorderWidth = 2
        Series55.ChartArea = "VEL"
        Series55.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series55.Legend = "Legend1"
        Series55.Name = "VEL_ACC"
        Me.Chart_VEL.Series.Add(Series54)
        Me.Chart_VEL.Series.Add(Series55)
        Me.Chart_VEL.Size = New System.Drawing.Size(768, 464)
        Me.Chart_VEL.TabIndex = 35
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Navy
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.Chart_PRE)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(764, 464)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "PRESSURE"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Info
        Me.Label4.Location = New System.Drawing.Point(2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.TabIndex = 35
        Me.Label4.Text = "Pressure (kPa)"
        '
        'Chart_PRE
        '
        ChartArea15.AxisX.LabelStyle.Format = "{N2}"
        ChartArea15.AxisY.IsStartedFromZero = False
        ChartArea15.Name = "PRE"
        ChartArea15.Position.Auto = False
        ChartArea15.Position.Height = 92.0!
        ChartArea15.Position.Width = 94.0!
        ChartArea15.Position.X = 3.0!
        ChartArea15.Position.Y = 3.0!
        Me.Chart_PRE.ChartAreas.Add(ChartArea15)
        Me.Chart_PRE.Location = New System.Drawing.Point(0, 0)
        Me.Chart_PRE.Name = "Chart_PRE"
        Series56.BorderWidth = 2
        Series56.ChartArea = "PRE"
        Series56.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series56.Name = "PRE"
        Me.Chart_PRE.Series.Add(Series56)
        Me.Chart_PRE.Size = New System.Drawing.Size(768, 464)
        Me.Chart_PRE.TabIndex = 34
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Navy
        Me.TabPage1.Controls.Add(Me.CheckBox3)
        Me.TabPage1.Controls.Add(Me.CheckBox2)
        Me.TabPage1.Controls.Add(Me.CheckBox1)
        Me.TabPage1.Controls.Add(Me.Label_altm)
        Me.TabPage1.Controls.Add(Me.Chart_ALT)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(764, 464)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "ALTITUDE"
        '
        'Label_altm
        '
        Me.Label_altm.AutoSize = True
        Me.Label_altm.BackColor = System.Drawing.SystemColors.Info
        Me.Label_altm.Location = New System.Drawing.Point(2, 0)
        Me.Label_altm.Name = "Label_altm"
        Me.Label_altm.Size = New System.Drawing.Size(59, 13)
        Me.Label_altm.TabIndex = 33
        Me.Label_altm.Text = "Altitude (m)"
        '
        'Chart_ALT
        '
        ChartArea16.AxisX.LabelStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ChartArea16.AxisX.LabelStyle.Format = "{N2}"
        ChartArea16.AxisX.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ChartArea16.AxisY.IsStartedFromZero = False
        ChartArea16.Name = "ALT"
        ChartArea16.Position.Auto = False
        ChartArea16.Position.Height = 92.0!
        ChartArea16.Position.Width = 94.0!
        ChartArea16.Position.X = 3.0!
        ChartArea16.Position.Y = 3.0!
        Me.Chart_ALT.ChartAreas.Add(ChartArea16)
        Legend6.BackImageAlignment = System.Windows.Forms.DataVisualization.Charting.ChartImageAlignmentStyle.Bottom
        Legend6.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend6.IsEquallySpacedItems = True
        Legend6.IsTextAutoFit = False
        Legend6.ItemColumnSpacing = 200
        Legend6.Name = "Legend1"
        Legend6.Position.Auto = False
        Legend6.Position.Height = 5.183585!
        Legend6.Position.Width = 50.0!
        Legend6.Position.X = 25.0!
        Legend6.Position.Y = 94.0!
        Me.Chart_ALT.Legends.Add(Legend6)
        Me.Chart_ALT.Location = New System.Drawing.Point(0, 0)
        Me.Chart_ALT.Name = "Chart_ALT"
        Series57.BorderWidth = 2
        Series57.ChartArea = "ALT"
        Series57.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series57.Color = System.Drawing.Color.Blue
        Series57.Legend = "Legend1"
        Series57.Name = "ALT_PRE"
        Series57.SmartLabelStyle.MinMovingDistance = 10.0R
        Series58.BorderWidth = 2
        Series58.ChartArea = "ALT"
        Series58.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series58.Color = System.Drawing.Color.Red
        Series58.Legend = "Legend1"
        Series58.Name = "ALT_ACC"
        Series59.BorderWidth = 2
        Series59.ChartArea = "ALT"
        Series59.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series59.Color = System.Drawing.Color.Green
        Series59.Legend = "Legend1"
        Series59.Name = "ALT_AVG"
        Me.Chart_ALT.Series.Add(Series57)
        Me.Chart_ALT.Series.Add(Series58)
        Me.Chart_ALT.Series.Add(Series59)
        Me.Chart_ALT.Size = New System.Drawing.Size(768, 464)
        Me.Chart_ALT.TabIndex = 32
        '
        'TabControl1
        '
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(232, 119)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(772, 493)
        Me.TabControl1.TabIndex = 31
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.Navy
        Me.TabPage5.Location = New System.Drawing.Point(4, 25)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(764, 464)
        Me.TabPage5.TabIndex = 6
        Me.TabPage5.Text = "THRUST"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label7.Location = New System.Drawing.Point(1010, 382)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(115, 20)
        Me.Label7.TabIndex = 89
        Me.Label7.Text = "ACC X-axis"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label8.Location = New System.Drawing.Point(1010, 411)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(115, 20)
        Me.Label8.TabIndex = 90
        Me.Label8.Text = "ACC Y-axis"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label9.Location = New System.Drawing.Point(1010, 440)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(115, 20)
        Me.Label9.TabIndex = 91
        Me.Label9.Text = "ACC Z-axis"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label10.Location = New System.Drawing.Point(1010, 529)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(143, 20)
        Me.Label10.TabIndex = 93
        Me.Label10.Text = "TEMPERATURE"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label11.Location = New System.Drawing.Point(1010, 499)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(132, 20)
        Me.Label11.TabIndex = 92
        Me.Label11.Text = "PRESSURE"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label13.Location = New System.Drawing.Point(1010, 558)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(132, 20)
        Me.Label13.TabIndex = 94
        Me.Label13.Text = "ALTITUDE"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_ACCX
        '
        Me.Label_ACCX.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_ACCX.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_ACCX.Location = New System.Drawing.Point(1155, 382)
        Me.Label_ACCX.Name = "Label_ACCX"
        Me.Label_ACCX.Size = New System.Drawing.Size(68, 20)
        Me.Label_ACCX.TabIndex = 95
        Me.Label_ACCX.Text = "00.00"
        Me.Label_ACCX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_ACCY
        '
        Me.Label_ACCY.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_ACCY.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_ACCY.Location = New System.Drawing.Point(1155, 411)
        Me.Label_ACCY.Name = "Label_ACCY"
        Me.Label_ACCY.Size = New System.Drawing.Size(68, 20)
        Me.Label_ACCY.TabIndex = 96
        Me.Label_ACCY.Text = "00.00"
        Me.Label_ACCY.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_ACCZ
        '
        Me.Label_ACCZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_ACCZ.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_ACCZ.Location = New System.Drawing.Point(1155, 440)
        Me.Label_ACCZ.Name = "Label_ACCZ"
        Me.Label_ACCZ.Size = New System.Drawing.Size(68, 20)
        Me.Label_ACCZ.TabIndex = 97
        Me.Label_ACCZ.Text = "00.00"
        Me.Label_ACCZ.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_PRE
        '
        Me.Label_PRE.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_PRE.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_PRE.Location = New System.Drawing.Point(1155, 499)
        Me.Label_PRE.Name = "Label_PRE"
        Me.Label_PRE.Size = New System.Drawing.Size(68, 20)
        Me.Label_PRE.TabIndex = 98
        Me.Label_PRE.Text = "000.00"
        Me.Label_PRE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_TMP
        '
        Me.Label_TMP.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_TMP.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_TMP.Location = New System.Drawing.Point(1155, 529)
        Me.Label_TMP.Name = "Label_TMP"
        Me.Label_TMP.Size = New System.Drawing.Size(68, 20)
        Me.Label_TMP.TabIndex = 99
        Me.Label_TMP.Text = "00.00"
        Me.Label_TMP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_ALT
        '
        Me.Label_ALT.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_ALT.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_ALT.Location = New System.Drawing.Point(1155, 558)
        Me.Label_ALT.Name = "Label_ALT"
        Me.Label_ALT.Size = New System.Drawing.Size(68, 20)
        Me.Label_ALT.TabIndex = 100
        Me.Label_ALT.Text = "0000.0"
        Me.Label_ALT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label26.Location = New System.Drawing.Point(1226, 499)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(39, 20)
        Me.Label26.TabIndex = 101
        Me.Label26.Text = "kPa"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label27.Location = New System.Drawing.Point(1226, 382)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(39, 20)
        Me.Label27.TabIndex = 102
        Me.Label27.Text = "g"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label28.Location = New System.Drawing.Point(1226, 411)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(39, 20)
        Me.Label28.TabIndex = 103
        Me.Label28.Text = "g"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label29.Location = New System.Drawing.Point(1226, 440)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(39, 20)
        Me.Label29.TabIndex = 104
        Me.Label29.Text = "g"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label30.Location = New System.Drawing.Point(1226, 529)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(39, 20)
        Me.Label30.TabIndex = 105
        Me.Label30.Text = "*C"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label31.Location = New System.Drawing.Point(1226, 558)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(39, 20)
        Me.Label31.TabIndex = 106
        Me.Label31.Text = "m"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer3
        '
        Me.Timer3.Interval = 2500
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label15.Location = New System.Drawing.Point(515, 11)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(31, 13)
        Me.Label15.TabIndex = 107
        Me.Label15.Text = "Mgr="
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label16.Location = New System.Drawing.Point(515, 38)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(28, 13)
        Me.Label16.TabIndex = 109
        Me.Label16.Text = "Mrt="
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label17.Location = New System.Drawing.Point(515, 67)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(29, 13)
        Me.Label17.TabIndex = 111
        Me.Label17.Text = "Cdr="
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label18.Location = New System.Drawing.Point(515, 93)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(27, 13)
        Me.Label18.TabIndex = 113
        Me.Label18.Text = "Drt="
        '
        'Label_R5
        '
        Me.Label_R5.AutoSize = True
        Me.Label_R5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_R5.Location = New System.Drawing.Point(1009, 36)
        Me.Label_R5.Name = "Label_R5"
        Me.Label_R5.Size = New System.Drawing.Size(42, 13)
        Me.Label_R5.TabIndex = 144
        Me.Label_R5.Text = "Tfmax="
        Me.Label_R5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_R3
        '
        Me.Label_R3.AutoSize = True
        Me.Label_R3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_R3.Location = New System.Drawing.Point(1201, 8)
        Me.Label_R3.Name = "Label_R3"
        Me.Label_R3.Size = New System.Drawing.Size(31, 13)
        Me.Label_R3.TabIndex = 143
        Me.Label_R3.Text = "Mgr="
        Me.Label_R3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_R6
        '
        Me.Label_R6.AutoSize = True
        Me.Label_R6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_R6.Location = New System.Drawing.Point(1104, 36)
        Me.Label_R6.Name = "Label_R6"
        Me.Label_R6.Size = New System.Drawing.Size(27, 13)
        Me.Label_R6.TabIndex = 145
        Me.Label_R6.Text = "Isp="
        Me.Label_R6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_R10
        '
        Me.Label_R10.AutoSize = True
        Me.Label_R10.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_R10.Location = New System.Drawing.Point(1104, 64)
        Me.Label_R10.Name = "Label_R10"
        Me.Label_R10.Size = New System.Drawing.Size(25, 13)
        Me.Label_R10.TabIndex = 148
        Me.Label_R10.Text = "Ito="
        Me.Label_R10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_R11
        '
        Me.Label_R11.AutoSize = True
        Me.Label_R11.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_R11.Location = New System.Drawing.Point(1201, 64)
        Me.Label_R11.Name = "Label_R11"
        Me.Label_R11.Size = New System.Drawing.Size(40, 13)
        Me.Label_R11.TabIndex = 149
        Me.Label_R11.Text = "LEVEL"
        Me.Label_R11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_R2
        '
        Me.Label_R2.AutoSize = True
        Me.Label_R2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_R2.Location = New System.Drawing.Point(1104, 8)
        Me.Label_R2.Name = "Label_R2"
        Me.Label_R2.Size = New System.Drawing.Size(41, 13)
        Me.Label_R2.TabIndex = 142
        Me.Label_R2.Text = "Tburn="
        Me.Label_R2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_R9
        '
        Me.Label_R9.AutoSize = True
        Me.Label_R9.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_R9.Location = New System.Drawing.Point(1009, 64)
        Me.Label_R9.Name = "Label_R9"
        Me.Label_R9.Size = New System.Drawing.Size(37, 13)
        Me.Label_R9.TabIndex = 147
        Me.Label_R9.Text = "Favg="
        Me.Label_R9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_R1
        '
        Me.Label_R1.AutoSize = True
        Me.Label_R1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_R1.Location = New System.Drawing.Point(1009, 8)
        Me.Label_R1.Name = "Label_R1"
        Me.Label_R1.Size = New System.Drawing.Size(38, 13)
        Me.Label_R1.TabIndex = 141
        Me.Label_R1.Text = "Fmax="
        Me.Label_R1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_R7
        '
        Me.Label_R7.AutoSize = True
        Me.Label_R7.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_R7.Location = New System.Drawing.Point(1201, 36)
        Me.Label_R7.Name = "Label_R7"
        Me.Label_R7.Size = New System.Drawing.Size(44, 13)
        Me.Label_R7.TabIndex = 146
        Me.Label_R7.Text = "CLASS "
        Me.Label_R7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label22.Location = New System.Drawing.Point(1226, 469)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(39, 20)
        Me.Label22.TabIndex = 152
        Me.Label22.Text = "g"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_ACC_3D
        '
        Me.Label_ACC_3D.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_ACC_3D.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label_ACC_3D.Location = New System.Drawing.Point(1155, 469)
        Me.Label_ACC_3D.Name = "Label_ACC_3D"
        Me.Label_ACC_3D.Size = New System.Drawing.Size(68, 20)
        Me.Label_ACC_3D.TabIndex = 151
        Me.Label_ACC_3D.Text = "00.00"
        Me.Label_ACC_3D.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label24.Location = New System.Drawing.Point(1010, 469)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(115, 20)
        Me.Label24.TabIndex = 150
        Me.Label24.Text = "ACC 3D"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckBox1
        '
        Me.CheckBox1.BackColor = System.Drawing.Color.White
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(220, 436)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(16, 20)
        Me.CheckBox1.TabIndex = 39
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'CheckBox2
        '
        Me.CheckBox2.BackColor = System.Drawing.Color.White
        Me.CheckBox2.Checked = True
        Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2.Location = New System.Drawing.Point(324, 436)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(16, 20)
        Me.CheckBox2.TabIndex = 40
        Me.CheckBox2.UseVisualStyleBackColor = False
        '
        'CheckBox3
        '
        Me.CheckBox3.BackColor = System.Drawing.Color.White
        Me.CheckBox3.Checked = True
        Me.CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3.Location = New System.Drawing.Point(436, 436)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(16, 20)
        Me.CheckBox3.TabIndex = 41
        Me.CheckBox3.UseVisualStyleBackColor = False
        '
        'GARVEVEL_APP
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.Navy
        Me.ClientSize = New System.Drawing.Size(1264, 614)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label_ACC_3D)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label_R5)
        Me.Controls.Add(Me.Label_R3)
        Me.Controls.Add(Me.Label_R6)
        Me.Controls.Add(Me.Label_R10)
        Me.Controls.Add(Me.Label_R11)
        Me.Controls.Add(Me.Label_R2)
        Me.Controls.Add(Me.Label_R9)
        Me.Controls.Add(Me.Label_R1)
        Me.Controls.Add(Me.Label_R7)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.TextBox_Drt)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.TextBox_Cdr)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.TextBox_Mrt)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.TextBox_Mgr)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label_ALT)
        Me.Controls.Add(Me.Label_TMP)
        Me.Controls.Add(Me.Label_PRE)
        Me.Controls.Add(Me.Label_ACCZ)
        Me.Controls.Add(Me.Label_ACCY)
        Me.Controls.Add(Me.Label_ACCX)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.CheckBox_270)
        Me.Controls.Add(Me.CheckBox_0)
        Me.Controls.Add(Me.CheckBox_180)
        Me.Controls.Add(Me.CheckBox_90)
        Me.Controls.Add(Me.CheckBox_Z)
        Me.Controls.Add(Me.CheckBox_Y)
        Me.Controls.Add(Me.CheckBox_X)
        Me.Controls.Add(Me.Button_Apply_ACC)
        Me.Controls.Add(Me.Button_Read_ACC)
        Me.Controls.Add(Me.TextBox_90)
        Me.Controls.Add(Me.TextBox_270)
        Me.Controls.Add(Me.TextBox_180)
        Me.Controls.Add(Me.TextBox_0)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Button_LIVE)
        Me.Controls.Add(Me.Label_times)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox_FilterAcceleration)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox_FilterSpeed)
        Me.Controls.Add(Me.ProgressBar_Main)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.TextBox_FilterFactor)
        Me.Controls.Add(Me.Button_ResetAll)
        Me.Controls.Add(Me.TextBox_Data)
        Me.Controls.Add(Me.Button_Screenshot)
        Me.Controls.Add(Me.Button_VEGA9)
        Me.Controls.Add(Me.TextBox_SetupTime)
        Me.Controls.Add(Me.Label_SetupTime)
        Me.Controls.Add(Me.Label_Vasc)
        Me.Controls.Add(Me.Label_Gmax)
        Me.Controls.Add(Me.Label_Tdes)
        Me.Controls.Add(Me.Label_Vmas)
        Me.Controls.Add(Me.Label_Tasc)
        Me.Controls.Add(Me.Label_ALvma)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label_ALmax)
        Me.Controls.Add(Me.Label_Vdes)
        Me.Controls.Add(Me.TextBox_Xmin)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Button_PLOT)
        Me.Controls.Add(Me.Label_Gavg)
        Me.Controls.Add(Me.Label_Vmde)
        Me.Controls.Add(Me.TextBox_Xmax)
        Me.Controls.Add(Me.TextBox_Ymax)
        Me.Controls.Add(Me.Label_ALgma)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.TextBox_Ymin)
        Me.Controls.Add(Me.Label_Tgmax)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.RadioButton_Main)
        Me.Controls.Add(Me.Label_Status1)
        Me.Controls.Add(Me.Button_Apply)
        Me.Controls.Add(Me.Button_ReadStop)
        Me.Controls.Add(Me.Label_MainMenu)
        Me.Controls.Add(Me.RadioButton_OpenFile)
        Me.Controls.Add(Me.RadioButton_FormatMemory)
        Me.Controls.Add(Me.RadioButton_DownloadMemory)
        Me.Controls.Add(Me.RadioButton_Settings)
        Me.Controls.Add(Me.Button_USB)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(1280, 652)
        Me.MinimumSize = New System.Drawing.Size(1280, 652)
        Me.Name = "GARVEVEL_APP"
        Me.Text = "GARVEVEL ZENTEREL - MINI FLIGHT REGISTRATOR - Qualarix Fendato 2019 © "
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        CType(Me.Chart_TMP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.Chart_ACC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.Chart_VEL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.Chart_PRE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.Chart_ALT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
End Namespace
