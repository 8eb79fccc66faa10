Imports Xunit
Imports Blower

''' <summary>
''' Checks the blower form: browsing for its curve, the FloXML model for each configuration, unit,
''' profile, shear and duct choice, and the checks that stop an export.
''' </summary>
Public Class BlowerTests

    Private Shared ReadOnly sCurve() As String = {"Flow,Pressure", "0,120", "0.004,80", "0.009,0"}

    <Fact>
    Public Sub Browse_PutsTheChosenCurveInThePathBox()
        Using oForm As Form1 = Shown(Of Form1)()
            Dim sCSV As String = TempFile("blower.csv", sCurve)
            oForm.OpenCSV.FileName = sCSV
            Assert.Empty(Messages(Sub() oForm.BtnCSV.PerformClick()))
            Assert.Equal(sCSV, oForm.TBCSV.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Each row picks a configuration and a unit, and sets the profile, shear and duct radio
    ''' buttons, which are found by name. The expected outlet texts and the number of inlets follow
    ''' from those choices.
    ''' </summary>
    <Theory>
    <InlineData("Single", "RBH", "RBFD", "RBDY", "mm", "sheared", "high", "flow_dependent", 1)>
    <InlineData("Dual", "RBU", "RBFD", "RBDN", "in", "normal", "high", "constant", 2)>
    <InlineData("Single", "RBL", "RBC", "RBDY", "m", "sheared", "low", "constant", 1)>
    Public Sub GenerateFloXML_WritesTheBlowerModel(sConfig As String, sProfileButton As String, sShearButton As String, sDuctButton As String, sUnit As String,
                                                   sProfile As String, sSide As String, sShear As String, iInlets As Integer)
        Using oForm As Form1 = Shown(Of Form1)()
            oForm.CBConfig.Text = sConfig
            oForm.CBUnit.Text = sUnit
            For Each sButton As String In {sProfileButton, sShearButton, sDuctButton}
                CType(oForm.Controls.Find(sButton, True)(0), RadioButton).Checked = True
            Next
            ' The model's sizes are written in metres, so the casing's 180, the inlet's 86 and the
            ' centre's 40 are scaled from the chosen unit; in mm, 180 becomes 0.18.
            Dim dToMetres As Double = oForm.UnitLengthMltPlr(sUnit, "m")
            Dim sOut As String = TempFile("blower.xml")
            ' CreateBlower is called directly with the name, the path and the parsed curve, so no
            ' dialog opens.
            CallPrivate(oForm, "CreateBlower", "Blower", sOut, oForm.CSVToArray(TempFile("blower.csv", sCurve)))
            Dim oDoc As Xml.XmlDocument = LoadXml(sOut)

            Dim oRecirc As Xml.XmlNode = oDoc.SelectSingleNode("/*/geometry/recirculation_device[name='Blower']")
            Assert.Equal("10", oRecirc.SelectSingleNode("power").InnerText)
            ' The three curve rows, without the header, keep their flows as written.
            Assert.Equal({"0", "0.004", "0.009"}, oRecirc.SelectNodes("fan_curve/curve_point/volume_flow").Cast(Of Xml.XmlNode).Select(Function(o) o.InnerText))
            Dim oOutlet As Xml.XmlNode = oDoc.SelectSingleNode("/*/geometry/supply[name='Blower Outlet']")
            Assert.Equal({"Blower", sProfile, sSide, sShear}, {"recirculation_device", "velocity_profile", "max_velocity_side", "shear_model"}.Select(Function(s) oOutlet.SelectSingleNode(s).InnerText))
            ' A dual blower has one extract per inlet, and each is tied to the blower by name.
            Assert.Equal(iInlets, oDoc.SelectNodes("/*/geometry/extract[recirculation_device='Blower']").Count)

            Dim sCasing As String = "/*/geometry/assembly[name='Casing']/geometry/"
            Assert.Equal(180 * dToMetres, CDbl(oDoc.SelectSingleNode(sCasing & "cuboid[name='Casing']/size/x").InnerText), 12)
            Assert.Equal(86 * dToMetres, CDbl(oDoc.SelectSingleNode(sCasing & "cuboid[name='Casing']/hole[name='Blower Inlet']/size/x").InnerText), 12)
            ' A single inlet's centre cuboid fills two thirds of the height, a dual one's one third.
            Assert.Equal(40 * dToMetres * (3 - iInlets) / 3, CDbl(oDoc.SelectSingleNode(sCasing & "cuboid[name='Casing-Center']/size/z").InnerText), 12)
            Assert.Equal("Blower-Grid:Z", oDoc.SelectSingleNode(sCasing & "region[name='Blower Grid']/z_grid_constraint").InnerText)
            Assert.Equal("Fan Surface", oDoc.SelectSingleNode("//material_att[name='Fan Material']/surface").InnerText)
            Assert.Equal(4, oDoc.SelectNodes("//grid_constraint_att").Count)
            ' 12 facets: two prisms in each of the four quadrants, and the hub.
            Assert.Equal(8, oDoc.SelectNodes(sCasing & "assembly[name='Faceted Inlet']/geometry/assembly/geometry/prism").Count)
            Assert.Equal("12 facets", oDoc.SelectSingleNode(sCasing & "cylinder[name='Hub']/facets").InnerText)
            ' The outlet duct enclosure appears only when RBDY is chosen.
            Assert.Equal(If(sDuctButton = "RBDY", 1, 0), oDoc.SelectNodes(sCasing & "enclosure[name='Outlet Duct']").Count)
        End Using
    End Sub

    ''' <summary>
    ''' A path that does not exist and a one-point file each stop with their message before the save
    ''' dialog. A two-point file is enough to reach the dialog, and cancelling it writes nothing.
    ''' </summary>
    <Theory>
    <InlineData("Fan CSV path is incorrect.", "")>
    <InlineData("insufficient data points in file", "0,120")>
    <InlineData("", "0,120", "0.009,0")>
    Public Sub GenerateFloXML_WritesNothingWithoutACurveOrWhenCancelled(sMessage As String, ParamArray sLines() As String)
        Using oForm As Form1 = Shown(Of Form1)()
            Dim sCSV As String = TempFile("blower.csv", sLines)
            ' The first row's empty line still makes a real file, so its path is given a suffix
            ' that points to no file.
            oForm.TBCSV.Text = If(sLines(0) = "", sCSV & ".missing", sCSV)
            Assert.Equal(If(sMessage = "", {}, {sMessage}), Messages(Sub() oForm.BtnXML.PerformClick()))
            ' The suggested name Blower is set only when the checks pass.
            Assert.Equal(If(sMessage = "", "Blower", ""), IO.Path.GetFileName(oForm.SaveFloXML.FileName))
            Assert.False(IO.File.Exists("Blower"))
        End Using
    End Sub
End Class
