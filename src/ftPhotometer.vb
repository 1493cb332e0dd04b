''' <summary>
''' Drives a motor-moved carrier and two switched outputs through remote controller 1 and turns
''' sensor readings into one measured value. DefineRoboTxtSettings sets up the controller,
''' GoMaxLeftPosition runs a motor until an input reads 1, and the GoPos routines each run motor 1
''' for a configured step count and then simply wait out a time derived from that count. DoMeasure
''' confirms with the user, averages readings at one position, moves, averages at the other, moves
''' back and returns the difference. All routines share the Active* setting strings and the controls
''' on frmMethodSample and frmParent.
''' </summary>
Module ftPhotometer

    Public Sub DefineRoboTxtSettings()
        Dim rvSetConfig As String

        rvSetConfig = ftRoboRemote.TXT.M(1, ftRoboRemote.TXT.C_MOTOR, ftRoboRemote.TXT.C_OUTPUT, ftRoboRemote.TXT.C_OUTPUT, ftRoboRemote.TXT.C_OUTPUT)
        rvSetConfig = ftRoboRemote.TXT.I(1, 1, ftRoboRemote.TXTInputSettings.Ai, ftRoboRemote.TXT.TXTInputSwitchType.Resistor, ftRoboRemote.TXTInputDigitScales.mm1, ftRoboRemote.TXTInputVoltageRanges.v10, ftRoboRemote.TXTInputVoltageRanges.v10, ftRoboRemote.TXTInputVoltageRanges.v10, ftRoboRemote.TXTInputVoltageRanges.v10, ftRoboRemote.TXTInputVoltageRanges.v10, ftRoboRemote.TXTInputVoltageRanges.v10, ftRoboRemote.TXTInputVoltageRanges.v10, ftRoboRemote.TXTInputVoltageRanges.v10, ftRoboRemote.TXTInputVoltageRanges.v10, ftRoboRemote.TXTInputVoltageRanges.v10, ftRoboRemote.TXTInputVoltageRanges.v10, ftRoboRemote.TXTInputVoltageRanges.v10)
        rvSetConfig = ftRoboRemote.TXT.setConfig(1)
        rvSetConfig = ftRoboRemote.TXT.updateConfig(1)

    End Sub

    Public Sub GoMaxLeftPosition()
        Dim rvSetConfig As String
        Dim PosOne As Boolean = True

        Do

            ' The loop exits only once input 1 reads 1; until then channel 2 keeps getting PWM 512
            ' on every pass.
            If ftRoboRemote.TXT.getCurrentInput(1, 1) = 1 Then
                rvSetConfig = ftRoboRemote.TXT.setPwm(1, 2, 0)
                PosOne = False
                Threading.Thread.Sleep(500)
                rvSetConfig = ftRoboRemote.TXT.incrCounterCmdId(1, 1)
            Else
                rvSetConfig = ftRoboRemote.TXT.setPwm(1, 2, 512)
            End If

        Loop While PosOne

    End Sub


    Public Sub GoPos0To1()
        Dim rvSetConfig As String

        ' Val turns a non-numeric setting into 0, so the motor then gets a distance of 0.
        rvSetConfig = ftRoboRemote.TXT.setMotorDistance(1, 1, Int(Val(ActiveStepsPos0To1)))
        rvSetConfig = ftRoboRemote.TXT.setPwm(1, 1, 512)
        rvSetConfig = ftRoboRemote.TXT.setPwm(1, 2, 0)
        rvSetConfig = ftRoboRemote.TXT.incrMotorCmdId(1, 1)

        ' No position feedback is read; the move is given a fixed time instead, e.g. 200 steps
        ' with factor 10 and minimum 1000 gives 200*10+1000 = 3000 ms.
        Threading.Thread.Sleep(Int(Val(ActiveStepsPos0To1) * Val(ActiveOperationTimeoutFactor) + Val(ActiveOperationTimeoutMin)))

        ' Both channels and the distance are zeroed so the next GoPos call starts from a clean
        ' motor state.
        rvSetConfig = ftRoboRemote.TXT.setPwm(1, 1, 0)
        rvSetConfig = ftRoboRemote.TXT.setPwm(1, 2, 0)
        rvSetConfig = ftRoboRemote.TXT.setMotorDistance(1, 1, 0)

    End Sub

    Public Sub GoPos1To2()
        Dim rvSetConfig As String

        rvSetConfig = ftRoboRemote.TXT.setMotorDistance(1, 1, Int(Val(ActiveStepsPos1To2)))
        rvSetConfig = ftRoboRemote.TXT.setPwm(1, 1, 512)
        rvSetConfig = ftRoboRemote.TXT.setPwm(1, 2, 0)
        rvSetConfig = ftRoboRemote.TXT.incrMotorCmdId(1, 1)

        Threading.Thread.Sleep(Int(Val(ActiveStepsPos1To2) * Val(ActiveOperationTimeoutFactor) + Val(ActiveOperationTimeoutMin)))

        rvSetConfig = ftRoboRemote.TXT.setPwm(1, 1, 0)
        rvSetConfig = ftRoboRemote.TXT.setPwm(1, 2, 0)
        rvSetConfig = ftRoboRemote.TXT.setMotorDistance(1, 1, 0)

    End Sub

    Public Sub GoPos2To1()
        Dim rvSetConfig As String

        rvSetConfig = ftRoboRemote.TXT.setMotorDistance(1, 1, Int(Val(ActiveStepsPos2To1)))
        ' Compared with GoPos1To2, channels 1 and 2 swap which one gets 512.
        rvSetConfig = ftRoboRemote.TXT.setPwm(1, 1, 0)
        rvSetConfig = ftRoboRemote.TXT.setPwm(1, 2, 512)
        rvSetConfig = ftRoboRemote.TXT.incrMotorCmdId(1, 1)

        Threading.Thread.Sleep(Int(Val(ActiveStepsPos2To1) * Val(ActiveOperationTimeoutFactor) + Val(ActiveOperationTimeoutMin)))

        rvSetConfig = ftRoboRemote.TXT.setPwm(1, 1, 0)
        rvSetConfig = ftRoboRemote.TXT.setPwm(1, 2, 0)
        rvSetConfig = ftRoboRemote.TXT.setMotorDistance(1, 1, 0)

    End Sub

    ''' <summary>
    ''' Returns the text of LanguagePack item 106 if the user cancels, otherwise the difference of
    ''' the two averages as text.
    ''' </summary>
    Public Function DoMeasure(headline As String) As String
        Dim MeasurePos1(101) As Integer
        Dim MeasurePos2(101) As Integer
        Dim rvDoMeasure As String = LanguagePack.Item(106)
        Dim rvSetConfig As String
        Dim MeasureDuration As Integer
        Dim MeasureRefFactor As Single
        Dim MeasureIntensity As Single
        Dim Cnt2 As Integer
        Dim intStep As Integer
        Dim intNextValue As Integer
        Dim msgRet As Short

        ' Output 3 is switched off before the prompt, so a cancel leaves it off.
        rvSetConfig = ftRoboRemote.TXT.setPwm(1, 3, 0)

        If frmMethodSample.rbtnMeasureSinglePos1.Checked Then
            msgRet = MsgBox(LanguagePack.Item(105), MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, headline)
            If msgRet = vbCancel Then Return rvDoMeasure
        End If
        If frmMethodSample.rbtnMeasureSinglePos2.Checked Then
            msgRet = MsgBox(LanguagePack.Item(107), MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, headline)
            If msgRet = vbCancel Then Return rvDoMeasure
        End If
        If frmMethodSample.rbtnMeasureDouble.Checked Then
            msgRet = MsgBox(LanguagePack.Item(110), MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, headline)
            If msgRet = vbCancel Then Return rvDoMeasure
        End If

        frmParent.ToolStripProgressBar1.Maximum = 100
        frmParent.ToolStripProgressBar1.Value = 0
        MeasureDuration = Val(frmMethodSample.txtMeasureDuration.Text)
        ' Val turns non-numeric text into 0, which becomes 1 here. The 1..100 range keeps every
        ' index within the 101-element arrays and keeps the divisor of the two averages below
        ' from being zero.
        If MeasureDuration < 1 Then MeasureDuration = 1
        If MeasureDuration > 100 Then MeasureDuration = 100
        frmParent.ToolStripStatusLabel1.Text = LanguagePack.Item(109)
        frmParent.ToolStripProgressBar1.Visible = True
        frmMethodSample.Cursor = Cursors.WaitCursor

        ' DoEvents between switching output 4 and output 3 lets the status bar and cursor repaint;
        ' the 1 s sleep afterwards lets both settle before the first reading.
        rvSetConfig = ftRoboRemote.TXT.setPwm(1, 4, 512)
        Application.DoEvents()
        rvSetConfig = ftRoboRemote.TXT.setPwm(1, 3, 512)

        Threading.Thread.Sleep(1000)

        ' Integer assignment rounds the quotient: 10 readings give 100/22 = 4.55, so 5. The first
        ' series then ends at 50 and the add after the move brings it to 55. For any duration from
        ' 1 to 100 that add stays under 100, and the caps in the loops clip the rest.
        intStep = 100 / (MeasureDuration * 2 + 2)

        For Cnt2 = 1 To MeasureDuration

            ' getCurrentInput refreshes the values read through getCurrentInputResult. The
            ' corrected In2 reading is stored in an Integer, so fractions are rounded. With one
            ' reading per second, MeasureDuration is roughly the seconds spent at each position.
            rvSetConfig = ftRoboRemote.TXT.getCurrentInput(1, 0)
            MeasurePos1(Cnt2) = Val(ftRoboRemote.TXT.getCurrentInputResult.In2) * Val(ActiveSensorCorrectionFactor)
            System.Threading.Thread.Sleep(1000)
            intNextValue = frmParent.ToolStripProgressBar1.Value + intStep
            If intNextValue > 100 Then intNextValue = 100
            frmParent.ToolStripProgressBar1.Value = intNextValue

        Next

        ' Single position 1 and double both move 1 to 2, while single position 2 moves 2 to 1.
        ' With no button checked both series are taken in place.
        If frmMethodSample.rbtnMeasureSinglePos1.Checked Then Call GoPos1To2()
        If frmMethodSample.rbtnMeasureSinglePos2.Checked Then Call GoPos2To1()
        If frmMethodSample.rbtnMeasureDouble.Checked Then Call GoPos1To2()

        frmParent.ToolStripProgressBar1.Value = frmParent.ToolStripProgressBar1.Value + intStep

        For Cnt2 = 1 To MeasureDuration

            rvSetConfig = ftRoboRemote.TXT.getCurrentInput(1, 0)
            MeasurePos2(Cnt2) = Val(ftRoboRemote.TXT.getCurrentInputResult.In2) * Val(ActiveSensorCorrectionFactor)
            System.Threading.Thread.Sleep(1000)
            intNextValue = frmParent.ToolStripProgressBar1.Value + intStep
            If intNextValue > 100 Then intNextValue = 100
            frmParent.ToolStripProgressBar1.Value = intNextValue

        Next

        ' Output 3 is switched off once the second series is done, before the carrier moves back.
        rvSetConfig = ftRoboRemote.TXT.setPwm(1, 3, 0)

        ' This is the reverse of the move between the two series, so the carrier ends where it
        ' started.
        If frmMethodSample.rbtnMeasureSinglePos1.Checked Then Call GoPos2To1()
        If frmMethodSample.rbtnMeasureSinglePos2.Checked Then Call GoPos1To2()
        If frmMethodSample.rbtnMeasureDouble.Checked Then Call GoPos2To1()

        frmParent.ToolStripProgressBar1.Value = 100
        MeasureRefFactor = 0
        For Cnt2 = 1 To MeasureDuration
            MeasureRefFactor = MeasureRefFactor + MeasurePos1(Cnt2)
        Next
        ' Readings 800 and 810 average to 805. If the second series averages 610, the result is
        ' "195".
        MeasureRefFactor = MeasureRefFactor / MeasureDuration
        MeasureIntensity = 0
        For Cnt2 = 1 To MeasureDuration
            MeasureIntensity = MeasureIntensity + MeasurePos2(Cnt2)
        Next
        MeasureIntensity = MeasureIntensity / MeasureDuration
        rvDoMeasure = MeasureRefFactor - MeasureIntensity

        System.Threading.Thread.Sleep(1000)

        frmParent.ToolStripStatusLabel1.Text = LanguagePack.Item(111)
        Application.DoEvents()
        frmParent.ToolStripProgressBar1.Visible = False
        frmMethodSample.Cursor = Cursors.Default
        ' Output 4 stays on for the whole run and is switched off last, after the UI is reset.
        rvSetConfig = ftRoboRemote.TXT.setPwm(1, 4, 0)

        Return rvDoMeasure

    End Function

    Public Function GetAssemblyCopyright() As String

        Dim aType As Type
        Dim attributes As Object()
        aType = GetType(frmParent)
        attributes = aType.Assembly.GetCustomAttributes(GetType(Reflection.AssemblyCopyrightAttribute), False)

        Dim rvCopyrightAttribute As System.Reflection.AssemblyCopyrightAttribute = CType(attributes(0), Reflection.AssemblyCopyrightAttribute)
        Dim rvGetAssemblyCopyright As String = rvCopyrightAttribute.Copyright

        Return rvGetAssemblyCopyright

    End Function

    Public Function FindFolder(ByVal Title As String) As String
        ' Using disposes the dialog even when the Return inside it leaves early; any result other
        ' than OK gives an empty string.
        Using FolderDialog As New FolderBrowserDialog
            FolderDialog.Description = Title
            If FolderDialog.ShowDialog() = DialogResult.OK Then Return FolderDialog.SelectedPath
        End Using
        Return ""
    End Function

    Public Function CountCharacter(ByVal FullString As String, ByVal Character As String) As Integer


        Dim rvCountCharacter As Integer

        ' Counts by length lost when every case-sensitive match is removed: "a,b,c" with "," gives
        ' 5-3 = 2. A longer search string counts its length per match, so "abab" with "ab" gives
        ' 4.
        rvCountCharacter = Len(FullString) - Len(Replace(FullString, Character, "", 1, -1, vbBinaryCompare))

        Return rvCountCharacter

    End Function

End Module
