''' <summary>
''' Edits a measuring method and a sample measured with it in one form, with one half of the
''' controls for each and a button that switches which half is active. The method half holds a table
''' of concentration against transmission. Each change to that table is plotted and, once enough
''' complete rows exist, fitted to a straight line whose slope and intercept are kept in
''' RegressionResultFormulaM and RegressionResultFormulaB. The sample half turns each device reading
''' into a concentration with that line and averages the results, and readings come from a remote
''' device reached through ConnectRobo, with a position calibration repeated after every six
''' readings. Methods and samples are saved as line-based text files, a sample naming its method so
''' loading a sample also loads the method, and Shared change flags decide when cancel, confirm and
''' close offer to save.
''' </summary>
Public Class frmMethodSample

    ''' <summary>
    ''' Set to True by the method-side TextChanged, CheckedChanged and CellValueChanged handlers
    ''' below. Read when cancelling, confirming or closing, to decide whether to offer a save. Being
    ''' Shared, the value outlives any one instance of the form.
    ''' </summary>
    Public Shared DataChangeOnPage_frmMethodSample_Method As Boolean
    ''' <summary>
    ''' The sample-side counterpart, set by the sample text boxes and checked by the same save
    ''' prompts and by CheckUnSavedSampleSettingsAndClear.
    ''' </summary>
    Public Shared DataChangeOnPage_frmMethodSample_Sample As Boolean
    ''' <summary>
    ''' When True, a save of that part goes through the Save As menu item instead of Save.
    ''' </summary>
    Public Shared NewPage_frmMethodSample_Method As Boolean
    Public Shared NewPage_frmMethodSample_Sample As Boolean
    ''' <summary>
    ''' Holds "Method" or "Sample". Load picks the mode from it and cmdSwichMode_Click toggles it.
    ''' Any value other than "Method" is treated as Sample.
    ''' </summary>
    Public Shared FormMode_frmMethodSample As String
    Private CarrierPosCalibrationCompleted As Boolean

    ''' <summary>
    ''' Puts the parent's menus back to the state with no method open: New and both Open items on,
    ''' and every save item, New Sample and Print off.
    ''' </summary>
    Private Sub frmMethodSample_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        frmParent.NewMenuItem.Enabled = True
        frmParent.NewSampleMenuItem.Enabled = False
        frmParent.OpenMenuItem.Enabled = True
        frmParent.OpenSampleMenuItem.Enabled = True
        frmParent.SaveMenuItem.Enabled = False
        frmParent.SaveSampleMenuItem.Enabled = False
        frmParent.SaveAsMenuItem.Enabled = False
        frmParent.SaveAsSampleMenuItem.Enabled = False
        frmParent.PrintMenuItem.Enabled = False
    End Sub

    ''' <summary>
    ''' Offers one Yes/No save prompt for unsaved method changes and one for unsaved sample changes.
    ''' e.Cancel is never set, so the form closes whatever the answer.
    ''' </summary>
    Private Sub frmMethodSample_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim qAnswer As Integer

        If DataChangeOnPage_frmMethodSample_Method Then
            DataChangeOnPage_frmMethodSample_Method = False
            qAnswer = MsgBox(LanguagePack.Item(82), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, LanguagePack.Item(83))
            If qAnswer = vbYes Then
                ' A part that has never been saved goes through Save As so that a file name is
                ' asked for; otherwise the plain Save item is used.
                If NewPage_frmMethodSample_Method Then
                    frmParent.SaveAsMenuItem.PerformClick()
                Else
                    frmParent.SaveMenuItem.PerformClick()
                End If

            End If
        End If

        If DataChangeOnPage_frmMethodSample_Sample Then
            DataChangeOnPage_frmMethodSample_Sample = False
            qAnswer = MsgBox(LanguagePack.Item(121), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, LanguagePack.Item(122))
            If qAnswer = vbYes Then
                If NewPage_frmMethodSample_Sample Then
                    frmParent.SaveAsSampleMenuItem.PerformClick()
                Else
                    frmParent.SaveSampleMenuItem.PerformClick()
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Captions are set before SetModeMethod or SetModeSample, which set the window title again for
    ''' the chosen mode. EnableUseForSample runs last, so the switch button and New Sample menu
    ''' match whatever the fields hold at this point.
    ''' </summary>
    Private Sub frmMethodSample_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The flags are Shared, so a value left set by an earlier instance of the form is cleared
        ' here before any prompt can see it.
        DataChangeOnPage_frmMethodSample_Method = False
        DataChangeOnPage_frmMethodSample_Sample = False

        CarrierPosCalibrationCompleted = False

        Me.WindowState = FormWindowState.Maximized
        Me.Cursor = Cursors.Default

        LanguageRefesh()

        If FormMode_frmMethodSample = "Method" Then
            SetModeMethod()
        Else
            SetModeSample()
        End If

        EnableUseForSample()

        frmParent.PrintMenuItem.Enabled = True

    End Sub

    ''' <summary>
    ''' Enables every method-side label, grid, measuring-type group and text box and disables every
    ''' sample-side one. SetModeSample does the exact reverse, and neither method touches
    ''' cmdSwichMode or the chart.
    ''' </summary>
    Private Sub SetModeMethod()


        lblMethodName.Enabled = True
        lblDescriptionMethod.Enabled = True

        lblMeasureDuration.Enabled = True
        lblResultFunction.Enabled = True

        lblUnitConcentration.Enabled = True
        lblMethodMeasuring.Enabled = True

        dgvMethodMeasuring.Enabled = True

        grpMeasureType.Enabled = True

        rbtnMeasureSinglePos1.Enabled = True
        rbtnMeasureSinglePos2.Enabled = True
        rbtnMeasureDouble.Enabled = True

        txtResultFunction.Enabled = True
        txtMeasureDuration.Enabled = True
        txtDescriptionMethod.Enabled = True
        txtUnitConcentration.Enabled = True
        txtMethodName.Enabled = True

        lblSampleName.Enabled = False
        lblDescriptionSample.Enabled = False
        lblResultSampleValue.Enabled = False
        lblSampleMeasuring.Enabled = False
        lblResultSampleEvaluation.Enabled = False
        dgvSampleMeasuring.Enabled = False
        txtDescriptionSample.Enabled = False
        txtResultEvaluationSample.Enabled = False
        txtResultSampleValue.Enabled = False
        txtSampleName.Enabled = False

        Me.Text = LanguagePack.Item(81)

    End Sub

    Private Sub SetModeSample()

        lblMethodName.Enabled = False
        lblDescriptionMethod.Enabled = False

        lblMeasureDuration.Enabled = False
        lblResultFunction.Enabled = False

        lblUnitConcentration.Enabled = False
        lblMethodMeasuring.Enabled = False

        dgvMethodMeasuring.Enabled = False

        grpMeasureType.Enabled = False

        rbtnMeasureSinglePos1.Enabled = False
        rbtnMeasureSinglePos2.Enabled = False
        rbtnMeasureDouble.Enabled = False

        txtResultFunction.Enabled = False
        txtMeasureDuration.Enabled = False
        txtDescriptionMethod.Enabled = False
        txtUnitConcentration.Enabled = False
        txtMethodName.Enabled = False

        lblSampleName.Enabled = True
        lblDescriptionSample.Enabled = True
        lblResultSampleValue.Enabled = True
        lblSampleMeasuring.Enabled = True
        lblResultSampleEvaluation.Enabled = True

        dgvSampleMeasuring.Enabled = True

        txtDescriptionSample.Enabled = True
        txtResultEvaluationSample.Enabled = True
        txtResultSampleValue.Enabled = True
        txtSampleName.Enabled = True

        Me.Text = LanguagePack.Item(120)

    End Sub


    ''' <summary>
    ''' Sets every caption, grid header and chart series name from LanguagePack, then the title for
    ''' the current mode. Both grids get the same four header texts.
    ''' </summary>
    Sub LanguageRefesh()

        lblMethodName.Text = LanguagePack.Item(78)
        lblSampleName.Text = LanguagePack.Item(80)
        lblDescriptionMethod.Text = LanguagePack.Item(87)
        lblDescriptionSample.Text = LanguagePack.Item(115)
        lblMeasureDuration.Text = LanguagePack.Item(86)
        lblResultFunction.Text = LanguagePack.Item(88)
        lblResultSampleValue.Text = LanguagePack.Item(117)
        lblUnitConcentration.Text = LanguagePack.Item(85)

        lblMethodMeasuring.Text = LanguagePack.Item(93)
        lblSampleMeasuring.Text = LanguagePack.Item(116)
        lblResultSampleEvaluation.Text = LanguagePack.Item(118)

        dgvMethodMeasuring.Columns.Item("Info").HeaderText = LanguagePack.Item(95)
        dgvMethodMeasuring.Columns.Item("Concentration").HeaderText = LanguagePack.Item(94)
        dgvMethodMeasuring.Columns.Item("Transmission").HeaderText = LanguagePack.Item(96)
        dgvMethodMeasuring.Columns.Item("Measure").HeaderText = LanguagePack.Item(97)

        grpMeasureType.Text = LanguagePack.Item(89)
        rbtnMeasureSinglePos1.Text = LanguagePack.Item(90)
        rbtnMeasureSinglePos2.Text = LanguagePack.Item(91)
        rbtnMeasureDouble.Text = LanguagePack.Item(92)
        cmdCancel.Text = LanguagePack.Item(84)
        cmdSwichMode.Text = LanguagePack.Item(119)

        ' Series 0 holds the method's measured points, series 1 the fitted line and series 2 the
        ' sample points, as the chart routines below use them.
        ChartMethodSample.Series.Item(0).Name = LanguagePack.Item(112)
        ChartMethodSample.Series.Item(1).Name = LanguagePack.Item(114)
        ChartMethodSample.Series.Item(2).Name = LanguagePack.Item(113)

        dgvSampleMeasuring.Columns.Item("Info2").HeaderText = LanguagePack.Item(95)
        dgvSampleMeasuring.Columns.Item("Concentration2").HeaderText = LanguagePack.Item(94)
        dgvSampleMeasuring.Columns.Item("Transmission2").HeaderText = LanguagePack.Item(96)
        dgvSampleMeasuring.Columns.Item("Measure2").HeaderText = LanguagePack.Item(97)

        If FormMode_frmMethodSample = "Method" Then
            Me.Text = LanguagePack.Item(81)
        Else
            Me.Text = LanguagePack.Item(120)
        End If
    End Sub

    ''' <summary>
    ''' Gives the same prompts as FormClosing and then closes. Because each flag is cleared before
    ''' its prompt, the FormClosing handler run by Close finds both flags False and does not ask a
    ''' second time.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Dim qAnswer As Integer

        If DataChangeOnPage_frmMethodSample_Method Then
            DataChangeOnPage_frmMethodSample_Method = False
            qAnswer = MsgBox(LanguagePack.Item(82), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, LanguagePack.Item(83))
            If qAnswer = vbYes Then
                If NewPage_frmMethodSample_Method Then
                    frmParent.SaveAsMenuItem.PerformClick()
                Else
                    frmParent.SaveMenuItem.PerformClick()
                End If

            End If
        End If

        If DataChangeOnPage_frmMethodSample_Sample Then
            DataChangeOnPage_frmMethodSample_Sample = False
            qAnswer = MsgBox(LanguagePack.Item(121), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, LanguagePack.Item(122))
            If qAnswer = vbYes Then
                If NewPage_frmMethodSample_Sample Then
                    frmParent.SaveAsSampleMenuItem.PerformClick()
                Else
                    frmParent.SaveSampleMenuItem.PerformClick()
                End If

            End If
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves each changed part without asking, using Save As for a part never saved before, then
    ''' closes. The flags are not cleared here, so FormClosing sees them as they stand after these
    ''' saves.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        If DataChangeOnPage_frmMethodSample_Method Then
            If NewPage_frmMethodSample_Method Then
                frmParent.SaveAsMenuItem.PerformClick()
            Else
                frmParent.SaveMenuItem.PerformClick()
            End If
        End If


        If DataChangeOnPage_frmMethodSample_Sample Then
            If NewPage_frmMethodSample_Sample Then
                frmParent.SaveAsSampleMenuItem.PerformClick()
            Else
                frmParent.SaveSampleMenuItem.PerformClick()
            End If
        End If

        Me.Close()

    End Sub

    Private Sub txtUnitConcentration_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUnitConcentration.Leave
        EnableUseForSample()
    End Sub

    ''' <summary>
    ''' Every edit marks the method as changed and rechecks whether the fields allow switching to
    ''' sample mode.
    ''' </summary>
    Private Sub txtUnitConcentration_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUnitConcentration.TextChanged
        DataChangeOnPage_frmMethodSample_Method = True
        EnableUseForSample()
    End Sub

    Private Sub txtMeasureDuration_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMeasureDuration.Leave
        EnableUseForSample()
    End Sub

    Private Sub txtMeasureDuration_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMeasureDuration.TextChanged
        DataChangeOnPage_frmMethodSample_Method = True
        EnableUseForSample()
    End Sub

    Private Sub txtDescriptionMethod_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescriptionMethod.TextChanged
        DataChangeOnPage_frmMethodSample_Method = True
    End Sub

    Private Sub txtResultFunction_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResultFunction.TextChanged
        DataChangeOnPage_frmMethodSample_Method = True
        ' A function of the form "C=<slope>*T+<intercept>", fitted or typed, is the one the samples
        ' use.
        Dim Terms() As String = Split(Mid(txtResultFunction.Text, 3), "*T+")
        ' Only a text of "C=" followed by exactly two numbers around "*T+" updates the
        ' coefficients. For example, "C=0.5*T+-3" gives slope 0.5 and intercept -3, while
        ' "C=0.5*T" splits into one part and leaves the previous values in place.
        If Microsoft.VisualBasic.Left(txtResultFunction.Text, 2) = "C=" AndAlso UBound(Terms) = 1 AndAlso IsNumeric(Terms(0)) AndAlso IsNumeric(Terms(1)) Then
            RegressionResultFormulaM = CDbl(Terms(0))
            RegressionResultFormulaB = CDbl(Terms(1))
        End If
        EnableUseForSample()
    End Sub

    Private Sub rbtnMeasureSinglePos1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnMeasureSinglePos1.CheckedChanged
        DataChangeOnPage_frmMethodSample_Method = True
        ' Any change of measuring position sets the counter to 100, above the threshold of 5 that
        ' the Measure handlers test, so the next reading recalibrates first. CheckedChanged fires
        ' for the button being unchecked as well as for the one being checked.
        PositionChangeAfterCalibration = 100
    End Sub

    Private Sub rbtnMeasureSinglePos2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnMeasureSinglePos2.CheckedChanged
        DataChangeOnPage_frmMethodSample_Method = True
        PositionChangeAfterCalibration = 100
    End Sub

    Private Sub rbtnMeasureDouble_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnMeasureDouble.CheckedChanged
        DataChangeOnPage_frmMethodSample_Method = True
        PositionChangeAfterCalibration = 100
    End Sub

    ''' <summary>
    ''' The line is refitted only when an edit of a cell is finished, not on every value change.
    ''' </summary>
    Private Sub dgvMethodMeasuring_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMethodMeasuring.CellEndEdit
        txtResultFunction.Text = CalcLinRegression()
    End Sub

    ''' <summary>
    ''' Any value change in the method table redraws its points and marks the method as changed.
    ''' </summary>
    Private Sub dgvMethodMeasuring_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMethodMeasuring.CellValueChanged
        DataChangeOnPage_frmMethodSample_Method = True
        ChartAddMethodPoints()
    End Sub

    Private Sub txtDescriptionSample_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescriptionSample.TextChanged
        DataChangeOnPage_frmMethodSample_Sample = True
    End Sub

    Private Sub txtResultSampleValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResultSampleValue.TextChanged
        DataChangeOnPage_frmMethodSample_Sample = True
    End Sub

    Private Sub txtResultEvaluationSample_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResultEvaluationSample.TextChanged
        DataChangeOnPage_frmMethodSample_Sample = True
    End Sub

    ''' <summary>
    ''' Writes the method as line-based text that LoadMethodSettings reads back: two header lines,
    ''' KEY=value lines, the measurement table between METHOD_MEASURING_START and
    ''' METHOD_MEASURING_END, then the description block.
    ''' </summary>
    Sub SaveMethodSettings(ByVal FileName As Object)

        Dim Writer As System.IO.StreamWriter
        Dim iRow As Integer

        ' False overwrites an existing file instead of appending to it.
        Writer = My.Computer.FileSystem.OpenTextFileWriter(FileName, False)

        Writer.WriteLine("ftPhotometer method file, don't change by hand")
        Writer.WriteLine("file format version 1")
        ' The stored name comes from the target file name, not from txtMethodName, so Save As
        ' under a new name gives the method that new name.
        Writer.WriteLine("METHOD_NAME=" & System.IO.Path.GetFileNameWithoutExtension(FileName))
        Writer.WriteLine("UNIT_CONCENTRATION=" & txtUnitConcentration.Text)
        Writer.WriteLine("RESULT_FUNCTION=" & txtResultFunction.Text)
        ' The key is spelled exactly as LoadMethodSettings looks for it, so both sides must change
        ' together.
        Writer.WriteLine("MEASURE_DUARATION=" & txtMeasureDuration.Text)

        ' VB turns True into -1 and False into 0. With only the second single position checked,
        ' the sum is -2 and the value written is 2, so the three buttons give 1, 2 or 4, the
        ' values LoadMethodSettings matches.
        Writer.WriteLine("MEASURING_TYPE=" & -1 * (rbtnMeasureSinglePos1.Checked * 1 + rbtnMeasureSinglePos2.Checked * 2 + rbtnMeasureDouble.Checked * 4))

        Writer.WriteLine("METHOD_MEASURING_START")

        ' Rows 0 to Count-2 are written, each as three lines (info, concentration, transmission).
        ' The grid's last row is left out, and the Measure column is not saved.
        For iRow = 1 To dgvMethodMeasuring.Rows.Count - 1
            Writer.WriteLine(dgvMethodMeasuring.Rows(iRow - 1).Cells("Info").Value)
            Writer.WriteLine(dgvMethodMeasuring.Rows(iRow - 1).Cells("Concentration").Value)
            Writer.WriteLine(dgvMethodMeasuring.Rows(iRow - 1).Cells("Transmission").Value)
        Next

        Writer.WriteLine("METHOD_MEASURING_END")

        ' The description is written as it stands, so a text with several lines takes several
        ' lines inside the block.
        Writer.WriteLine("DESCRIPTION_METHOD_START")
        Writer.WriteLine(txtDescriptionMethod.Text)
        Writer.WriteLine("DESCRIPTION_METHOD_END")

        Writer.Close()

    End Sub

    ''' <summary>
    ''' Fills the method controls from a file written by SaveMethodSettings, then redraws the points
    ''' and refits the line from the loaded table.
    ''' </summary>
    Sub LoadMethodSettings(ByVal FileName As String)

        Dim inputZeile As String
        Dim iRow As Integer


        ' Only names ending in the exact lowercase "mtd" are read; any other name returns with the
        ' form unchanged.
        If Microsoft.VisualBasic.Right(FileName, 3) <> "mtd" Then Exit Sub

        Using Reader As New System.IO.StreamReader(FileName)

            ' Each line is tested against every key. The loop ends at the first empty line or at
            ' end of file, since ReadLine then returns Nothing and Len(Nothing) is 0.
            Do
                inputZeile = Reader.ReadLine()

                ' The value is everything after the 19-character key. The same Left/Right pattern,
                ' using each key's own length, is used for every key below.
                If Microsoft.VisualBasic.Left(inputZeile, 19) = "UNIT_CONCENTRATION=" Then
                    txtUnitConcentration.Text = Microsoft.VisualBasic.Right(inputZeile, Len(inputZeile) - 19)
                End If

                ' The name is the file's base name, as SaveMethodSettings writes it, so a sample
                ' saved with it finds this file again even if the file was renamed.
                If Microsoft.VisualBasic.Left(inputZeile, 12) = "METHOD_NAME=" Then
                    txtMethodName.Text = System.IO.Path.GetFileNameWithoutExtension(FileName)
                End If


                If Microsoft.VisualBasic.Left(inputZeile, 16) = "RESULT_FUNCTION=" Then
                    txtResultFunction.Text = Microsoft.VisualBasic.Right(inputZeile, Len(inputZeile) - 16)
                End If

                If Microsoft.VisualBasic.Left(inputZeile, 18) = "MEASURE_DUARATION=" Then
                    txtMeasureDuration.Text = Microsoft.VisualBasic.Right(inputZeile, Len(inputZeile) - 18)
                End If

                ' Only 1, 2 and 4 select a radio button; any other number leaves the current
                ' choice. Checking a button raises its CheckedChanged handler, which marks the
                ' method as changed and forces a recalibration.
                If Microsoft.VisualBasic.Left(inputZeile, 15) = "MEASURING_TYPE=" Then
                    If CDbl(Microsoft.VisualBasic.Right(inputZeile, Len(inputZeile) - 15)) = 1 Then
                        rbtnMeasureSinglePos1.Checked = True
                    End If
                    If CDbl(Microsoft.VisualBasic.Right(inputZeile, Len(inputZeile) - 15)) = 2 Then
                        rbtnMeasureSinglePos2.Checked = True
                    End If
                    If CDbl(Microsoft.VisualBasic.Right(inputZeile, Len(inputZeile) - 15)) = 4 Then
                        rbtnMeasureDouble.Checked = True
                    End If
                End If

                ' Existing rows are dropped, then three lines per row are read until the end
                ' marker, in the order SaveMethodSettings writes them.
                If inputZeile = "METHOD_MEASURING_START" Then
                    dgvMethodMeasuring.Rows.Clear()

                    Do
                        inputZeile = Reader.ReadLine()

                        If inputZeile <> "METHOD_MEASURING_END" Then
                            iRow = dgvMethodMeasuring.Rows.Add
                            dgvMethodMeasuring.Rows(iRow).Cells("Info").Value = inputZeile
                            inputZeile = Reader.ReadLine()
                            dgvMethodMeasuring.Rows(iRow).Cells("Concentration").Value = inputZeile
                            inputZeile = Reader.ReadLine()
                            dgvMethodMeasuring.Rows(iRow).Cells("Transmission").Value = inputZeile
                        End If

                    Loop Until inputZeile = "METHOD_MEASURING_END"
                End If

                If inputZeile = "DESCRIPTION_METHOD_START" Then

                    Do
                        inputZeile = Reader.ReadLine()

                        ' Description lines are appended to the box's current text, each followed
                        ' by a line break, and blank lines inside the block are dropped.
                        If inputZeile <> "" And inputZeile <> "DESCRIPTION_METHOD_END" Then
                            txtDescriptionMethod.Text = txtDescriptionMethod.Text & inputZeile & vbNewLine
                        End If

                    Loop Until inputZeile = "DESCRIPTION_METHOD_END"
                End If

            Loop Until Len(inputZeile) = 0

        End Using

        ' The chart is redrawn before the refit, so the points appear even when the table cannot
        ' be fitted.
        ChartAddMethodPoints()
        ' The RESULT_FUNCTION read from the file is replaced here, either by a fresh fit of the
        ' loaded table or by the fallback text CalcLinRegression returns when no fit is possible.
        txtResultFunction.Text = CalcLinRegression()

    End Sub

    ''' <summary>
    ''' Fills the sample controls from a file written by SaveSampleSettings, plots the sample
    ''' points, then loads the named method. If that method file does not exist, the sample page is
    ''' emptied and the form closes.
    ''' </summary>
    Sub LoadSampleSettings(ByVal FileName As String)

        Dim inputZeile As String
        Dim iRow As Integer
        Dim stdPathAndFileName As String
        Dim MethodName As String
        Dim Answer As Integer

        ' Only names ending in the exact lowercase "smp" are read.
        If Microsoft.VisualBasic.Right(FileName, 3) <> "smp" Then Exit Sub

        Using Reader As New System.IO.StreamReader(FileName)

            Do
                inputZeile = Reader.ReadLine()

                If Microsoft.VisualBasic.Left(inputZeile, 12) = "SAMPLE_NAME=" Then
                    txtSampleName.Text = Microsoft.VisualBasic.Right(inputZeile, Len(inputZeile) - 12)
                End If

                ' The method name is only kept here; the method file is opened after the sample
                ' file has been closed.
                If Microsoft.VisualBasic.Left(inputZeile, 12) = "METHOD_NAME=" Then
                    MethodName = (Microsoft.VisualBasic.Right(inputZeile, Len(inputZeile) - 12))
                End If


                If Microsoft.VisualBasic.Left(inputZeile, 22) = "SAMPLE_RESULT_AVERAGE=" Then
                    txtResultSampleValue.Text = Microsoft.VisualBasic.Right(inputZeile, Len(inputZeile) - 22)
                End If

                If inputZeile = "DESCRIPTION_SAMPLE_START" Then
                    Do
                        inputZeile = Reader.ReadLine()
                        If inputZeile <> "" And inputZeile <> "DESCRIPTION_SAMPLE_END" Then
                            txtDescriptionSample.Text = txtDescriptionSample.Text & inputZeile & vbNewLine
                        End If
                    Loop Until inputZeile = "DESCRIPTION_SAMPLE_END"

                End If

                If inputZeile = "DESCRIPTION_SAMPLE_RESULT_START" Then
                    Do
                        inputZeile = Reader.ReadLine()
                        If inputZeile <> "" And inputZeile <> "DESCRIPTION_SAMPLE_RESULT_END" Then
                            txtResultEvaluationSample.Text = txtResultEvaluationSample.Text & inputZeile & vbNewLine
                        End If
                    Loop Until inputZeile = "DESCRIPTION_SAMPLE_RESULT_END"

                End If

                If inputZeile = "SAMPLE_MEASURING_START" Then
                    dgvSampleMeasuring.Rows.Clear()

                    Do
                        inputZeile = Reader.ReadLine()

                        If inputZeile <> "SAMPLE_MEASURING_END" Then
                            iRow = dgvSampleMeasuring.Rows.Add
                            dgvSampleMeasuring.Rows(iRow).Cells("Info2").Value = inputZeile
                            inputZeile = Reader.ReadLine()
                            dgvSampleMeasuring.Rows(iRow).Cells("Concentration2").Value = inputZeile
                            inputZeile = Reader.ReadLine()
                            dgvSampleMeasuring.Rows(iRow).Cells("Transmission2").Value = inputZeile
                        End If

                    Loop Until inputZeile = "SAMPLE_MEASURING_END"
                End If

            Loop Until Len(inputZeile) = 0

        End Using

        ChartAddSamplePoints()


        ' Method files are looked up by name in ActiveStdPathMethods, not next to the sample file.
        ' For example, METHOD_NAME=Nitrate gives ActiveStdPathMethods & "\Nitrate.mtd".
        stdPathAndFileName = (ActiveStdPathMethods & "\" & MethodName & ".mtd")

        If System.IO.File.Exists(stdPathAndFileName) Then
            LoadMethodSettings(stdPathAndFileName)
        Else
            ' The sample fields are emptied and both change flags cleared before Close, so
            ' FormClosing offers no save for the half-loaded page.
            ClearAllSampleDataFilds()
            Answer = MsgBox(LanguagePack.Item(123) & vbNewLine & vbNewLine & stdPathAndFileName & vbNewLine & vbNewLine & LanguagePack.Item(124), MsgBoxStyle.Critical, LanguagePack.Item(35))
            DataChangeOnPage_frmMethodSample_Method = False
            DataChangeOnPage_frmMethodSample_Sample = False
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Empties the sample boxes and grid. The method side and the chart's sample series are left as
    ''' they are.
    ''' </summary>
    Sub ClearAllSampleDataFilds()

        txtSampleName.Text = ""
        txtResultSampleValue.Text = ""
        txtDescriptionSample.Text = ""
        txtResultEvaluationSample.Text = ""
        dgvSampleMeasuring.Rows.Clear()

    End Sub

    ''' <summary>
    ''' Starts a fresh sample page: it offers to save unsaved sample changes, empties the fields,
    ''' marks the page as new so its first save goes through Save As, and switches the form to
    ''' sample mode.
    ''' </summary>
    Sub CheckUnSavedSampleSettingsAndClear()
        Dim Answer As Integer

        If DataChangeOnPage_frmMethodSample_Sample Then
            DataChangeOnPage_frmMethodSample_Sample = False
            Answer = MsgBox(LanguagePack.Item(121), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, LanguagePack.Item(122))

            If Answer = vbYes Then
                If NewPage_frmMethodSample_Sample Then
                    frmParent.SaveAsSampleMenuItem.PerformClick()
                Else
                    frmParent.SaveSampleMenuItem.PerformClick()
                End If
            End If
        End If

        ClearAllSampleDataFilds()

        ' Emptying the boxes raises their TextChanged handlers, which set the sample flag again,
        ' so it is reset afterwards and the cleared page counts as unchanged.
        DataChangeOnPage_frmMethodSample_Sample = False
        NewPage_frmMethodSample_Sample = True
        frmParent.SaveSampleMenuItem.Enabled = False
        txtSampleName.Text = LanguagePack.Item(79)
        ' Setting the mode to "Method" first makes the PerformClick below toggle it to "Sample",
        ' which runs cmdSwichMode_Click's control and menu setup.
        FormMode_frmMethodSample = "Method"

        cmdSwichMode.PerformClick()
    End Sub

    ''' <summary>
    ''' Writes the sample as line-based text for LoadSampleSettings: two header lines, the method
    ''' and sample names, the average, the measurement triples, then the sample description and
    ''' result-evaluation blocks.
    ''' </summary>
    Sub SaveSampleSettings(ByVal FileName As String)

        Dim Writer As System.IO.StreamWriter
        Dim iRow As Integer

        Writer = My.Computer.FileSystem.OpenTextFileWriter(FileName, False)

        Writer.WriteLine("ftPhotometer Sample file, don't change by hand")
        Writer.WriteLine("file format version 1")
        ' This line links the sample to its method. LoadSampleSettings later opens this name with
        ' the .mtd extension from ActiveStdPathMethods.
        Writer.WriteLine("METHOD_NAME=" & txtMethodName.Text)
        Writer.WriteLine("SAMPLE_NAME=" & System.IO.Path.GetFileNameWithoutExtension(FileName))
        Writer.WriteLine("SAMPLE_RESULT_AVERAGE=" & txtResultSampleValue.Text)

        Writer.WriteLine("SAMPLE_MEASURING_START")

        For iRow = 1 To dgvSampleMeasuring.Rows.Count - 1
            Writer.WriteLine(dgvSampleMeasuring.Rows(iRow - 1).Cells("Info2").Value)
            Writer.WriteLine(dgvSampleMeasuring.Rows(iRow - 1).Cells("Concentration2").Value)
            Writer.WriteLine(dgvSampleMeasuring.Rows(iRow - 1).Cells("Transmission2").Value)
        Next

        Writer.WriteLine("SAMPLE_MEASURING_END")

        Writer.WriteLine("DESCRIPTION_SAMPLE_START")
        Writer.WriteLine(txtDescriptionSample.Text)
        Writer.WriteLine("DESCRIPTION_SAMPLE_END")

        Writer.WriteLine("DESCRIPTION_SAMPLE_RESULT_START")
        Writer.WriteLine(txtResultEvaluationSample.Text)
        Writer.WriteLine("DESCRIPTION_SAMPLE_RESULT_END")

        Writer.Close()

    End Sub

    ''' <summary>
    ''' A click in the Measure2 column takes one reading for the current row. It connects if needed,
    ''' switches the operation to SAMPLE, recalibrates when due, measures, computes the
    ''' concentration from the fitted line, and refreshes the chart and the average; clicks in other
    ''' columns only clear the selection.
    ''' </summary>
    Private Sub dgvSampleMeasuring_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvSampleMeasuring.Click
        Dim currentRow As Integer = dgvSampleMeasuring.CurrentCell.RowIndex
        Dim currentColumn As Integer = dgvSampleMeasuring.CurrentCell.ColumnIndex
        Dim Transmission As Double
        Dim Concentration As Double

        dgvSampleMeasuring.ClearSelection()

        If dgvSampleMeasuring.Columns(currentColumn).Name = "Measure2" Then

            ' ConnectRobo sets ActiveHostName on success. If it is still "OFFLINE" afterwards, the
            ' rest of the handler does nothing.
            If ActiveHostName = "OFFLINE" Then
                ConnectRobo()
            End If

            If ActiveHostName <> "OFFLINE" Then

                If ActiveOperation = "OFF" Then
                    ActiveOperation = "SAMPLE"
                    frmParent.ToolStripStatusLabel3.Text = LanguagePack.Item(100)
                End If

                ' Leaving maintenance stops the job-worker timer and resets its id, then lets
                ' pending UI events run and waits one second before measuring.
                If ActiveOperation = "MAINTENANCE" Then
                    ActiveOperation = "SAMPLE"
                    frmParent.ToolStripStatusLabel1.Text = LanguagePack.Item(44)
                    frmParent.ToolStripStatusLabel3.Text = LanguagePack.Item(100)
                    ActiveJobWorkerId = 0
                    frmParent.tmrJobWorker.Enabled = False
                    Application.DoEvents()
                    Threading.Thread.Sleep(1000)
                End If

            End If

            If ActiveHostName <> "OFFLINE" Then

                If ActiveOperation = "SAMPLE" Then
                    ' The counter is 0 right after a calibration and goes up by one after each
                    ' reading. Readings are taken at counts 0 through 5, and at count 6 the test
                    ' is true, so a calibration runs before every seventh reading.
                    If PositionChangeAfterCalibration > 5 Then
                        SamplePostionCalibration()
                    End If
                    ' The reply is read in the current culture, as the calibration readings are;
                    ' a reply that is no number is stored as 0.
                    Double.TryParse(DoMeasure(LanguagePack.Item(120)), Transmission)

                    dgvSampleMeasuring.Rows(currentRow).Cells("Transmission2").Value = Transmission
                    ' For example, with slope 0.5, intercept 2 and transmission 40, the
                    ' concentration is 0.5*40+2 = 22.
                    Concentration = RegressionResultFormulaM * Transmission + RegressionResultFormulaB
                    dgvSampleMeasuring.Rows(currentRow).Cells("Concentration2").Value = Concentration

                    ' The current cell moves off Measure2 to the new transmission, so the reading
                    ' is shown selected.
                    currentColumn = dgvSampleMeasuring.Columns.Item("Transmission2").Index
                    dgvSampleMeasuring.CurrentCell = dgvSampleMeasuring(currentColumn, currentRow)
                    dgvSampleMeasuring.Rows(currentRow).Cells("Transmission2").Selected = True
                    ChartAddSamplePoints()
                    txtResultSampleValue.Text = CalculateConcAverage()
                    PositionChangeAfterCalibration = PositionChangeAfterCalibration + 1

                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Follows the same sequence as dgvSampleMeasuring_Click for the method table. The device reply
    ''' is stored in Transmission as returned, without parsing, and no concentration is computed;
    ''' the table's points and fit are refreshed instead.
    ''' </summary>
    Private Sub dgvMethodMeasuring_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvMethodMeasuring.Click
        Dim currentRow As Integer = dgvMethodMeasuring.CurrentCell.RowIndex
        Dim currentColumn As Integer = dgvMethodMeasuring.CurrentCell.ColumnIndex

        dgvMethodMeasuring.ClearSelection()

        If dgvMethodMeasuring.Columns(currentColumn).Name = "Measure" Then

            If ActiveHostName = "OFFLINE" Then
                ConnectRobo()
            End If

            If ActiveHostName <> "OFFLINE" Then

                If ActiveOperation = "OFF" Then
                    ActiveOperation = "SAMPLE"
                    frmParent.ToolStripStatusLabel3.Text = LanguagePack.Item(100)
                End If

                If ActiveOperation = "MAINTENANCE" Then
                    ActiveOperation = "SAMPLE"
                    frmParent.ToolStripStatusLabel1.Text = LanguagePack.Item(44)
                    frmParent.ToolStripStatusLabel3.Text = LanguagePack.Item(100)
                    ActiveJobWorkerId = 0
                    frmParent.tmrJobWorker.Enabled = False
                    Application.DoEvents()
                    Threading.Thread.Sleep(1000)
                End If

            End If

            If ActiveHostName <> "OFFLINE" Then

                If ActiveOperation = "SAMPLE" Then
                    If PositionChangeAfterCalibration > 5 Then
                        SamplePostionCalibration()
                    End If
                    dgvMethodMeasuring.Rows(currentRow).Cells("Transmission").Value = DoMeasure(LanguagePack.Item(104))

                    currentColumn = dgvMethodMeasuring.Columns.Item("Transmission").Index
                    dgvMethodMeasuring.CurrentCell = dgvMethodMeasuring(currentColumn, currentRow)
                    dgvMethodMeasuring.Rows(currentRow).Cells("Transmission").Selected = True

                    PositionChangeAfterCalibration = PositionChangeAfterCalibration + 1
                    ChartAddMethodPoints()
                    ' Setting this text also runs txtResultFunction_TextChanged, which marks the
                    ' method as changed and rechecks EnableUseForSample.
                    txtResultFunction.Text = CalcLinRegression()

                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns the mean of the numeric Concentration2 cells as text and skips empty or non-numeric
    ''' cells. For example, 2, 4 and an empty cell give 6/2 = 3.
    ''' </summary>
    Private Function CalculateConcAverage() As String
        Dim ConcentrationText As String
        Dim ConcentrationValue As Double
        Dim Average As String
        Dim AverageCount As Integer
        Dim iRow As Integer

        CalculateConcAverage = LanguagePack.Item(106)

        ConcentrationValue = 0
        AverageCount = 0

        For iRow = 1 To dgvSampleMeasuring.Rows.Count - 1
            ConcentrationText = Me.dgvSampleMeasuring.Rows(iRow - 1).Cells("Concentration2").Value
            If IsNumeric(ConcentrationText) Then
                ConcentrationValue = ConcentrationValue + CDbl(ConcentrationText)
                AverageCount = AverageCount + 1
            End If
        Next iRow

        ' This is Double division, so with no numeric cell it is 0/0 and gives NaN, which is then
        ' returned as text.
        Average = ConcentrationValue / AverageCount

        CalculateConcAverage = Average

    End Function

    ''' <summary>
    ''' Drives the carrier through a fixed sequence, shows progress in the parent's status bar and
    ''' waits one second at the end. It calls GoMaxLeftPosition then GoPos0To1 twice over, and
    ''' GoPos1To2 only when the second single position is chosen.
    ''' </summary>
    Private Sub SamplePostionCalibration()

        Dim Answer As Object

        Me.Cursor = Cursors.WaitCursor

        frmParent.ToolStripStatusLabel1.Text = LanguagePack.Item(63)

        ' A PWM output is set before the moves and set back to 0 at the end.
        Answer = ftRoboRemote.TXT.setPwm(1, 4, 512)

        Application.DoEvents()

        GoMaxLeftPosition()
        GoPos0To1()
        GoMaxLeftPosition()
        GoPos0To1()
        If rbtnMeasureSinglePos2.Checked Then
            GoPos1To2()
        End If

        frmParent.ToolStripStatusLabel1.Text = LanguagePack.Item(103)
        Application.DoEvents()
        Threading.Thread.Sleep(1000)

        Me.Cursor = Cursors.Default
        Answer = ftRoboRemote.TXT.setPwm(1, 4, 0)
        ' Resetting the counter restarts the count of readings taken before the next recalibration
        ' in the Measure click handlers.
        PositionChangeAfterCalibration = 0


    End Sub

    ''' <summary>
    ''' Tries to connect to the device at ActiveIP and, on success, stores its host name in
    ''' ActiveHostName, which the Measure handlers use as their online test.
    ''' </summary>
    Private Sub ConnectRobo()

        Dim Answer As String
        ' Any error in the ping, the connect or the setup jumps to ErrorHandling, which reports
        ' the failure and restores the cursor. ActiveHostName keeps whatever value it had before
        ' the failing step.
        On Error GoTo ErrorHandling

        frmParent.ToolStripStatusLabel1.Text = LanguagePack.Item(108) & ActiveIP

        Me.Cursor = Cursors.WaitCursor
        ' DoEvents lets the connecting message paint before the blocking ping; the label is
        ' cleared right after.
        Application.DoEvents()

        frmParent.ToolStripStatusLabel1.Text = ""

        ' The timeout is 1 second. A host that does not answer in time is reported unreachable,
        ' and no connection is tried.
        If My.Computer.Network.Ping(ActiveIP, 1000) Then
            Answer = ConnectTXT(1, ActiveIP)
            ActiveHostName = RemoteHostname(1)

            frmParent.ToolStripStatusLabel1.Text = LanguagePack.Item(25) & ActiveIP & " (" & ActiveHostName & ")"
            frmParent.ToolStripStatusLabel2.Text = LanguagePack.Item(101)

            DefineRoboTxtSettings()
        Else
            frmParent.ToolStripStatusLabel1.Text = ActiveIP & " " & LanguagePack.Item(22)
            Beep()
        End If

        Me.Cursor = Cursors.Default
        Exit Sub

ErrorHandling:
        frmParent.ToolStripStatusLabel1.Text = LanguagePack.Item(26) & ActiveIP & LanguagePack.Item(23)
        Beep()
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Redraws series 0 from the method table, with transmission on X against concentration on Y.
    ''' Rows where either value is not numeric are skipped, and the last grid row is not read.
    ''' </summary>
    Private Sub ChartAddMethodPoints()

        Dim Transmission As String, Concentration As String

        Dim iRow As Integer
        Dim sngXValue As Single, sngYValue As Single

        ChartMethodSample.Series.Item(0).Points.Clear()

        ChartMethodSample.ChartAreas("crtAreaMethodSample").AxisX.LabelStyle.Format = "#."

        ChartMethodSample.ChartAreas(0).AxisX.Title = LanguagePack.Item(96)
        ChartMethodSample.ChartAreas(0).AxisY.Title = LanguagePack.Item(94) & " [" & txtUnitConcentration.Text & "]"

        For iRow = 1 To dgvMethodMeasuring.Rows.Count - 1
            Transmission = dgvMethodMeasuring.Rows(iRow - 1).Cells("Transmission").Value
            Concentration = dgvMethodMeasuring.Rows(iRow - 1).Cells("Concentration").Value
            If IsNumeric(Transmission) And IsNumeric(Concentration) Then
                sngYValue = CSng(Concentration)
                sngXValue = CSng(Transmission)
                ' Only X is rounded to one decimal, so 42.37 becomes 42.4; Y is plotted as read.
                sngXValue = Math.Round(sngXValue, 1)
                ChartMethodSample.Series.Item(0).Points.AddXY(sngXValue, sngYValue)
            End If
        Next iRow

    End Sub

    Private Sub ChartAddSamplePoints()

        Dim iRow As Integer
        Dim Transmission As Single, Concentration As Single

        ChartMethodSample.Series.Item(2).Points.Clear()

        ChartMethodSample.ChartAreas("crtAreaMethodSample").AxisX.LabelStyle.Format = "#."

        For iRow = 1 To dgvSampleMeasuring.Rows.Count - 1
            ' Empty or non-numeric cells count as 0, so every data row is plotted. The method
            ' chart instead skips incomplete rows. Numbers are read in the current culture.
            Concentration = If(IsNumeric(dgvSampleMeasuring.Rows(iRow - 1).Cells("Concentration2").Value), CSng(dgvSampleMeasuring.Rows(iRow - 1).Cells("Concentration2").Value), 0)
            Transmission = If(IsNumeric(dgvSampleMeasuring.Rows(iRow - 1).Cells("Transmission2").Value), CSng(dgvSampleMeasuring.Rows(iRow - 1).Cells("Transmission2").Value), 0)
            Transmission = Math.Round(Transmission, 1)
            ChartMethodSample.Series.Item(2).Points.AddXY(Transmission, Concentration)
        Next iRow

    End Sub

    ''' <summary>
    ''' Fits concentration as a straight line in transmission over the method table, draws the
    ''' fitted line as series 1, and stores the slope and intercept in RegressionResultFormulaM and
    ''' RegressionResultFormulaB. It returns "C=&lt;slope&gt;*T+&lt;intercept&gt;" on success and
    ''' LanguagePack.Item(106) on every early exit.
    ''' </summary>
    Private Function CalcLinRegression() As String
        Dim Transmission As String, Concentration As String
        Dim RegressionResult As Tuple(Of Double, Double)
        Dim RegressionResultFormulaYIntercept As String, RegressionResultFormulaSlope As String
        Dim iRow As Integer, MaxCount As Integer, Maxt As Double, Mint As Double, Mxf As Single
        Dim xArray(2) As Double, yArray(2) As Double
        Dim TransmissionYValue As Single

        ' Starting Mint at 30000 and Maxt at 0 lets the loop find the smallest and largest
        ' transmission among readings that lie between these bounds.
        Mint = 30000
        Maxt = 0

        CalcLinRegression = LanguagePack.Item(106)

        ' MaxCount is the index of the last row read. For example, 5 grid rows give MaxCount 3,
        ' and rows 0 to 3 are read into arrays of four elements; fewer than 5 grid rows clears the
        ' line and returns the fallback text.
        MaxCount = dgvMethodMeasuring.Rows.Count - 2

        If MaxCount < 3 Then
            ChartMethodSample.Series.Item(1).Points.Clear()
            Exit Function
        End If

        ReDim xArray(MaxCount)
        ReDim yArray(MaxCount)

        For iRow = 1 To dgvMethodMeasuring.Rows.Count - 1
            Transmission = dgvMethodMeasuring.Rows(iRow - 1).Cells("Transmission").Value
            Concentration = dgvMethodMeasuring.Rows(iRow - 1).Cells("Concentration").Value

            ' One incomplete row among those read stops the fit; the line is removed and the
            ' stored coefficients stay as they were.
            If Not IsNumeric(Transmission) Or Not IsNumeric(Concentration) Then
                ChartMethodSample.Series.Item(1).Points.Clear()
                Exit Function
            End If

            yArray((iRow - 1)) = CDbl(Concentration)
            xArray((iRow - 1)) = CDbl(Transmission)
            If xArray(iRow - 1) > Maxt Then
                Maxt = xArray(iRow - 1)
            End If
            If xArray(iRow - 1) < Mint Then
                Mint = xArray(iRow - 1)
            End If
        Next iRow

        ' MathNet's SimpleRegression.Fit returns the intercept as Item1 and the slope as Item2.
        RegressionResult = MathNet.Numerics.LinearRegression.SimpleRegression.Fit(xArray, yArray)
        RegressionResultFormulaYIntercept = RegressionResult.Item1
        RegressionResultFormulaSlope = RegressionResult.Item2

        ' The coefficients are converted to text and searched for "def.". If it is found, the
        ' fallback text is returned and the old line and coefficients stay.
        If Not (InStr(RegressionResultFormulaYIntercept, "def.")) = 0 Or Not (InStr(RegressionResultFormulaSlope, "def.")) = 0 Then
            Exit Function
        End If

        If Not IsNumeric(RegressionResult.Item1) Or Not IsNumeric(RegressionResult.Item2) Then
            Exit Function
        End If

        ' For example, slope 0.5 and intercept -3 give "C=0.5*T+-3", which
        ' txtResultFunction_TextChanged splits on "*T+" back into 0.5 and -3. Both sides use the
        ' current culture's number format.
        CalcLinRegression = "C=" & RegressionResult.Item2 & "*T+" & RegressionResult.Item1

        ChartMethodSample.Series.Item(1).Points.Clear()

        ChartMethodSample.ChartAreas("crtAreaMethodSample").AxisX.LabelStyle.Format = "#."

        ' The line runs from the smallest to the largest transmission. X is rounded to one decimal
        ' for plotting, while Y uses the unrounded value, so a Mint of 12.34 is plotted at 12.3
        ' with Y = slope*12.34+intercept.
        Mxf = Mint
        Mxf = Math.Round(Mxf, 1)
        TransmissionYValue = RegressionResult.Item2 * Mint + RegressionResult.Item1
        ChartMethodSample.Series.Item(1).Points.AddXY(Mxf, TransmissionYValue)

        Mxf = Maxt
        Mxf = Math.Round(Mxf, 1)
        TransmissionYValue = RegressionResult.Item2 * Maxt + RegressionResult.Item1
        ChartMethodSample.Series.Item(1).Points.AddXY(Mxf, TransmissionYValue)

        RegressionResultFormulaM = RegressionResult.Item2
        RegressionResultFormulaB = RegressionResult.Item1

    End Function

    ''' <summary>
    ''' Toggles between the two modes and sets the parent's save menus to match. Sample mode
    ''' disables method Save and Save As and enables sample Save As; method mode does the reverse.
    ''' </summary>
    Private Sub cmdSwichMode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSwichMode.Click

        If FormMode_frmMethodSample = "Method" Then
            FormMode_frmMethodSample = "Sample"
            SetModeSample()
            frmParent.SaveMenuItem.Enabled = False
            frmParent.SaveAsMenuItem.Enabled = False
            frmParent.SaveAsSampleMenuItem.Enabled = True

            ' The sample counts as new, so its save goes through Save As, only when the
            ' description, evaluation and result are all empty. The sample name and the
            ' measurement grid are not checked.
            If txtDescriptionSample.Text = "" And txtResultEvaluationSample.Text = "" And txtResultSampleValue.Text = "" Then
                NewPage_frmMethodSample_Sample = True
            Else
                NewPage_frmMethodSample_Sample = False
            End If

        Else
            FormMode_frmMethodSample = "Method"
            SetModeMethod()
            frmParent.SaveMenuItem.Enabled = True
            frmParent.SaveAsMenuItem.Enabled = True
            frmParent.SaveAsSampleMenuItem.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Allows switching to sample mode and New Sample only when the unit is filled in, the duration
    ''' is numeric and the result function starts with "C=". Each field that fails its test is shown
    ''' pink, so "abc" as the duration turns that box pink and disables the switch.
    ''' </summary>
    Private Sub EnableUseForSample()

        ' Only the "C=" prefix is tested here, while the coefficients are updated only when
        ' txtResultFunction_TextChanged can parse the whole text.
        If txtUnitConcentration.Text <> "" And IsNumeric(txtMeasureDuration.Text) And Microsoft.VisualBasic.Left(txtResultFunction.Text, 2) = "C=" Then
            cmdSwichMode.Enabled = True
            frmParent.NewSampleMenuItem.Enabled = True
        Else
            cmdSwichMode.Enabled = False
            frmParent.NewSampleMenuItem.Enabled = False
        End If

        If txtUnitConcentration.Text = "" Then
            txtUnitConcentration.BackColor = Color.LightPink
        Else
            txtUnitConcentration.BackColor = Color.White
        End If

        If Not IsNumeric(txtMeasureDuration.Text) Then
            txtMeasureDuration.BackColor = Color.LightPink
        Else
            txtMeasureDuration.BackColor = Color.White
        End If

        If Microsoft.VisualBasic.Left(txtResultFunction.Text, 2) <> "C=" Then
            txtResultFunction.BackColor = Color.LightPink
        Else
            txtResultFunction.BackColor = Color.White
        End If


    End Sub

    Private Sub frmMethodSample_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        RefreshControlPos()
    End Sub


    Private Sub frmMethodSample_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

        RefreshControlPos()

    End Sub

    ''' <summary>
    ''' Lays the form out in two columns, each (Width-48)/2 wide, with the sample column starting 36
    ''' pixels right of the result-function box. For example, a width of 1048 gives columns 500
    ''' wide, and the sample column starts at x 536 when txtResultFunction begins at 36.
    ''' </summary>
    Private Sub RefreshControlPos()


        txtResultSampleValue.Width = (Me.Width - 48) / 2
        txtResultFunction.Width = (Me.Width - 48) / 2

        txtResultSampleValue.Left = txtResultFunction.Width + 36
        txtResultEvaluationSample.Width = (Me.Width - 48) / 2
        txtResultEvaluationSample.Left = txtResultSampleValue.Left
        ' The tall boxes stretch down to 20 pixels above the OK button.
        txtResultEvaluationSample.Height = cmdOK.Top - txtResultEvaluationSample.Top - 20

        dgvSampleMeasuring.Width = (Me.Width - 48) / 2
        dgvSampleMeasuring.Left = txtResultSampleValue.Left

        txtDescriptionSample.Width = (Me.Width - 48) / 2
        txtDescriptionSample.Left = txtResultSampleValue.Left

        txtSampleName.Width = (Me.Width - 48) / 2
        txtSampleName.Left = txtResultSampleValue.Left
        lblSampleName.Left = txtResultSampleValue.Left
        lblDescriptionSample.Left = txtResultSampleValue.Left
        lblSampleMeasuring.Left = txtResultSampleValue.Left
        lblResultSampleValue.Left = txtResultSampleValue.Left
        lblResultSampleEvaluation.Left = txtResultSampleValue.Left

        PictureBox1.Width = (Me.Width - 48) / 2
        PictureBox1.Height = cmdOK.Top - PictureBox1.Top - 20


        dgvMethodMeasuring.Width = (Me.Width - 48) / 2

        txtMethodName.Width = (Me.Width - 48) / 2
        ' The method description's right edge is lined up with the right edge of the
        ' result-function box.
        txtDescriptionMethod.Width = txtResultFunction.Left + txtResultFunction.Width - txtDescriptionMethod.Left

    End Sub

    ''' <summary>
    ''' Keeps the chart 3 pixels inside the picture box on every side, so a 500 by 400 picture box
    ''' holds a 494 by 394 chart.
    ''' </summary>
    Private Sub PictureBox1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.SizeChanged
        ChartMethodSample.Top = PictureBox1.Top + 3
        ChartMethodSample.Left = PictureBox1.Left + 3
        ChartMethodSample.Height = PictureBox1.Height - 6
        ChartMethodSample.Width = PictureBox1.Width - 6

    End Sub

End Class
