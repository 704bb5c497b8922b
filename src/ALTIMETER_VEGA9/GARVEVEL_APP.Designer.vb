Namespace ALTIMETER_VEGA9
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GARVEVEL_APP
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GARVEVEL_APP))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Button_USB = New System.Windows.Forms.Button()
        Me.Button_Flash = New System.Windows.Forms.Button()
        Me.Button_Open = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TextBox_Data = New System.Windows.Forms.TextBox()
        Me.ProgressBar_Main = New System.Windows.Forms.ProgressBar()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Label_Status1 = New System.Windows.Forms.Label()
        Me.TextBox_File = New System.Windows.Forms.TextBox()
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
        Me.Button_USB.Location = New System.Drawing.Point(3, 3)
        Me.Button_USB.Name = "Button_USB"
        Me.Button_USB.Size = New System.Drawing.Size(84, 52)
        Me.Button_USB.TabIndex = 0
        Me.Button_USB.TabStop = False
        Me.Button_USB.Text = "USB IS NOT CONNECTED"
        Me.Button_USB.UseVisualStyleBackColor = False
        '
        'Button_Flash
        '
        Me.Button_Flash.BackColor = System.Drawing.Color.Transparent
        Me.Button_Flash.Location = New System.Drawing.Point(93, 32)
        Me.Button_Flash.Name = "Button_Flash"
        Me.Button_Flash.Size = New System.Drawing.Size(102, 23)
        Me.Button_Flash.TabIndex = 7
        Me.Button_Flash.Text = "FLASH"
        Me.ToolTip1.SetToolTip(Me.Button_Flash, "Once the firmware file has been read and prepared " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for flashing, click хере to upload" &
        " the new firmware.")
        Me.Button_Flash.UseVisualStyleBackColor = False
        '
        'Button_Open
        '
        Me.Button_Open.BackColor = System.Drawing.Color.Transparent
        Me.Button_Open.Location = New System.Drawing.Point(93, 3)
        Me.Button_Open.Name = "Button_Open"
        Me.Button_Open.Size = New System.Drawing.Size(102, 23)
        Me.Button_Open.TabIndex = 6
        Me.Button_Open.Text = "FILE"
        Me.ToolTip1.SetToolTip(Me.Button_Open, "Select firmware file.")
        Me.Button_Open.UseVisualStyleBackColor = False
        '
        'TextBox_Data
        '
        Me.TextBox_Data.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox_Data.Location = New System.Drawing.Point(3, 95)
        Me.TextBox_Data.MaxLength = 120000
        Me.TextBox_Data.Multiline = True
        Me.TextBox_Data.Name = "TextBox_Data"
        Me.TextBox_Data.ReadOnly = True
        Me.TextBox_Data.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox_Data.Size = New System.Drawing.Size(528, 151)
        Me.TextBox_Data.TabIndex = 8
        Me.TextBox_Data.WordWrap = False
        '
        'ProgressBar_Main
        '
        Me.ProgressBar_Main.Location = New System.Drawing.Point(201, 32)
        Me.ProgressBar_Main.Name = "ProgressBar_Main"
        Me.ProgressBar_Main.Size = New System.Drawing.Size(330, 23)
        Me.ProgressBar_Main.Step = 20
        Me.ProgressBar_Main.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar_Main.TabIndex = 0
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(534, 249)
        Me.ShapeContainer1.TabIndex = 51
        Me.ShapeContainer1.TabStop = False
        '
        'RectangleShape1
        '
        Me.RectangleShape1.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.RectangleShape1.Location = New System.Drawing.Point(-2, -3)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(536, 93)
        '
        'Timer2
        '
        Me.Timer2.Interval = 1
        '
        'Timer3
        '
        Me.Timer3.Interval = 500
        '
        'Label_Status1
        '
        Me.Label_Status1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Status1.ForeColor = System.Drawing.Color.Red
        Me.Label_Status1.Location = New System.Drawing.Point(3, 62)
        Me.Label_Status1.Name = "Label_Status1"
        Me.Label_Status1.Size = New System.Drawing.Size(528, 20)
        Me.Label_Status1.TabIndex = 0
        Me.Label_Status1.Text = "STATUS 1"
        Me.Label_Status1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox_File
        '
        Me.TextBox_File.Location = New System.Drawing.Point(202, 4)
        Me.TextBox_File.Name = "TextBox_File"
        Me.TextBox_File.Size = New System.Drawing.Size(329, 20)
        Me.TextBox_File.TabIndex = 52
        '
        'GARVEVEL_APP
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.Navy
        Me.ClientSize = New System.Drawing.Size(534, 249)
        Me.Controls.Add(Me.TextBox_File)
        Me.Controls.Add(Me.ProgressBar_Main)
        Me.Controls.Add(Me.TextBox_Data)
        Me.Controls.Add(Me.Label_Status1)
        Me.Controls.Add(Me.Button_Open)
        Me.Controls.Add(Me.Button_Flash)
        Me.Controls.Add(Me.Button_USB)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(550, 287)
        Me.MinimumSize = New System.Drawing.Size(550, 287)
        Me.Name = "GARVEVEL_APP"
        Me.Text = "GARVEVEL ZENTEREL - MINI FLIGHT REGISTRATOR - John Smith 2019 © "
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Button_USB As System.Windows.Forms.Button
    Friend WithEvents Button_Flash As System.Windows.Forms.Button
    Friend WithEvents Button_Open As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ProgressBar_Main As System.Windows.Forms.ProgressBar
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents TextBox_Data As System.Windows.Forms.TextBox
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents Label_Status1 As System.Windows.Forms.Label
    Friend WithEvents TextBox_File As System.Windows.Forms.TextBox
    Private WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Private WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape

End Class
End Namespace
