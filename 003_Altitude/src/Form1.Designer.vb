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
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TBTIn = New System.Windows.Forms.TextBox()
        Me.TBAlt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TBCSV = New System.Windows.Forms.TextBox()
        Me.btnCSV = New System.Windows.Forms.Button()
        Me.TBHAPlot = New System.Windows.Forms.TextBox()
        Me.TBSLPlot = New System.Windows.Forms.TextBox()
        Me.ChartPvsV = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GBCUS = New System.Windows.Forms.GroupBox()
        Me.TBCUSE = New System.Windows.Forms.TextBox()
        Me.TBCUSR = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GBCAC = New System.Windows.Forms.GroupBox()
        Me.TBCACT = New System.Windows.Forms.TextBox()
        Me.TBCACE = New System.Windows.Forms.TextBox()
        Me.TBCACR = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GBVUS = New System.Windows.Forms.GroupBox()
        Me.TBVUSP = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GBVAC = New System.Windows.Forms.GroupBox()
        Me.TBVACT = New System.Windows.Forms.TextBox()
        Me.TBVACP = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GBOut = New System.Windows.Forms.GroupBox()
        Me.btnCalc = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.OpenCSV = New System.Windows.Forms.OpenFileDialog()
        Me.SaveCSV = New System.Windows.Forms.SaveFileDialog()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.ChartPvsV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GBCUS.SuspendLayout()
        Me.GBCAC.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GBVUS.SuspendLayout()
        Me.GBVAC.SuspendLayout()
        Me.GBOut.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TBTIn)
        Me.GroupBox1.Controls.Add(Me.TBAlt)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(338, 111)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Input Data"
        '
        'TBTIn
        '
        Me.TBTIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBTIn.Location = New System.Drawing.Point(226, 70)
        Me.TBTIn.Name = "TBTIn"
        Me.TBTIn.Size = New System.Drawing.Size(100, 31)
        Me.TBTIn.TabIndex = 3
        Me.TBTIn.Text = "30"
        '
        'TBAlt
        '
        Me.TBAlt.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBAlt.Location = New System.Drawing.Point(226, 34)
        Me.TBAlt.Name = "TBAlt"
        Me.TBAlt.Size = New System.Drawing.Size(100, 31)
        Me.TBAlt.TabIndex = 2
        Me.TBAlt.Text = "10000"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(213, 25)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Air Temperature [°C]:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(100, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(125, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Altitude [m]:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.btnExport)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.TBCSV)
        Me.GroupBox2.Controls.Add(Me.btnCSV)
        Me.GroupBox2.Controls.Add(Me.TBHAPlot)
        Me.GroupBox2.Controls.Add(Me.TBSLPlot)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(8, 577)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(730, 219)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Adjust Fan Curve"
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(6, 136)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(254, 59)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "Plot High Altitude Curve"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.Location = New System.Drawing.Point(338, 136)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(194, 59)
        Me.btnExport.TabIndex = 13
        Me.btnExport.Text = "Export Fan Curve"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(278, 30)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(224, 25)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "Fan Curve [m^3/s, Pa]"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 98)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(140, 25)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "High Altitude:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(32, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(114, 25)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Sea Level:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(38, 27)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(202, 25)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Air Density [kg/m^3]"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(460, 673)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(238, 58)
        Me.Button1.TabIndex = 8
        Me.Button1.Text = "Export Fan Curve"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TBCSV
        '
        Me.TBCSV.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBCSV.Location = New System.Drawing.Point(264, 58)
        Me.TBCSV.Name = "TBCSV"
        Me.TBCSV.Size = New System.Drawing.Size(328, 31)
        Me.TBCSV.TabIndex = 6
        '
        'btnCSV
        '
        Me.btnCSV.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCSV.Location = New System.Drawing.Point(608, 48)
        Me.btnCSV.Name = "btnCSV"
        Me.btnCSV.Size = New System.Drawing.Size(116, 52)
        Me.btnCSV.TabIndex = 4
        Me.btnCSV.Text = "Browse"
        Me.btnCSV.UseVisualStyleBackColor = True
        '
        'TBHAPlot
        '
        Me.TBHAPlot.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBHAPlot.Location = New System.Drawing.Point(150, 95)
        Me.TBHAPlot.Name = "TBHAPlot"
        Me.TBHAPlot.Size = New System.Drawing.Size(100, 31)
        Me.TBHAPlot.TabIndex = 3
        '
        'TBSLPlot
        '
        Me.TBSLPlot.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBSLPlot.Location = New System.Drawing.Point(152, 58)
        Me.TBSLPlot.Name = "TBSLPlot"
        Me.TBSLPlot.Size = New System.Drawing.Size(100, 31)
        Me.TBSLPlot.TabIndex = 2
        Me.TBSLPlot.Text = "1.1614"
        '
        'ChartPvsV
        '
        Me.ChartPvsV.BorderlineColor = System.Drawing.Color.DimGray
        Me.ChartPvsV.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea1.AxisX.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea1.AxisX.LabelAutoFitMinFontSize = 8
        ChartArea1.AxisX.LineColor = System.Drawing.Color.Gainsboro
        ChartArea1.AxisX.MajorGrid.LineColor = System.Drawing.Color.Gainsboro
        ChartArea1.AxisX.MajorTickMark.LineColor = System.Drawing.Color.Gainsboro
        ChartArea1.AxisX.MinorGrid.LineColor = System.Drawing.Color.Gainsboro
        ChartArea1.AxisX.MinorTickMark.LineColor = System.Drawing.Color.Gainsboro
        ChartArea1.AxisX.Title = "Volume Flow Rate [m^3/s]"
        ChartArea1.AxisY.LabelAutoFitMinFontSize = 8
        ChartArea1.AxisY.LineColor = System.Drawing.Color.Gainsboro
        ChartArea1.AxisY.MajorGrid.LineColor = System.Drawing.Color.Gainsboro
        ChartArea1.AxisY.MajorTickMark.LineColor = System.Drawing.Color.Gainsboro
        ChartArea1.AxisY.Title = "Pressure [Pa]"
        ChartArea1.BackColor = System.Drawing.Color.WhiteSmoke
        ChartArea1.BorderColor = System.Drawing.Color.DimGray
        ChartArea1.Name = "ChartArea1"
        Me.ChartPvsV.ChartAreas.Add(ChartArea1)
        Legend1.Alignment = System.Drawing.StringAlignment.Far
        Legend1.BackColor = System.Drawing.Color.Transparent
        Legend1.DockedToChartArea = "ChartArea1"
        Legend1.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Top
        Legend1.LegendStyle = System.Windows.Forms.DataVisualization.Charting.LegendStyle.Row
        Legend1.Name = "Legend1"
        Me.ChartPvsV.Legends.Add(Legend1)
        Me.ChartPvsV.Location = New System.Drawing.Point(754, 9)
        Me.ChartPvsV.Name = "ChartPvsV"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Point
        Series1.LabelForeColor = System.Drawing.Color.DimGray
        Series1.Legend = "Legend1"
        Series1.MarkerBorderColor = System.Drawing.SystemColors.Highlight
        Series1.MarkerBorderWidth = 2
        Series1.MarkerColor = System.Drawing.Color.Transparent
        Series1.MarkerSize = 8
        Series1.MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Circle
        Series1.Name = "Sea Level"
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Point
        Series2.Legend = "Legend1"
        Series2.MarkerBorderColor = System.Drawing.Color.DarkOrange
        Series2.MarkerBorderWidth = 2
        Series2.MarkerColor = System.Drawing.Color.Transparent
        Series2.MarkerSize = 8
        Series2.MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Square
        Series2.Name = "High Altitude"
        Series3.ChartArea = "ChartArea1"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series3.Color = System.Drawing.SystemColors.Highlight
        Series3.IsVisibleInLegend = False
        Series3.Legend = "Legend1"
        Series3.MarkerBorderWidth = 2
        Series3.MarkerColor = System.Drawing.SystemColors.Highlight
        Series3.Name = "Sea Level Line"
        Series4.ChartArea = "ChartArea1"
        Series4.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series4.Color = System.Drawing.Color.Orange
        Series4.IsVisibleInLegend = False
        Series4.Legend = "Legend1"
        Series4.MarkerBorderWidth = 2
        Series4.MarkerColor = System.Drawing.Color.Orange
        Series4.Name = "High Altitude Line"
        Me.ChartPvsV.Series.Add(Series1)
        Me.ChartPvsV.Series.Add(Series2)
        Me.ChartPvsV.Series.Add(Series3)
        Me.ChartPvsV.Series.Add(Series4)
        Me.ChartPvsV.Size = New System.Drawing.Size(1168, 786)
        Me.ChartPvsV.TabIndex = 7
        Me.ChartPvsV.Text = "Chart1"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.GBCUS)
        Me.GroupBox3.Controls.Add(Me.GBCAC)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 55)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(705, 183)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Constant Fluid Density Model"
        '
        'GBCUS
        '
        Me.GBCUS.Controls.Add(Me.TBCUSE)
        Me.GBCUS.Controls.Add(Me.TBCUSR)
        Me.GBCUS.Controls.Add(Me.Label10)
        Me.GBCUS.Controls.Add(Me.Label9)
        Me.GBCUS.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBCUS.Location = New System.Drawing.Point(338, 44)
        Me.GBCUS.Name = "GBCUS"
        Me.GBCUS.Size = New System.Drawing.Size(351, 105)
        Me.GBCUS.TabIndex = 1
        Me.GBCUS.TabStop = False
        Me.GBCUS.Text = "User Set Temperature"
        '
        'TBCUSE
        '
        Me.TBCUSE.Location = New System.Drawing.Point(237, 59)
        Me.TBCUSE.Name = "TBCUSE"
        Me.TBCUSE.Size = New System.Drawing.Size(100, 31)
        Me.TBCUSE.TabIndex = 6
        '
        'TBCUSR
        '
        Me.TBCUSR.Location = New System.Drawing.Point(237, 25)
        Me.TBCUSR.Name = "TBCUSR"
        Me.TBCUSR.Size = New System.Drawing.Size(100, 31)
        Me.TBCUSR.TabIndex = 5
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(52, 62)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(178, 25)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Expansivity [1/K]:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(22, 28)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(208, 25)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Air Density [kg/m^3]:"
        '
        'GBCAC
        '
        Me.GBCAC.Controls.Add(Me.TBCACT)
        Me.GBCAC.Controls.Add(Me.TBCACE)
        Me.GBCAC.Controls.Add(Me.TBCACR)
        Me.GBCAC.Controls.Add(Me.Label8)
        Me.GBCAC.Controls.Add(Me.Label7)
        Me.GBCAC.Controls.Add(Me.Label6)
        Me.GBCAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBCAC.Location = New System.Drawing.Point(6, 34)
        Me.GBCAC.Name = "GBCAC"
        Me.GBCAC.Size = New System.Drawing.Size(326, 142)
        Me.GBCAC.TabIndex = 0
        Me.GBCAC.TabStop = False
        Me.GBCAC.Text = "Atmospheric Conditions"
        '
        'TBCACT
        '
        Me.TBCACT.Location = New System.Drawing.Point(220, 105)
        Me.TBCACT.Name = "TBCACT"
        Me.TBCACT.Size = New System.Drawing.Size(100, 31)
        Me.TBCACT.TabIndex = 3
        '
        'TBCACE
        '
        Me.TBCACE.Location = New System.Drawing.Point(220, 67)
        Me.TBCACE.Name = "TBCACE"
        Me.TBCACE.Size = New System.Drawing.Size(100, 31)
        Me.TBCACE.TabIndex = 3
        '
        'TBCACR
        '
        Me.TBCACR.Location = New System.Drawing.Point(220, 30)
        Me.TBCACR.Name = "TBCACR"
        Me.TBCACR.Size = New System.Drawing.Size(100, 31)
        Me.TBCACR.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 36)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(208, 25)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Air Density [kg/m^3]:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 106)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(213, 25)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Air Temperature [°C]:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(40, 70)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(178, 25)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Expansivity [1/K]:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.GBVUS)
        Me.GroupBox4.Controls.Add(Me.GBVAC)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(9, 259)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(705, 167)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Variable Fluid Density Model"
        '
        'GBVUS
        '
        Me.GBVUS.Controls.Add(Me.TBVUSP)
        Me.GBVUS.Controls.Add(Me.Label11)
        Me.GBVUS.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBVUS.Location = New System.Drawing.Point(364, 44)
        Me.GBVUS.Name = "GBVUS"
        Me.GBVUS.Size = New System.Drawing.Size(334, 80)
        Me.GBVUS.TabIndex = 1
        Me.GBVUS.TabStop = False
        Me.GBVUS.Text = "User Set Temperature"
        '
        'TBVUSP
        '
        Me.TBVUSP.Location = New System.Drawing.Point(218, 34)
        Me.TBVUSP.Name = "TBVUSP"
        Me.TBVUSP.Size = New System.Drawing.Size(109, 31)
        Me.TBVUSP.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 38)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(216, 25)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Datum Pressure [Pa]:"
        '
        'GBVAC
        '
        Me.GBVAC.Controls.Add(Me.TBVACT)
        Me.GBVAC.Controls.Add(Me.TBVACP)
        Me.GBVAC.Controls.Add(Me.Label13)
        Me.GBVAC.Controls.Add(Me.Label12)
        Me.GBVAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBVAC.Location = New System.Drawing.Point(6, 44)
        Me.GBVAC.Name = "GBVAC"
        Me.GBVAC.Size = New System.Drawing.Size(352, 119)
        Me.GBVAC.TabIndex = 0
        Me.GBVAC.TabStop = False
        Me.GBVAC.Text = "Atmospheric Conditions"
        '
        'TBVACT
        '
        Me.TBVACT.Location = New System.Drawing.Point(220, 72)
        Me.TBVACT.Name = "TBVACT"
        Me.TBVACT.Size = New System.Drawing.Size(124, 31)
        Me.TBVACT.TabIndex = 4
        '
        'TBVACP
        '
        Me.TBVACP.Location = New System.Drawing.Point(220, 34)
        Me.TBVACP.Name = "TBVACP"
        Me.TBVACP.Size = New System.Drawing.Size(124, 31)
        Me.TBVACP.TabIndex = 3
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(9, 75)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(213, 25)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "Air Temperature [°C]:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(4, 38)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(216, 25)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "Datum Pressure [Pa]:"
        '
        'GBOut
        '
        Me.GBOut.Controls.Add(Me.GroupBox4)
        Me.GBOut.Controls.Add(Me.GroupBox3)
        Me.GBOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBOut.Location = New System.Drawing.Point(12, 130)
        Me.GBOut.Name = "GBOut"
        Me.GBOut.Size = New System.Drawing.Size(728, 431)
        Me.GBOut.TabIndex = 4
        Me.GBOut.TabStop = False
        Me.GBOut.Text = "Output Data"
        '
        'btnCalc
        '
        Me.btnCalc.Location = New System.Drawing.Point(378, 48)
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Size = New System.Drawing.Size(148, 53)
        Me.btnCalc.TabIndex = 8
        Me.btnCalc.Text = "Calculate"
        Me.btnCalc.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(542, 48)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(124, 53)
        Me.btnReset.TabIndex = 9
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'OpenCSV
        '
        Me.OpenCSV.Filter = "Fan Curve Data (*.csv)|*.csv|All files (*.*)|*.*"
        '
        'SaveCSV
        '
        Me.SaveCSV.Filter = "Pressure Drop Data (*.csv)|*.csv|All files (*.*)|*.*"
        '
        'Form1
        '
        Me.AcceptButton = Me.btnCalc
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1935, 806)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnCalc)
        Me.Controls.Add(Me.GBOut)
        Me.Controls.Add(Me.ChartPvsV)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "FloTHERM Macro: High Altitude V1.0"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.ChartPvsV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GBCUS.ResumeLayout(False)
        Me.GBCUS.PerformLayout()
        Me.GBCAC.ResumeLayout(False)
        Me.GBCAC.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GBVUS.ResumeLayout(False)
        Me.GBVUS.PerformLayout()
        Me.GBVAC.ResumeLayout(False)
        Me.GBVAC.PerformLayout()
        Me.GBOut.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents TBTIn As TextBox
    Friend WithEvents TBAlt As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents ChartPvsV As DataVisualization.Charting.Chart
    Friend WithEvents btnCSV As Button
    Friend WithEvents TBHAPlot As TextBox
    Friend WithEvents TBSLPlot As TextBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents GBCUS As GroupBox
    Friend WithEvents GBCAC As GroupBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Button1 As Button
    Friend WithEvents GBVUS As GroupBox
    Friend WithEvents GBVAC As GroupBox
    Friend WithEvents GBOut As GroupBox
    Friend WithEvents TBCUSE As TextBox
    Friend WithEvents TBCUSR As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents TBCACT As TextBox
    Friend WithEvents TBCACE As TextBox
    Friend WithEvents TBCACR As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents TBVUSP As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents TBVACT As TextBox
    Friend WithEvents TBVACP As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents btnCalc As Button
    Friend WithEvents btnReset As Button
    Friend WithEvents btnExport As Button
    Friend WithEvents Label14 As Label
    Friend WithEvents TBCSV As TextBox
    Friend WithEvents OpenCSV As OpenFileDialog
    Friend WithEvents SaveCSV As SaveFileDialog
    Friend WithEvents Button2 As Button
End Class
