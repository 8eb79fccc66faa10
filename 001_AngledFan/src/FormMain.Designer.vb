<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.TBOD = New System.Windows.Forms.TextBox()
        Me.TBEstOp = New System.Windows.Forms.TextBox()
        Me.TBSteps = New System.Windows.Forms.TextBox()
        Me.TBSwirl = New System.Windows.Forms.TextBox()
        Me.CBDir = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TBHD = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TBAng = New System.Windows.Forms.TextBox()
        Me.TBDepth = New System.Windows.Forms.TextBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.ButtonCSV = New System.Windows.Forms.Button()
        Me.TBCSV = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CBModLvl = New System.Windows.Forms.ComboBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.ButtonFloXML = New System.Windows.Forms.Button()
        Me.OpenFileDialogCSV = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTipCSV = New System.Windows.Forms.ToolTip(Me.components)
        Me.PBFS = New System.Windows.Forms.PictureBox()
        Me.PBPrcnt = New System.Windows.Forms.PictureBox()
        Me.GroupSwirl = New System.Windows.Forms.GroupBox()
        Me.CBSwirl = New System.Windows.Forms.CheckBox()
        Me.ButtonFS = New System.Windows.Forms.Button()
        Me.SaveFileXML = New System.Windows.Forms.SaveFileDialog()
        Me.SaveFileFS = New System.Windows.Forms.SaveFileDialog()
        Me.PBFan = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBFS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBPrcnt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupSwirl.SuspendLayout()
        CType(Me.PBFan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TBOD
        '
        Me.TBOD.BackColor = System.Drawing.SystemColors.Window
        Me.TBOD.Location = New System.Drawing.Point(243, 33)
        Me.TBOD.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TBOD.Name = "TBOD"
        Me.TBOD.Size = New System.Drawing.Size(79, 31)
        Me.TBOD.TabIndex = 0
        Me.TBOD.Text = "0.08"
        '
        'TBEstOp
        '
        Me.TBEstOp.BackColor = System.Drawing.SystemColors.Window
        Me.TBEstOp.Location = New System.Drawing.Point(330, 133)
        Me.TBEstOp.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TBEstOp.Name = "TBEstOp"
        Me.TBEstOp.Size = New System.Drawing.Size(54, 31)
        Me.TBEstOp.TabIndex = 11
        Me.TBEstOp.Text = "60"
        '
        'TBSteps
        '
        Me.TBSteps.BackColor = System.Drawing.SystemColors.Window
        Me.TBSteps.Location = New System.Drawing.Point(243, 38)
        Me.TBSteps.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TBSteps.Name = "TBSteps"
        Me.TBSteps.Size = New System.Drawing.Size(79, 31)
        Me.TBSteps.TabIndex = 6
        Me.TBSteps.Text = "20"
        '
        'TBSwirl
        '
        Me.TBSwirl.BackColor = System.Drawing.SystemColors.Window
        Me.TBSwirl.Location = New System.Drawing.Point(243, 41)
        Me.TBSwirl.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TBSwirl.Name = "TBSwirl"
        Me.TBSwirl.Size = New System.Drawing.Size(79, 31)
        Me.TBSwirl.TabIndex = 9
        Me.TBSwirl.Text = "500"
        '
        'CBDir
        '
        Me.CBDir.BackColor = System.Drawing.SystemColors.Window
        Me.CBDir.FormattingEnabled = True
        Me.CBDir.Items.AddRange(New Object() {"ClockWise", "Counter Clockwise"})
        Me.CBDir.Location = New System.Drawing.Point(243, 86)
        Me.CBDir.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CBDir.Name = "CBDir"
        Me.CBDir.Size = New System.Drawing.Size(217, 33)
        Me.CBDir.TabIndex = 10
        Me.CBDir.Text = "ClockWise"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(44, 38)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(198, 25)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Outer Diameter [m]:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 136)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(311, 25)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Operating volume flow rate [%]:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 42)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(234, 25)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Number of Stair Steps :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(44, 47)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(198, 25)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Swirl Speed [rad/s]:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(58, 80)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(184, 25)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Hub Diameter [m]:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(90, 91)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(155, 25)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Swirl Direction:"
        '
        'TBHD
        '
        Me.TBHD.BackColor = System.Drawing.SystemColors.Window
        Me.TBHD.Location = New System.Drawing.Point(243, 75)
        Me.TBHD.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TBHD.Name = "TBHD"
        Me.TBHD.Size = New System.Drawing.Size(79, 31)
        Me.TBHD.TabIndex = 1
        Me.TBHD.Text = "0.04"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.TBAng)
        Me.GroupBox1.Controls.Add(Me.TBDepth)
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.ButtonCSV)
        Me.GroupBox1.Controls.Add(Me.TBCSV)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.TBHD)
        Me.GroupBox1.Controls.Add(Me.TBOD)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Location = New System.Drawing.Point(18, 19)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Size = New System.Drawing.Size(483, 328)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Fan Specification"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(132, 122)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(110, 25)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "Depth [m]:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(58, 167)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(185, 25)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Rotation Angle [°]:"
        '
        'TBAng
        '
        Me.TBAng.Location = New System.Drawing.Point(243, 162)
        Me.TBAng.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TBAng.Name = "TBAng"
        Me.TBAng.Size = New System.Drawing.Size(79, 31)
        Me.TBAng.TabIndex = 3
        Me.TBAng.Text = "45"
        '
        'TBDepth
        '
        Me.TBDepth.Location = New System.Drawing.Point(243, 119)
        Me.TBDepth.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TBDepth.Name = "TBDepth"
        Me.TBDepth.Size = New System.Drawing.Size(79, 31)
        Me.TBDepth.TabIndex = 2
        Me.TBDepth.Text = "0.038"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.InitialImage = Nothing
        Me.PictureBox2.Location = New System.Drawing.Point(444, 217)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(24, 23)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 16
        Me.PictureBox2.TabStop = False
        Me.ToolTipCSV.SetToolTip(Me.PictureBox2, "The .csv file must contain two columns with or without headers." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Column 1- Values" & _
        ": Volume Flow Rate, Units: [m^3/sec]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Column 2-Values: Pressure, Units: [Pa]")
        '
        'ButtonCSV
        '
        Me.ButtonCSV.Location = New System.Drawing.Point(350, 252)
        Me.ButtonCSV.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonCSV.Name = "ButtonCSV"
        Me.ButtonCSV.Size = New System.Drawing.Size(112, 47)
        Me.ButtonCSV.TabIndex = 5
        Me.ButtonCSV.Text = "Browse"
        Me.ButtonCSV.UseVisualStyleBackColor = True
        '
        'TBCSV
        '
        Me.TBCSV.Location = New System.Drawing.Point(3, 256)
        Me.TBCSV.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TBCSV.Name = "TBCSV"
        Me.TBCSV.Size = New System.Drawing.Size(330, 31)
        Me.TBCSV.TabIndex = 4
        Me.TBCSV.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label7.Location = New System.Drawing.Point(9, 217)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(191, 25)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Fan Curve .csv file"
        Me.ToolTipCSV.SetToolTip(Me.Label7, "The .csv file must contain two columns without headers.")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.CBModLvl)
        Me.GroupBox2.Controls.Add(Me.PictureBox3)
        Me.GroupBox2.Controls.Add(Me.TBSteps)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(18, 356)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox2.Size = New System.Drawing.Size(420, 136)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Model Settings"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(79, 86)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(164, 25)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Modeling Level:"
        '
        'CBModLvl
        '
        Me.CBModLvl.FormattingEnabled = True
        Me.CBModLvl.Items.AddRange(New Object() {"2D - 4 Facet", "2D - Detailed", "3D - 4 Facet", "3D - Detailed"})
        Me.CBModLvl.Location = New System.Drawing.Point(243, 81)
        Me.CBModLvl.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CBModLvl.Name = "CBModLvl"
        Me.CBModLvl.Size = New System.Drawing.Size(164, 33)
        Me.CBModLvl.TabIndex = 7
        Me.CBModLvl.Text = "3D - Detailed"
        '
        'PictureBox3
        '
        Me.PictureBox3.ErrorImage = CType(resources.GetObject("PictureBox3.ErrorImage"), System.Drawing.Image)
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(330, 42)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(24, 23)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 8
        Me.PictureBox3.TabStop = False
        Me.ToolTipCSV.SetToolTip(Me.PictureBox3, "Number of Stair Steps along Cowling Diameter.")
        '
        'ButtonFloXML
        '
        Me.ButtonFloXML.Location = New System.Drawing.Point(112, 770)
        Me.ButtonFloXML.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonFloXML.Name = "ButtonFloXML"
        Me.ButtonFloXML.Size = New System.Drawing.Size(300, 47)
        Me.ButtonFloXML.TabIndex = 13
        Me.ButtonFloXML.Text = "Generate FloXML"
        Me.ButtonFloXML.UseVisualStyleBackColor = True
        '
        'OpenFileDialogCSV
        '
        Me.OpenFileDialogCSV.Filter = "CSV files |*.csv"
        Me.OpenFileDialogCSV.Title = "Load Fan Curve"
        '
        'ToolTipCSV
        '
        Me.ToolTipCSV.ToolTipTitle = "Description"
        '
        'PBFS
        '
        Me.PBFS.Enabled = False
        Me.PBFS.Image = CType(resources.GetObject("PBFS.Image"), System.Drawing.Image)
        Me.PBFS.Location = New System.Drawing.Point(454, 486)
        Me.PBFS.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PBFS.Name = "PBFS"
        Me.PBFS.Size = New System.Drawing.Size(24, 23)
        Me.PBFS.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBFS.TabIndex = 17
        Me.PBFS.TabStop = False
        Me.ToolTipCSV.SetToolTip(Me.PBFS, "Creates FloSCRIPT file that allows access to solver linear relaxation ")
        Me.PBFS.Visible = False
        '
        'PBPrcnt
        '
        Me.PBPrcnt.Image = CType(resources.GetObject("PBPrcnt.Image"), System.Drawing.Image)
        Me.PBPrcnt.Location = New System.Drawing.Point(392, 136)
        Me.PBPrcnt.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PBPrcnt.Name = "PBPrcnt"
        Me.PBPrcnt.Size = New System.Drawing.Size(24, 23)
        Me.PBPrcnt.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBPrcnt.TabIndex = 9
        Me.PBPrcnt.TabStop = False
        Me.ToolTipCSV.SetToolTip(Me.PBPrcnt, "To properly calculate the swirl velocities, the expected operating point " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of the fan is needed.")
        Me.PBPrcnt.Visible = False
        '
        'GroupSwirl
        '
        Me.GroupSwirl.Controls.Add(Me.PBPrcnt)
        Me.GroupSwirl.Controls.Add(Me.Label4)
        Me.GroupSwirl.Controls.Add(Me.TBSwirl)
        Me.GroupSwirl.Controls.Add(Me.Label2)
        Me.GroupSwirl.Controls.Add(Me.TBEstOp)
        Me.GroupSwirl.Controls.Add(Me.CBDir)
        Me.GroupSwirl.Controls.Add(Me.Label6)
        Me.GroupSwirl.Enabled = False
        Me.GroupSwirl.Location = New System.Drawing.Point(18, 578)
        Me.GroupSwirl.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupSwirl.Name = "GroupSwirl"
        Me.GroupSwirl.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupSwirl.Size = New System.Drawing.Size(483, 183)
        Me.GroupSwirl.TabIndex = 16
        Me.GroupSwirl.TabStop = False
        Me.GroupSwirl.Text = "Swirl Settings"
        '
        'CBSwirl
        '
        Me.CBSwirl.AutoSize = True
        Me.CBSwirl.Location = New System.Drawing.Point(21, 519)
        Me.CBSwirl.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CBSwirl.Name = "CBSwirl"
        Me.CBSwirl.Size = New System.Drawing.Size(165, 29)
        Me.CBSwirl.TabIndex = 8
        Me.CBSwirl.Text = "Include Swirl"
        Me.CBSwirl.UseVisualStyleBackColor = True
        '
        'ButtonFS
        '
        Me.ButtonFS.Enabled = False
        Me.ButtonFS.Location = New System.Drawing.Point(234, 522)
        Me.ButtonFS.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonFS.Name = "ButtonFS"
        Me.ButtonFS.Size = New System.Drawing.Size(237, 47)
        Me.ButtonFS.TabIndex = 12
        Me.ButtonFS.Text = "Generate FloSCRIPT"
        Me.ButtonFS.UseVisualStyleBackColor = True
        '
        'SaveFileXML
        '
        Me.SaveFileXML.Filter = "FloXML files |*.xml"
        Me.SaveFileXML.Title = "Save FloXML Assembly File"
        '
        'SaveFileFS
        '
        Me.SaveFileFS.Filter = "FloSCRIPT files |*.xml"
        Me.SaveFileFS.Title = "Save FloSCRIPT Assembly File"
        '
        'PBFan
        '
        Me.PBFan.Location = New System.Drawing.Point(512, 30)
        Me.PBFan.Name = "PBFan"
        Me.PBFan.Size = New System.Drawing.Size(788, 788)
        Me.PBFan.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBFan.TabIndex = 18
        Me.PBFan.TabStop = False
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1311, 830)
        Me.Controls.Add(Me.PBFan)
        Me.Controls.Add(Me.ButtonFS)
        Me.Controls.Add(Me.PBFS)
        Me.Controls.Add(Me.CBSwirl)
        Me.Controls.Add(Me.GroupSwirl)
        Me.Controls.Add(Me.ButtonFloXML)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.Name = "FormMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FloTHERM Macro: Angled Fan V1.0"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBFS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBPrcnt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupSwirl.ResumeLayout(False)
        Me.GroupSwirl.PerformLayout()
        CType(Me.PBFan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TBOD As System.Windows.Forms.TextBox
    Friend WithEvents TBEstOp As System.Windows.Forms.TextBox
    Friend WithEvents TBSteps As TextBox
    Friend WithEvents TBSwirl As TextBox
    Friend WithEvents CBDir As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents TBHD As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TBCSV As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents ButtonCSV As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents ButtonFloXML As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialogCSV As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolTipCSV As ToolTip
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Label8 As Label
    Friend WithEvents TBAng As TextBox
    Friend WithEvents PBPrcnt As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents GroupSwirl As GroupBox
    Friend WithEvents CBModLvl As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents CBSwirl As CheckBox
    Friend WithEvents PBFS As PictureBox
    Friend WithEvents ButtonFS As Button
    Friend WithEvents Label10 As Label
    Friend WithEvents TBDepth As TextBox
    Friend WithEvents SaveFileXML As SaveFileDialog
    Friend WithEvents SaveFileFS As SaveFileDialog
    Friend WithEvents PBFan As PictureBox
End Class
