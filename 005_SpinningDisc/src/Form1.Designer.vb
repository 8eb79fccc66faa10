<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.SaveFloXML = New System.Windows.Forms.SaveFileDialog()
        Me.CBUnit = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CBFAC = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TBDia = New System.Windows.Forms.TextBox()
        Me.TBRot = New System.Windows.Forms.TextBox()
        Me.TBThermK = New System.Windows.Forms.TextBox()
        Me.TBThk = New System.Windows.Forms.TextBox()
        Me.btnXML = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = Global.SpinningDisc.My.Resources.Resources.SpinningDisc03c
        Me.PictureBox1.Location = New System.Drawing.Point(495, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(610, 452)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'SaveFloXML
        '
        Me.SaveFloXML.Filter = "FloXML files |*.xml"
        '
        'CBUnit
        '
        Me.CBUnit.FormattingEnabled = True
        Me.CBUnit.Items.AddRange(New Object() {"mm", "m", "in", "ft"})
        Me.CBUnit.Location = New System.Drawing.Point(332, 27)
        Me.CBUnit.Name = "CBUnit"
        Me.CBUnit.Size = New System.Drawing.Size(121, 33)
        Me.CBUnit.TabIndex = 1
        Me.CBUnit.Text = "mm"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(190, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 25)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Length units:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(222, 77)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 25)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Diameter:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(210, 124)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(116, 25)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Thickness:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(243, 265)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 25)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Facets:"
        '
        'CBFAC
        '
        Me.CBFAC.FormattingEnabled = True
        Me.CBFAC.Items.AddRange(New Object() {"16", "20", "24", "28", "32", "36", "40", "44", "48", "52", "56", "60", "64"})
        Me.CBFAC.Location = New System.Drawing.Point(332, 264)
        Me.CBFAC.Name = "CBFAC"
        Me.CBFAC.Size = New System.Drawing.Size(121, 33)
        Me.CBFAC.TabIndex = 6
        Me.CBFAC.Text = "64"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(78, 171)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(248, 25)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Rotational Speed [RPM]:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(32, 218)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(295, 25)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Thermal Conductivity [W/mK]:"
        '
        'TBDia
        '
        Me.TBDia.Location = New System.Drawing.Point(332, 76)
        Me.TBDia.Name = "TBDia"
        Me.TBDia.Size = New System.Drawing.Size(121, 31)
        Me.TBDia.TabIndex = 2
        Me.TBDia.Text = "120"
        '
        'TBRot
        '
        Me.TBRot.Location = New System.Drawing.Point(332, 170)
        Me.TBRot.Name = "TBRot"
        Me.TBRot.Size = New System.Drawing.Size(121, 31)
        Me.TBRot.TabIndex = 4
        Me.TBRot.Text = "1600"
        '
        'TBThermK
        '
        Me.TBThermK.Location = New System.Drawing.Point(333, 217)
        Me.TBThermK.Name = "TBThermK"
        Me.TBThermK.Size = New System.Drawing.Size(121, 31)
        Me.TBThermK.TabIndex = 5
        Me.TBThermK.Text = "25"
        '
        'TBThk
        '
        Me.TBThk.Location = New System.Drawing.Point(332, 123)
        Me.TBThk.Name = "TBThk"
        Me.TBThk.Size = New System.Drawing.Size(121, 31)
        Me.TBThk.TabIndex = 3
        Me.TBThk.Text = "1.5"
        '
        'btnXML
        '
        Me.btnXML.Location = New System.Drawing.Point(162, 344)
        Me.btnXML.Name = "btnXML"
        Me.btnXML.Size = New System.Drawing.Size(213, 58)
        Me.btnXML.TabIndex = 7
        Me.btnXML.Text = "Generate FloXML"
        Me.btnXML.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1115, 480)
        Me.Controls.Add(Me.btnXML)
        Me.Controls.Add(Me.TBThk)
        Me.Controls.Add(Me.TBThermK)
        Me.Controls.Add(Me.TBRot)
        Me.Controls.Add(Me.TBDia)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.CBFAC)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CBUnit)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "FloTHERM Macro: Spinning Disc V1.0"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents SaveFloXML As SaveFileDialog
    Friend WithEvents CBUnit As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents CBFAC As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents TBDia As TextBox
    Friend WithEvents TBRot As TextBox
    Friend WithEvents TBThermK As TextBox
    Friend WithEvents TBThk As TextBox
    Friend WithEvents btnXML As Button
End Class
