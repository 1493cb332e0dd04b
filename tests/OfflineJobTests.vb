Imports System.Drawing.Printing
Imports System.IO

''' <summary>The jobs that need no TXT controller, through the forms as frmParent joins them.</summary>
<Collection("program")>
Public Class OfflineJobTests

    Public Sub New()
        CloseChildForms()
    End Sub

    Private Shared Function MethodFile(name As String) As String
        Dim file As String = Path.GetFullPath(Path.Combine(ActiveStdPathMethods, name & ".mtd"))
        IO.File.Delete(file)
        Return file
    End Function

    ''' <summary>A new method with a row a transmission, concentration 2 T + 5, typed in as a user does.</summary>
    Friend Shared Sub NewMethod(ParamArray transmissions As Integer())
        Ui.Do(Sub()
                  Forms.frmParent.NewMenuItem.PerformClick()
                  Dim m As frmMethodSample = Forms.frmMethodSample
                  m.txtUnitConcentration.Text = "mg/l"
                  m.txtMeasureDuration.Text = "1"
                  For i As Integer = 0 To transmissions.Length - 1
                      TypeCell(m.dgvMethodMeasuring, i, "Info", "standard " & i + 1)
                      TypeCell(m.dgvMethodMeasuring, i, "Concentration", CStr(2 * transmissions(i) + 5))
                      TypeCell(m.dgvMethodMeasuring, i, "Transmission", CStr(transmissions(i)))
                  Next
              End Sub)
    End Sub

    <Fact>
    Public Sub StartLoadsSettingsAndLanguageAndIsOfflineAndIdle()
        Ui.Do(Sub() Assert.Equal("127.0.0.1", ActiveIP))
        Assert.Equal({"offline", "idle", "File"}, StartStatus)
    End Sub

    <Fact>
    Public Sub BasicSystemSetupOkWritesTheSettingsThatTheNextStartReads()
        Dim settings As String = Path.Combine(Application.StartupPath, "ftPmtrApp.par")
        Dim original As String = File.ReadAllText(settings)
        Try
            Ui.Do(Sub() Forms.frmParent.BasicSystemSetupMenuItem.PerformClick())
            Ui.Do(Sub()
                      Forms.frmParamHardware.txtPathSample.Text = "/tmp"
                      Forms.frmParamHardware.cmdOK.PerformClick()
                  End Sub)
            Ui.Do(Sub()
                      ActiveStdPathSamples = ""
                      Forms.frmParent.LoadApplicationSettings()
                  End Sub)
            Assert.Equal("/tmp", Ask(Function() ActiveStdPathSamples))
            Assert.Equal(".", Ask(Function() ActiveStdPathMethods))
        Finally
            File.WriteAllText(settings, original)
            Ui.Do(Sub() Forms.frmParent.LoadApplicationSettings())
        End Try
    End Sub

    <Fact>
    Public Sub LanguageSwitchRelabelsTheOpenForms()
        Ui.Do(Sub()
                  Forms.frmParent.NewMenuItem.PerformClick()
                  Forms.frmParent.BasicSystemSetupMenuItem.PerformClick()
              End Sub)
        Try
            Assert.Equal({"deutsch", "english"}, Ask(Function() Forms.frmParamHardware.cboLanguages.Items.Cast(Of String).ToArray()))
            Ui.Do(Sub() Forms.frmParamHardware.cboLanguages.SelectedItem = "deutsch")
            Assert.Equal({"Datei", "Grundeinstellungen", "Name der Methode"},
                         Ask(Function() {Forms.frmParent.FileMenu.Text, Forms.frmParamHardware.Text, Forms.frmMethodSample.lblMethodName.Text}))
        Finally
            Ui.Do(Sub() Forms.frmParamHardware.cboLanguages.SelectedItem = "english")
        End Try
        Assert.Equal("File", Ask(Function() Forms.frmParent.FileMenu.Text))
    End Sub

    <Fact>
    Public Sub RegressionNeedsFourNumericRowsAndSampleModeNeedsItsFunction()
        NewMethod(1, 2, 3)
        Assert.Equal({"not defined", "0", "False"},
                     Ask(Function() {Forms.frmMethodSample.txtResultFunction.Text, CStr(Forms.frmMethodSample.ChartMethodSample.Series(1).Points.Count), CStr(Forms.frmMethodSample.cmdSwichMode.Enabled)}))
        Ui.Do(Sub()
                  TypeCell(Forms.frmMethodSample.dgvMethodMeasuring, 3, "Concentration", "13")
                  TypeCell(Forms.frmMethodSample.dgvMethodMeasuring, 3, "Transmission", "4")
              End Sub)
        Assert.StartsWith("C=2", Ask(Function() Forms.frmMethodSample.txtResultFunction.Text))
        Assert.True(Ask(Function() Forms.frmMethodSample.cmdSwichMode.Enabled))
        Ui.Do(Sub() TypeCell(Forms.frmMethodSample.dgvMethodMeasuring, 2, "Transmission", "n/a"))
        Assert.Equal({"not defined", "0", "False"},
                     Ask(Function() {Forms.frmMethodSample.txtResultFunction.Text, CStr(Forms.frmMethodSample.ChartMethodSample.Series(1).Points.Count), CStr(Forms.frmMethodSample.cmdSwichMode.Enabled)}))
    End Sub

    <Fact>
    Public Sub MethodSavedAsMtdOpensAgainWithItsRowsAndRegression()
        Dim file As String = MethodFile("UnitTestMethod")
        NewMethod(1, 2, 3, 4)
        Ui.Do(Sub()
                  Forms.frmMethodSample.txtDescriptionMethod.Text = "four standards"
                  Forms.frmMethodSample.rbtnMeasureDouble.Checked = True
                  Forms.frmParent.SaveAsMenuItem.PerformClick()
              End Sub, file)
        CloseChildForms()

        Ui.Do(Sub() Forms.frmParent.OpenMenuItem.PerformClick(), file)
        Ui.Do(Sub()
                  Dim m As frmMethodSample = Forms.frmMethodSample
                  Assert.Equal("UnitTestMethod", m.txtMethodName.Text)
                  Assert.Equal("four standards", m.txtDescriptionMethod.Text.Trim())
                  Assert.True(m.rbtnMeasureDouble.Checked)
                  Assert.Equal(5, m.dgvMethodMeasuring.Rows.Count)
                  Assert.Equal({"standard 4", "13", "4"}, {m.dgvMethodMeasuring.Rows(3).Cells("Info").Value, m.dgvMethodMeasuring.Rows(3).Cells("Concentration").Value, m.dgvMethodMeasuring.Rows(3).Cells("Transmission").Value})
                  Assert.StartsWith("C=2", m.txtResultFunction.Text)
                  Assert.Equal(2.0, RegressionResultFormulaM, 9)
                  Assert.Equal(5.0, RegressionResultFormulaB, 9)
                  Assert.Equal(4, m.ChartMethodSample.Series(0).Points.Count)
                  Assert.Equal({1.0, 4.0}, m.ChartMethodSample.Series(1).Points.Select(Function(p) p.XValue))
              End Sub)
    End Sub

    Private Shared Function SaveSample(methodName As String) As String
        Dim sample As String = Path.GetFullPath(Path.Combine(ActiveStdPathSamples, "UnitTestSample.smp"))
        File.Delete(sample)
        Dim method As String = MethodFile(methodName)
        NewMethod(1, 2, 3, 4)
        Ui.Do(Sub() Forms.frmParent.SaveAsMenuItem.PerformClick(), method)
        Ui.Do(Sub()
                  Dim m As frmMethodSample = Forms.frmMethodSample
                  m.cmdSwichMode.PerformClick()
                  m.txtDescriptionSample.Text = "river water"
                  TypeCell(m.dgvSampleMeasuring, 0, "Info2", "first")
                  TypeCell(m.dgvSampleMeasuring, 0, "Concentration2", "11")
                  TypeCell(m.dgvSampleMeasuring, 0, "Transmission2", "2,5")
                  m.txtResultSampleValue.Text = "11"
                  Forms.frmParent.SaveAsSampleMenuItem.PerformClick()
              End Sub, sample)
        CloseChildForms()
        Return sample
    End Function

    <Fact>
    Public Sub SampleSavedAsSmpOpensAgainWithItsMethod()
        Dim sample As String = SaveSample("UnitTestSampleMethod")
        ' A reading with a decimal comma, opened on a machine that writes decimal commas.
        InCulture("de-DE", Sub()
                               Ui.Do(Sub() Forms.frmParent.OpenSampleMenuItem.PerformClick(), sample)
                               Ui.Do(Sub()
                                         Dim m As frmMethodSample = Forms.frmMethodSample
                                         Assert.Equal({"UnitTestSample", "river water", "11"}, {m.txtSampleName.Text, m.txtDescriptionSample.Text.Trim(), m.txtResultSampleValue.Text})
                                         Assert.Equal({"first", "11", "2,5"}, {m.dgvSampleMeasuring.Rows(0).Cells("Info2").Value, m.dgvSampleMeasuring.Rows(0).Cells("Concentration2").Value, m.dgvSampleMeasuring.Rows(0).Cells("Transmission2").Value})
                                         Assert.Equal("UnitTestSampleMethod", m.txtMethodName.Text)
                                         Assert.StartsWith("C=2", m.txtResultFunction.Text)
                                         Assert.Equal({2.5}, m.ChartMethodSample.Series(2).Points.Select(Function(p) p.XValue))
                                     End Sub)
                           End Sub)
        CloseChildForms()

        ' A sample measured with a method whose file was renamed finds that file again.
        Dim renamed As String = MethodFile("UnitTestRenamedMethod")
        File.Move(Path.GetFullPath(Path.Combine(ActiveStdPathMethods, "UnitTestSampleMethod.mtd")), renamed)
        File.Delete(sample)
        Ui.Do(Sub() Forms.frmParent.OpenMenuItem.PerformClick(), renamed)
        Ui.Do(Sub()
                  Forms.frmMethodSample.cmdSwichMode.PerformClick()
                  Forms.frmParent.SaveAsSampleMenuItem.PerformClick()
              End Sub, sample)
        CloseChildForms()
        Assert.Equal({"Open Sample"}, Ui.Do(Sub() Forms.frmParent.OpenSampleMenuItem.PerformClick(), sample))
        Assert.Equal("UnitTestRenamedMethod", Ask(Function() Forms.frmMethodSample.txtMethodName.Text))
    End Sub

    <Fact>
    Public Sub SampleWhoseMethodIsMissingIsClosedWithAnError()
        Dim sample As String = SaveSample("UnitTestMissingMethod")
        File.Delete(MethodFile("UnitTestMissingMethod"))
        Dim boxes = Ui.Do(Sub() Forms.frmParent.OpenSampleMenuItem.PerformClick(), sample, "OK")
        Assert.Equal({"Open Sample", "Open Sample"}, boxes)
        Assert.Empty(Ask(Function() Forms.frmParent.MdiChildren))
    End Sub

    <Fact>
    Public Sub CopyrightPageLoads()
        Ui.Do(Sub() Forms.frmParent.CopyrightMenuItem.PerformClick())
        Assert.Equal("Copyright", Ask(Function() Forms.frmCopyright.Text))
        Assert.Contains("Copyright ftPhotometer developers", Ask(Function() Forms.frmCopyright.rtbCopyright.Text))
    End Sub

    <Fact>
    Public Sub PrintGivesTwoPagesAndStartsTheNextJobAtPageOne()
        NewMethod(1, 2, 3, 4)
        Ui.Do(Sub() Forms.frmMethodSample.cmdSwichMode.PerformClick())
        Dim preview As New PreviewPrintController
        Dim standard As PrintController = Ask(Function() Forms.frmParent.PrintDocument1.PrintController)
        Try
            Ui.Do(Sub()
                      Forms.frmParent.PrintDocument1.PrintController = preview
                      Forms.frmParent.PrintMenuItem.PerformClick()
                  End Sub, "OK")
            Assert.Equal(2, preview.GetPreviewPageInfo().Length)
            Assert.Equal(1, Ask(Function() Forms.frmParent.PrinterPageNumber))
        Finally
            Ui.Do(Sub() Forms.frmParent.PrintDocument1.PrintController = standard)
        End Try
    End Sub
End Class
