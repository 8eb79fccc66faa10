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
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ChartPvsV = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.OpenCSV = New System.Windows.Forms.OpenFileDialog()
        Me.TBCSV = New System.Windows.Forms.TextBox()
        Me.btnCSV = New System.Windows.Forms.Button()
        Me.TBRho = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TBVisc = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TBZ = New System.Windows.Forms.TextBox()
        Me.TBY = New System.Windows.Forms.TextBox()
        Me.TBX = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TBBcoeff = New System.Windows.Forms.TextBox()
        Me.TBAcoeff = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblBunit = New System.Windows.Forms.Label()
        Me.lblAunit = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TTZ0 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnXML = New System.Windows.Forms.Button()
        Me.SaveFloXML = New System.Windows.Forms.SaveFileDialog()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        CType(Me.ChartPvsV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChartPvsV
        '
        Me.ChartPvsV.BorderlineColor = System.Drawing.Color.Black
        Me.ChartPvsV.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea1.AxisX.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea1.AxisX.LabelAutoFitMinFontSize = 8
        ChartArea1.AxisX.LineColor = System.Drawing.Color.Gainsboro
        ChartArea1.AxisX.MajorGrid.LineColor = System.Drawing.Color.Gainsboro
        ChartArea1.AxisX.MajorTickMark.LineColor = System.Drawing.Color.Gainsboro
        ChartArea1.AxisX.MinorGrid.LineColor = System.Drawing.Color.Gainsboro
        ChartArea1.AxisX.MinorTickMark.LineColor = System.Drawing.Color.Gainsboro
        ChartArea1.AxisX.ScaleBreakStyle.LineColor = System.Drawing.Color.DimGray
        ChartArea1.AxisX.Title = "Velocity [m/s]"
        ChartArea1.AxisY.LabelAutoFitMinFontSize = 8
        ChartArea1.AxisY.LineColor = System.Drawing.Color.Gainsboro
        ChartArea1.AxisY.MajorGrid.LineColor = System.Drawing.Color.Gainsboro
        ChartArea1.AxisY.MajorTickMark.LineColor = System.Drawing.Color.Gainsboro
        ChartArea1.AxisY.Title = "Pressure [Pa]"
        ChartArea1.AxisY.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea1.BackColor = System.Drawing.Color.WhiteSmoke
        ChartArea1.BorderColor = System.Drawing.Color.DimGray
        ChartArea1.Name = "ChartArea1"
        Me.ChartPvsV.ChartAreas.Add(ChartArea1)
        Legend1.BackColor = System.Drawing.Color.Transparent
        Legend1.DockedToChartArea = "ChartArea1"
        Legend1.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Top
        Legend1.LegendStyle = System.Windows.Forms.DataVisualization.Charting.LegendStyle.Row
        Legend1.Name = "Legend1"
        Me.ChartPvsV.Legends.Add(Legend1)
        Me.ChartPvsV.Location = New System.Drawing.Point(525, 27)
        Me.ChartPvsV.Name = "ChartPvsV"
        Me.ChartPvsV.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.Pastel
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Point
        Series1.LabelForeColor = System.Drawing.Color.DimGray
        Series1.Legend = "Legend1"
        Series1.MarkerBorderColor = System.Drawing.SystemColors.Highlight
        Series1.MarkerBorderWidth = 2
        Series1.MarkerColor = System.Drawing.Color.Transparent
        Series1.MarkerSize = 8
        Series1.MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Circle
        Series1.Name = "Input Data"
        Series2.BorderWidth = 2
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series2.Color = System.Drawing.Color.Green
        Series2.Legend = "Legend1"
        Series2.Name = "Fitted Data"
        Me.ChartPvsV.Series.Add(Series1)
        Me.ChartPvsV.Series.Add(Series2)
        Me.ChartPvsV.Size = New System.Drawing.Size(995, 593)
        Me.ChartPvsV.TabIndex = 0
        Me.ChartPvsV.TabStop = False
        Me.ChartPvsV.Text = "Chart1"
        '
        'OpenCSV
        '
        Me.OpenCSV.Filter = "Pressure Drop Data (*.csv)|*.csv|All files (*.*)|*.*"
        '
        'TBCSV
        '
        Me.TBCSV.Location = New System.Drawing.Point(6, 41)
        Me.TBCSV.Name = "TBCSV"
        Me.TBCSV.Size = New System.Drawing.Size(359, 31)
        Me.TBCSV.TabIndex = 1
        '
        'btnCSV
        '
        Me.btnCSV.Location = New System.Drawing.Point(369, 36)
        Me.btnCSV.Name = "btnCSV"
        Me.btnCSV.Size = New System.Drawing.Size(125, 40)
        Me.btnCSV.TabIndex = 2
        Me.btnCSV.Text = "Browse"
        Me.btnCSV.UseVisualStyleBackColor = True
        '
        'TBRho
        '
        Me.TBRho.Location = New System.Drawing.Point(169, 37)
        Me.TBRho.Name = "TBRho"
        Me.TBRho.Size = New System.Drawing.Size(156, 31)
        Me.TBRho.TabIndex = 6
        Me.TBRho.Text = "1.1614"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TBVisc)
        Me.GroupBox1.Controls.Add(Me.TBRho)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 282)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(507, 119)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Fluid Properties"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(329, 74)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(102, 25)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "[N-s/m^2]"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(329, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 25)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "[kg/m^3]"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 80)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(157, 25)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Fluid Viscosity:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(143, 25)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Fluid Density:"
        '
        'TBVisc
        '
        Me.TBVisc.Location = New System.Drawing.Point(169, 74)
        Me.TBVisc.Name = "TBVisc"
        Me.TBVisc.Size = New System.Drawing.Size(156, 31)
        Me.TBVisc.TabIndex = 7
        Me.TBVisc.Text = "0.0000184"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.TBZ)
        Me.GroupBox2.Controls.Add(Me.TBY)
        Me.GroupBox2.Controls.Add(Me.TBX)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 118)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(254, 158)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Dimensions"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(16, 110)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(104, 25)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "Z-Length:"
        Me.TTZ0.SetToolTip(Me.Label11, "If planar, set Z-Length to 0")
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(14, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(106, 25)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "Y-Length:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 38)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(105, 25)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "X-Length:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(194, 110)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 25)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "[m]"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(194, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 25)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "[m]"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(194, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 25)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "[m]"
        '
        'TBZ
        '
        Me.TBZ.Location = New System.Drawing.Point(126, 107)
        Me.TBZ.Name = "TBZ"
        Me.TBZ.Size = New System.Drawing.Size(63, 31)
        Me.TBZ.TabIndex = 5
        Me.TBZ.Text = "0"
        Me.TTZ0.SetToolTip(Me.TBZ, "If planar, set Z-Length to 0")
        '
        'TBY
        '
        Me.TBY.Location = New System.Drawing.Point(126, 69)
        Me.TBY.Name = "TBY"
        Me.TBY.Size = New System.Drawing.Size(63, 31)
        Me.TBY.TabIndex = 4
        Me.TBY.Text = "1"
        '
        'TBX
        '
        Me.TBX.Location = New System.Drawing.Point(126, 32)
        Me.TBX.Name = "TBX"
        Me.TBX.Size = New System.Drawing.Size(63, 31)
        Me.TBX.TabIndex = 3
        Me.TBX.Text = "1"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.PictureBox1)
        Me.GroupBox3.Controls.Add(Me.TBBcoeff)
        Me.GroupBox3.Controls.Add(Me.TBAcoeff)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.lblBunit)
        Me.GroupBox3.Controls.Add(Me.lblAunit)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 407)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(507, 133)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Results"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = My.Resources.Resources.fEqn
        Me.PictureBox1.Location = New System.Drawing.Point(246, 25)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(243, 102)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'TBBcoeff
        '
        Me.TBBcoeff.Location = New System.Drawing.Point(47, 77)
        Me.TBBcoeff.Name = "TBBcoeff"
        Me.TBBcoeff.Size = New System.Drawing.Size(145, 31)
        Me.TBBcoeff.TabIndex = 9
        '
        'TBAcoeff
        '
        Me.TBAcoeff.Location = New System.Drawing.Point(47, 39)
        Me.TBAcoeff.Name = "TBAcoeff"
        Me.TBAcoeff.Size = New System.Drawing.Size(145, 31)
        Me.TBAcoeff.TabIndex = 8
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(18, 79)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(30, 25)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "b:"
        '
        'lblBunit
        '
        Me.lblBunit.AutoSize = True
        Me.lblBunit.Location = New System.Drawing.Point(189, 83)
        Me.lblBunit.Name = "lblBunit"
        Me.lblBunit.Size = New System.Drawing.Size(47, 25)
        Me.lblBunit.TabIndex = 6
        Me.lblBunit.Text = "1/m"
        '
        'lblAunit
        '
        Me.lblAunit.AutoSize = True
        Me.lblAunit.Location = New System.Drawing.Point(189, 42)
        Me.lblAunit.Name = "lblAunit"
        Me.lblAunit.Size = New System.Drawing.Size(47, 25)
        Me.lblAunit.TabIndex = 6
        Me.lblAunit.Text = "1/m"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(18, 42)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(30, 25)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "a:"
        '
        'TTZ0
        '
        Me.TTZ0.UseAnimation = False
        '
        'btnXML
        '
        Me.btnXML.Location = New System.Drawing.Point(166, 555)
        Me.btnXML.Name = "btnXML"
        Me.btnXML.Size = New System.Drawing.Size(211, 46)
        Me.btnXML.TabIndex = 10
        Me.btnXML.Text = "Generate FloXML"
        Me.btnXML.UseVisualStyleBackColor = True
        '
        'SaveFloXML
        '
        Me.SaveFloXML.Filter = "FloXML files |*.xml"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TBCSV)
        Me.GroupBox4.Controls.Add(Me.btnCSV)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(507, 100)
        Me.GroupBox4.TabIndex = 8
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Pressure Drop Data [m/s, Pa]"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1530, 627)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.btnXML)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ChartPvsV)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "FloTHERM Macro: Advanced Resistance V1.0"
        CType(Me.ChartPvsV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ChartPvsV As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents OpenCSV As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TBCSV As System.Windows.Forms.TextBox
    Friend WithEvents btnCSV As System.Windows.Forms.Button
    Friend WithEvents TBRho As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TBVisc As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TBZ As System.Windows.Forms.TextBox
    Friend WithEvents TBY As System.Windows.Forms.TextBox
    Friend WithEvents TBX As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TBBcoeff As System.Windows.Forms.TextBox
    Friend WithEvents TBAcoeff As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TTZ0 As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblBunit As System.Windows.Forms.Label
    Friend WithEvents lblAunit As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnXML As System.Windows.Forms.Button
    Friend WithEvents SaveFloXML As System.Windows.Forms.SaveFileDialog
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
End Class
