<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.BtnXML = New System.Windows.Forms.Button()
        Me.TBBL = New System.Windows.Forms.TextBox()
        Me.TBBW = New System.Windows.Forms.TextBox()
        Me.TBBH = New System.Windows.Forms.TextBox()
        Me.TBOOW = New System.Windows.Forms.TextBox()
        Me.TBIDI = New System.Windows.Forms.TextBox()
        Me.TBIDH = New System.Windows.Forms.TextBox()
        Me.TBIXO = New System.Windows.Forms.TextBox()
        Me.TBIYO = New System.Windows.Forms.TextBox()
        Me.TBOOH = New System.Windows.Forms.TextBox()
        Me.TBDL = New System.Windows.Forms.TextBox()
        Me.CBConfig = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.RBDN = New System.Windows.Forms.RadioButton()
        Me.RBDY = New System.Windows.Forms.RadioButton()
        Me.TBOYO = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.BtnCSV = New System.Windows.Forms.Button()
        Me.TBCSV = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TBQ = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RBFD = New System.Windows.Forms.RadioButton()
        Me.RBC = New System.Windows.Forms.RadioButton()
        Me.RBH = New System.Windows.Forms.RadioButton()
        Me.RBL = New System.Windows.Forms.RadioButton()
        Me.RBU = New System.Windows.Forms.RadioButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.OpenCSV = New System.Windows.Forms.OpenFileDialog()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.CBUnit = New System.Windows.Forms.ComboBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.SaveFloXML = New System.Windows.Forms.SaveFileDialog()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnXML
        '
        Me.BtnXML.Location = New System.Drawing.Point(172, 572)
        Me.BtnXML.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnXML.Name = "BtnXML"
        Me.BtnXML.Size = New System.Drawing.Size(200, 30)
        Me.BtnXML.TabIndex = 22
        Me.BtnXML.Text = "Generate FloXML"
        Me.BtnXML.UseVisualStyleBackColor = True
        '
        'TBBL
        '
        Me.TBBL.Location = New System.Drawing.Point(39, 28)
        Me.TBBL.Margin = New System.Windows.Forms.Padding(2)
        Me.TBBL.Name = "TBBL"
        Me.TBBL.Size = New System.Drawing.Size(71, 22)
        Me.TBBL.TabIndex = 2
        Me.TBBL.Text = "180"
        '
        'TBBW
        '
        Me.TBBW.Location = New System.Drawing.Point(39, 57)
        Me.TBBW.Margin = New System.Windows.Forms.Padding(2)
        Me.TBBW.Name = "TBBW"
        Me.TBBW.Size = New System.Drawing.Size(71, 22)
        Me.TBBW.TabIndex = 3
        Me.TBBW.Text = "180"
        '
        'TBBH
        '
        Me.TBBH.Location = New System.Drawing.Point(38, 85)
        Me.TBBH.Margin = New System.Windows.Forms.Padding(2)
        Me.TBBH.Name = "TBBH"
        Me.TBBH.Size = New System.Drawing.Size(71, 22)
        Me.TBBH.TabIndex = 4
        Me.TBBH.Text = "40"
        '
        'TBOOW
        '
        Me.TBOOW.Location = New System.Drawing.Point(30, 24)
        Me.TBOOW.Margin = New System.Windows.Forms.Padding(2)
        Me.TBOOW.Name = "TBOOW"
        Me.TBOOW.Size = New System.Drawing.Size(81, 22)
        Me.TBOOW.TabIndex = 12
        Me.TBOOW.Text = "122"
        '
        'TBIDI
        '
        Me.TBIDI.Location = New System.Drawing.Point(101, 55)
        Me.TBIDI.Margin = New System.Windows.Forms.Padding(2)
        Me.TBIDI.Name = "TBIDI"
        Me.TBIDI.Size = New System.Drawing.Size(81, 22)
        Me.TBIDI.TabIndex = 8
        Me.TBIDI.Text = "86"
        '
        'TBIDH
        '
        Me.TBIDH.Location = New System.Drawing.Point(101, 84)
        Me.TBIDH.Margin = New System.Windows.Forms.Padding(2)
        Me.TBIDH.Name = "TBIDH"
        Me.TBIDH.Size = New System.Drawing.Size(81, 22)
        Me.TBIDH.TabIndex = 9
        Me.TBIDH.Text = "35"
        '
        'TBIXO
        '
        Me.TBIXO.Location = New System.Drawing.Point(101, 113)
        Me.TBIXO.Margin = New System.Windows.Forms.Padding(2)
        Me.TBIXO.Name = "TBIXO"
        Me.TBIXO.Size = New System.Drawing.Size(81, 22)
        Me.TBIXO.TabIndex = 10
        Me.TBIXO.Text = "0"
        '
        'TBIYO
        '
        Me.TBIYO.Location = New System.Drawing.Point(101, 141)
        Me.TBIYO.Margin = New System.Windows.Forms.Padding(2)
        Me.TBIYO.Name = "TBIYO"
        Me.TBIYO.Size = New System.Drawing.Size(81, 22)
        Me.TBIYO.TabIndex = 11
        Me.TBIYO.Text = "0"
        '
        'TBOOH
        '
        Me.TBOOH.Location = New System.Drawing.Point(30, 53)
        Me.TBOOH.Margin = New System.Windows.Forms.Padding(2)
        Me.TBOOH.Name = "TBOOH"
        Me.TBOOH.Size = New System.Drawing.Size(81, 22)
        Me.TBOOH.TabIndex = 13
        Me.TBOOH.Text = "33.5"
        '
        'TBDL
        '
        Me.TBDL.Location = New System.Drawing.Point(79, 111)
        Me.TBDL.Margin = New System.Windows.Forms.Padding(2)
        Me.TBDL.Name = "TBDL"
        Me.TBDL.Size = New System.Drawing.Size(81, 22)
        Me.TBDL.TabIndex = 16
        Me.TBDL.Text = "35"
        '
        'CBConfig
        '
        Me.CBConfig.FormattingEnabled = True
        Me.CBConfig.Items.AddRange(New Object() {"Single", "Dual"})
        Me.CBConfig.Location = New System.Drawing.Point(101, 26)
        Me.CBConfig.Margin = New System.Windows.Forms.Padding(2)
        Me.CBConfig.Name = "CBConfig"
        Me.CBConfig.Size = New System.Drawing.Size(81, 24)
        Me.CBConfig.TabIndex = 7
        Me.CBConfig.Text = "Single"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(19, 31)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 17)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "L"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 60)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(21, 17)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "W"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(17, 88)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "H"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(48, 56)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(18, 17)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "D"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Label6.Location = New System.Drawing.Point(62, 63)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "INLET"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(11, 84)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(98, 17)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Duct Present?"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(29, 111)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(16, 17)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "L"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Label11.Location = New System.Drawing.Point(9, 29)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(92, 17)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Configuration"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 27)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(21, 17)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "W"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 56)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(18, 17)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "H"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TBBL)
        Me.GroupBox1.Controls.Add(Me.TBBW)
        Me.GroupBox1.Controls.Add(Me.TBBH)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 55)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Size = New System.Drawing.Size(124, 122)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "BLOWER"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.CBConfig)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.TBIDI)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.TBIDH)
        Me.GroupBox2.Controls.Add(Me.TBIXO)
        Me.GroupBox2.Controls.Add(Me.TBIYO)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(8, 182)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox2.Size = New System.Drawing.Size(190, 176)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "INLET"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Label25.Location = New System.Drawing.Point(23, 144)
        Me.Label25.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(76, 17)
        Me.Label25.TabIndex = 4
        Me.Label25.Text = "Y-OFFSET"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Label24.Location = New System.Drawing.Point(23, 118)
        Me.Label24.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(76, 17)
        Me.Label24.TabIndex = 4
        Me.Label24.Text = "X-OFFSET"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(55, 86)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(18, 17)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "D"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Label23.Location = New System.Drawing.Point(69, 91)
        Me.Label23.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(28, 13)
        Me.Label23.TabIndex = 4
        Me.Label23.Text = "HUB"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.RBDN)
        Me.GroupBox3.Controls.Add(Me.RBDY)
        Me.GroupBox3.Controls.Add(Me.TBOOW)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.TBOYO)
        Me.GroupBox3.Controls.Add(Me.TBDL)
        Me.GroupBox3.Controls.Add(Me.TBOOH)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Location = New System.Drawing.Point(216, 182)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox3.Size = New System.Drawing.Size(236, 176)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "OUTLET"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(43, 122)
        Me.Label28.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(34, 13)
        Me.Label28.TabIndex = 7
        Me.Label28.Text = "DUCT"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(5, 148)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(76, 17)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "Y-OFFSET"
        '
        'RBDN
        '
        Me.RBDN.AutoSize = True
        Me.RBDN.Location = New System.Drawing.Point(120, 85)
        Me.RBDN.Margin = New System.Windows.Forms.Padding(2)
        Me.RBDN.Name = "RBDN"
        Me.RBDN.Size = New System.Drawing.Size(47, 21)
        Me.RBDN.TabIndex = 14
        Me.RBDN.Text = "No"
        Me.RBDN.UseVisualStyleBackColor = True
        '
        'RBDY
        '
        Me.RBDY.AutoSize = True
        Me.RBDY.Checked = True
        Me.RBDY.Location = New System.Drawing.Point(171, 85)
        Me.RBDY.Margin = New System.Windows.Forms.Padding(2)
        Me.RBDY.Name = "RBDY"
        Me.RBDY.Size = New System.Drawing.Size(53, 21)
        Me.RBDY.TabIndex = 15
        Me.RBDY.TabStop = True
        Me.RBDY.Text = "Yes"
        Me.RBDY.UseVisualStyleBackColor = True
        '
        'TBOYO
        '
        Me.TBOYO.Location = New System.Drawing.Point(79, 143)
        Me.TBOYO.Margin = New System.Windows.Forms.Padding(2)
        Me.TBOYO.Name = "TBOYO"
        Me.TBOYO.Size = New System.Drawing.Size(81, 22)
        Me.TBOYO.TabIndex = 16
        Me.TBOYO.Text = "35"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.BtnCSV)
        Me.GroupBox4.Controls.Add(Me.TBCSV)
        Me.GroupBox4.Controls.Add(Me.Label30)
        Me.GroupBox4.Controls.Add(Me.Label31)
        Me.GroupBox4.Controls.Add(Me.Label29)
        Me.GroupBox4.Controls.Add(Me.TBQ)
        Me.GroupBox4.Location = New System.Drawing.Point(136, 55)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox4.Size = New System.Drawing.Size(404, 122)
        Me.GroupBox4.TabIndex = 10
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Flow Parameters"
        '
        'BtnCSV
        '
        Me.BtnCSV.Location = New System.Drawing.Point(311, 39)
        Me.BtnCSV.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnCSV.Name = "BtnCSV"
        Me.BtnCSV.Size = New System.Drawing.Size(84, 25)
        Me.BtnCSV.TabIndex = 5
        Me.BtnCSV.Text = "Browse"
        Me.BtnCSV.UseVisualStyleBackColor = True
        '
        'TBCSV
        '
        Me.TBCSV.Location = New System.Drawing.Point(4, 42)
        Me.TBCSV.Margin = New System.Windows.Forms.Padding(2)
        Me.TBCSV.Name = "TBCSV"
        Me.TBCSV.Size = New System.Drawing.Size(303, 22)
        Me.TBCSV.TabIndex = 5
        Me.TBCSV.TabStop = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(241, 83)
        Me.Label30.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(29, 17)
        Me.Label30.TabIndex = 4
        Me.Label30.Text = "[W]"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(4, 22)
        Me.Label31.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(165, 17)
        Me.Label31.TabIndex = 4
        Me.Label31.Text = "Blower Curve [m^3/s, Pa]"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(37, 83)
        Me.Label29.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(120, 17)
        Me.Label29.TabIndex = 4
        Me.Label29.Text = "Power Dissipation"
        '
        'TBQ
        '
        Me.TBQ.Location = New System.Drawing.Point(164, 81)
        Me.TBQ.Margin = New System.Windows.Forms.Padding(2)
        Me.TBQ.Name = "TBQ"
        Me.TBQ.Size = New System.Drawing.Size(75, 22)
        Me.TBQ.TabIndex = 6
        Me.TBQ.Text = "10"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Panel1)
        Me.GroupBox5.Controls.Add(Me.RBH)
        Me.GroupBox5.Controls.Add(Me.RBL)
        Me.GroupBox5.Controls.Add(Me.RBU)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.PictureBox2)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 369)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox5.Size = New System.Drawing.Size(542, 190)
        Me.GroupBox5.TabIndex = 11
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Exit Velocity Profile"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.RBFD)
        Me.Panel1.Controls.Add(Me.RBC)
        Me.Panel1.Location = New System.Drawing.Point(12, 72)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(178, 95)
        Me.Panel1.TabIndex = 22
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 6)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 17)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Shear Model"
        '
        'RBFD
        '
        Me.RBFD.AutoSize = True
        Me.RBFD.Checked = True
        Me.RBFD.Location = New System.Drawing.Point(17, 51)
        Me.RBFD.Margin = New System.Windows.Forms.Padding(2)
        Me.RBFD.Name = "RBFD"
        Me.RBFD.Size = New System.Drawing.Size(131, 21)
        Me.RBFD.TabIndex = 21
        Me.RBFD.TabStop = True
        Me.RBFD.Text = "Flow Dependent"
        Me.RBFD.UseVisualStyleBackColor = True
        '
        'RBC
        '
        Me.RBC.AutoSize = True
        Me.RBC.Location = New System.Drawing.Point(17, 28)
        Me.RBC.Margin = New System.Windows.Forms.Padding(2)
        Me.RBC.Name = "RBC"
        Me.RBC.Size = New System.Drawing.Size(85, 21)
        Me.RBC.TabIndex = 20
        Me.RBC.Text = "Constant"
        Me.RBC.UseVisualStyleBackColor = True
        '
        'RBH
        '
        Me.RBH.AutoSize = True
        Me.RBH.Location = New System.Drawing.Point(465, 29)
        Me.RBH.Margin = New System.Windows.Forms.Padding(2)
        Me.RBH.Name = "RBH"
        Me.RBH.Size = New System.Drawing.Size(58, 21)
        Me.RBH.TabIndex = 19
        Me.RBH.Text = "High"
        Me.RBH.UseVisualStyleBackColor = True
        '
        'RBL
        '
        Me.RBL.AutoSize = True
        Me.RBL.Location = New System.Drawing.Point(355, 29)
        Me.RBL.Margin = New System.Windows.Forms.Padding(2)
        Me.RBL.Name = "RBL"
        Me.RBL.Size = New System.Drawing.Size(54, 21)
        Me.RBL.TabIndex = 18
        Me.RBL.Text = "Low"
        Me.RBL.UseVisualStyleBackColor = True
        '
        'RBU
        '
        Me.RBU.AutoSize = True
        Me.RBU.Location = New System.Drawing.Point(219, 29)
        Me.RBU.Margin = New System.Windows.Forms.Padding(2)
        Me.RBU.Name = "RBU"
        Me.RBU.Size = New System.Drawing.Size(78, 21)
        Me.RBU.TabIndex = 17
        Me.RBU.Text = "Uniform"
        Me.RBU.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(25, 30)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(177, 17)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "Maximum Velocity Location"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.Shear2
        Me.PictureBox2.Location = New System.Drawing.Point(198, 58)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(337, 129)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 4
        Me.PictureBox2.TabStop = False
        '
        'OpenCSV
        '
        Me.OpenCSV.Filter = "Blower Curve (*.csv)|*.csv|All files (*.*)|*.*"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(13, 20)
        Me.Label35.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(156, 17)
        Me.Label35.TabIndex = 12
        Me.Label35.Text = "All length dimensions in"
        '
        'CBUnit
        '
        Me.CBUnit.FormattingEnabled = True
        Me.CBUnit.Items.AddRange(New Object() {"mm", "m", "in", "ft"})
        Me.CBUnit.Location = New System.Drawing.Point(177, 18)
        Me.CBUnit.Margin = New System.Windows.Forms.Padding(2)
        Me.CBUnit.Name = "CBUnit"
        Me.CBUnit.Size = New System.Drawing.Size(55, 24)
        Me.CBUnit.TabIndex = 1
        Me.CBUnit.Text = "mm"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = My.Resources.Resources.BlowerDims2
        Me.PictureBox1.Location = New System.Drawing.Point(554, 8)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(889, 600)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'SaveFloXML
        '
        Me.SaveFloXML.Filter = "FloXML files |*.xml"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1451, 615)
        Me.Controls.Add(Me.CBUnit)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.BtnXML)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "FloTHERM Macro: Blower V1.0"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnXML As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents TBBL As TextBox
    Friend WithEvents TBBW As TextBox
    Friend WithEvents TBBH As TextBox
    Friend WithEvents TBOOW As TextBox
    Friend WithEvents TBIDI As TextBox
    Friend WithEvents TBIDH As TextBox
    Friend WithEvents TBIXO As TextBox
    Friend WithEvents TBIYO As TextBox
    Friend WithEvents TBOOH As TextBox
    Friend WithEvents TBDL As TextBox
    Friend WithEvents CBConfig As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents RBDN As RadioButton
    Friend WithEvents RBDY As RadioButton
    Friend WithEvents Label28 As Label
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents BtnCSV As Button
    Friend WithEvents TBCSV As TextBox
    Friend WithEvents Label30 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents TBQ As TextBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents Label31 As Label
    Friend WithEvents OpenCSV As OpenFileDialog
    Friend WithEvents Label35 As Label
    Friend WithEvents CBUnit As ComboBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents RBH As RadioButton
    Friend WithEvents RBL As RadioButton
    Friend WithEvents RBU As RadioButton
    Friend WithEvents Label4 As Label
    Friend WithEvents RBFD As RadioButton
    Friend WithEvents RBC As RadioButton
    Friend WithEvents Label14 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents TBOYO As TextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents SaveFloXML As SaveFileDialog
End Class
