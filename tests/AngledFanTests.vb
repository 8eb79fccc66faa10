Imports Xunit
Imports AngledFan

''' <summary>
''' Checks the angled-fan form: browsing for a curve, the preview picture, the FloXML written for
''' each modelling level with or without swirl, the input checks, and the linear-relaxation
''' FloSCRIPT.
''' </summary>
Public Class AngledFanTests

    ''' <summary>
    ''' Four data rows follow a header. The last flow, 0.02, and the first pressure, 50, become the
    ''' fan's maximum flow and pressure.
    ''' </summary>
    Private Shared ReadOnly sCurve() As String = {"Flow,Pressure", "0,50", "0.005,40", "0.01,30", "0.02,0"}

    ''' <summary>
    ''' With an empty FileName, closing the dialog keeps the box's text; a preset FileName replaces
    ''' it.
    ''' </summary>
    <Fact>
    Public Sub Browse_PutsTheChosenCurveInThePathBoxAndCancelKeepsIt()
        Using oForm As FormMain = Shown(Of FormMain)()
            oForm.TBCSV.Text = "kept.csv"
            Assert.Empty(Messages(Sub() oForm.ButtonCSV.PerformClick()))
            Assert.Equal("kept.csv", oForm.TBCSV.Text)
            Dim sCSV As String = TempFile("fan.csv", sCurve)
            oForm.OpenFileDialogCSV.FileName = sCSV
            Assert.Empty(Messages(Sub() oForm.ButtonCSV.PerformClick()))
            Assert.Equal(sCSV, oForm.TBCSV.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Each change of level, swirl or direction is expected to draw a new preview image, which is
    ''' compared by reference.
    ''' </summary>
    <Fact>
    Public Sub Preview_FollowsLevelSwirlAndDirection()
        Using oForm As FormMain = Shown(Of FormMain)()
            Dim oImage As Image = oForm.PBFan.Image
            oForm.CBModLvl.SelectedIndex = 0
            Assert.NotSame(oImage, oForm.PBFan.Image)
            oForm.CBSwirl.Checked = True
            ' Turning swirl on enables and shows the swirl controls, the FloSCRIPT button among
            ' them.
            Assert.True(oForm.GroupSwirl.Enabled And oForm.ButtonFS.Enabled And oForm.PBFS.Enabled And oForm.PBFS.Visible And oForm.PBPrcnt.Visible)
            oImage = oForm.PBFan.Image
            oForm.CBDir.SelectedIndex = 1
            Assert.NotSame(oImage, oForm.PBFan.Image)
            ' A direction that is not one of the list's leaves the preview as it is.
            oImage = oForm.PBFan.Image
            ' Setting the text directly bypasses the list's events, so UpdateFanImage is called by
            ' hand to show that it keeps the old image.
            oForm.CBDir.Text = "Sideways"
            CallPrivate(oForm, "UpdateFanImage")
            Assert.Same(oImage, oForm.PBFan.Image)
            oForm.CBSwirl.Checked = False
            Assert.False(oForm.GroupSwirl.Enabled Or oForm.ButtonFS.Enabled Or oForm.PBFS.Enabled Or oForm.PBFS.Visible Or oForm.PBPrcnt.Visible)
            Assert.NotSame(oImage, oForm.PBFan.Image)
        End Using
    End Sub

    ''' <summary>Builds the angled fan for one modelling level and returns the written document.</summary>
    Private Shared Function Generated(oForm As FormMain, sLevel As String, bSwirl As Boolean) As Xml.XmlDocument
        ' CreateAngledFan is public and takes the output path and the parsed curve, so no save
        ' dialog opens. Ten steps stays above the minimum of 5.
        oForm.CBModLvl.Text = sLevel
        oForm.CBSwirl.Checked = bSwirl
        oForm.TBSteps.Text = "10"
        Dim sOut As String = TempFile("fan.xml")
        oForm.CreateAngledFan(sOut, "AngledFan", oForm.CSVToArray(TempFile("fan.csv", sCurve)))
        Return LoadXml(sOut)
    End Function

    ''' <summary>
    ''' All four levels share the fan, cowling, material and grid. The cowl shape depends on 2D or
    ''' 3D and on 4-facet or detailed, and swirl adds one source attribute per source.
    ''' </summary>
    <Theory>
    <InlineData("2D - 4 Facet", False)>
    <InlineData("2D - Detailed", True)>
    <InlineData("3D - 4 Facet", True)>
    <InlineData("3D - Detailed", False)>
    Public Sub GenerateFloXML_WritesTheAngledFan(sLevel As String, bSwirl As Boolean)
        Using oForm As FormMain = Shown(Of FormMain)()
            Dim oDoc As Xml.XmlDocument = Generated(oForm, sLevel, bSwirl)
            Dim oFan As Xml.XmlNode = oDoc.SelectSingleNode("/*/geometry/fan[name='Angled Fan']")
            ' With the angle box left as it is, the rotation is written as -45.
            Assert.Equal({"0.02", "50", "-45"}, {"max_flow", "max_pressure", "rotation_angle"}.Select(Function(s) oFan.SelectSingleNode(s).InnerText))
            Assert.Equal(4, oFan.SelectNodes("fan_curve/curve_point").Count)
            Assert.NotNull(oDoc.SelectSingleNode("/*/geometry/assembly[name='Cowling']/geometry/assembly[name='Non-Collapsed']"))
            Assert.Equal("Angled Fan Surface", oDoc.SelectSingleNode("//material_att[name='Angled Fan Material']/surface").InnerText)
            Assert.Equal("Angled Fan Grid", oDoc.SelectSingleNode("/*/geometry/region[name='Angled Fan Region']/z_grid_constraint").InnerText)
            Assert.NotNull(oDoc.SelectSingleNode("//grid_constraint_att[name='Angled Fan Grid']"))
            ' Only the detailed levels have a round cowl; the 4-facet ones keep a square hub.
            Assert.Equal(sLevel.EndsWith("Detailed"), oDoc.SelectNodes("//assembly[name='Non-Collapsed']/geometry/cuboid").Count > 0)
            Assert.NotEmpty(oDoc.SelectNodes("//assembly[name='Hub']/geometry/cuboid").Cast(Of Xml.XmlNode))
            ' The 4-facet cowl (collapsed cuboids) is only for the 3D levels.
            Assert.Equal(sLevel.StartsWith("3D"), oDoc.SelectNodes("//assembly[name='Collapsed']/geometry/cuboid").Count > 0)
            Dim iSources As Integer = oDoc.SelectNodes("/*/geometry/assembly[name='SwirlSources']/geometry/source").Count
            Assert.Equal(bSwirl, iSources > 0)
            Assert.Equal(iSources, oDoc.SelectNodes("//sources/source_att").Count)
        End Using
    End Sub

    ''' <summary>
    ''' Switching to Counter Clockwise must flip the sign of the swirl source's x velocity without
    ''' changing its size. The first call uses the direction the form starts with.
    ''' </summary>
    <Fact>
    Public Sub GenerateFloXML_TurnsTheSwirlWithItsDirection()
        Using oForm As FormMain = Shown(Of FormMain)()
            Dim sVelocity As String = "//source_att/source_options/option[applies_to='x_velocity']/value"
            Dim dClockwise As Double = CDbl(Generated(oForm, "3D - Detailed", True).SelectSingleNode(sVelocity).InnerText)
            oForm.CBDir.Text = "Counter Clockwise"
            Dim dCounter As Double = CDbl(Generated(oForm, "3D - Detailed", True).SelectSingleNode(sVelocity).InnerText)
            Assert.NotEqual(0.0, dClockwise)
            Assert.Equal(-dClockwise, dCounter, 9)
        End Using
    End Sub

    ''' <summary>
    ''' Each of the first four rows breaks one check: a path that does not exist, an outer diameter
    ''' below the hub, too few steps, or an empty number. The last row passes and reaches the save
    ''' dialog.
    ''' </summary>
    <Theory>
    <InlineData("", "0.08", "20", "Fan CSV path is incorrect.")>
    <InlineData("fan.csv", "0.03", "20", "Outer Diameter is less than Hub Diameter")>
    <InlineData("fan.csv", "0.08", "4", "A minimum of 5 steps is required")>
    <InlineData("fan.csv", "", "20", "Outer Diameter, Hub Diameter, Angle, Depth and Steps must be numbers")>
    <InlineData("fan.csv", "0.08", "20", "")>
    Public Sub GenerateFloXML_ChecksItsInputsAndWritesNothingWhenCancelled(sFile As String, sOD As String, sSteps As String, sMessage As String)
        Using oForm As FormMain = Shown(Of FormMain)()
            oForm.TBCSV.Text = If(sFile = "", "missing.csv", TempFile(sFile, sCurve))
            oForm.TBOD.Text = sOD
            oForm.TBSteps.Text = sSteps
            Assert.Equal(If(sMessage = "", {}, {sMessage}), Messages(Sub() oForm.ButtonFloXML.PerformClick()))
            ' Only a passing row sets the suggested name, built from the outer diameter 0.08 with
            ' its point turned into an underscore and the angle 45. The dialog is cancelled, so no
            ' file of that name appears.
            Assert.Equal(If(sMessage = "", "AngledFan_OD0_08_RotAng_45", ""), IO.Path.GetFileName(oForm.SaveFileXML.FileName))
            Assert.False(IO.File.Exists("AngledFan_OD0_08_RotAng_45"))
        End Using
    End Sub

    ''' <summary>
    ''' The FloSCRIPT button only suggests the name ActivateLinearRelaxation before its dialog is
    ''' cancelled, so the script itself is written by calling CreateLRFloSCRIPT with a path.
    ''' </summary>
    <Fact>
    Public Sub GenerateFloSCRIPT_WritesTheLinearRelaxationScript()
        Using oForm As FormMain = Shown(Of FormMain)()
            oForm.CBSwirl.Checked = True
            Assert.Empty(Messages(Sub() oForm.ButtonFS.PerformClick()))
            Assert.Equal("ActivateLinearRelaxation", IO.Path.GetFileName(oForm.SaveFileFS.FileName))
            Dim sOut As String = TempFile("script.xml")
            CallPrivate(oForm, "CreateLRFloSCRIPT", sOut)
            Dim oSet As IEnumerable(Of Xml.XmlNode) = LoadXml(sOut).SelectNodes("/xml_log_file/modify_solver_control[@property_name='linearRelaxation']").Cast(Of Xml.XmlNode)
            ' Linear relaxation is set to 0.998 for the three velocity groups and for pressure, in
            ' that order.
            Assert.Equal({"xVelocity", "yVelocity", "zVelocity", "pressure"}, oSet.Select(Function(o) o.Attributes("group_name").Value))
            Assert.All(oSet, Sub(o) Assert.Equal("0.998", o.Attributes("new_value").Value))
        End Using
    End Sub
End Class
