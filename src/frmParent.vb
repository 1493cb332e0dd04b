''' <summary>
''' The MDI main window of the ftPhotometer program. It reads and writes the shared Active* settings
''' in a key=value text file beside the executable, and it puts language-pack strings on the menus.
''' It opens frmMethodSample for new, open and save actions, switching menu items on and off so that
''' one method or sample page is handled at a time. A timer, steered by the shared
''' ActiveJobWorkerId, either polls inputs and a counter through ftRoboRemote.TXT into
''' frmParamHardware, or runs a motor until an input reports 1. Quitting offers to save changed
''' data, then ends the process, and printing builds a two-page report with PrinterPageNumber
''' carrying the page state between PrintPage calls.
''' </summary>
Public Class frmParent
    Private m_ChildFormNumber As Integer
    ''' <summary>
    ''' Selects the page that PrintPage draws next. PrintMenuItem_Click sets it to 1, page one sets
    ''' it to 2, and page two sets it back to 1.
    ''' </summary>
    Public PrinterPageNumber As Integer

    ''' <summary>
    ''' Setting ActiveJobWorkerId to 0 makes any further Tick a no-op, because the tick handler acts
    ''' only on ids 1 and 2. The timer is then disabled and the UI thread pauses 500 ms before End
    ''' terminates the whole process without raising further form events.
    ''' </summary>
    Private Sub frmParent_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ActiveJobWorkerId = 0
        tmrJobWorker.Enabled = False
        System.Threading.Thread.Sleep(500)
        End
    End Sub

    ''' <summary>
    ''' The order matters here: LoadApplicationSettings must run first, because it sets
    ''' ActiveLanguageName, which LoadLanguageItems needs. LanguageRefesh and the status-bar texts
    ''' can only read LanguagePack.Item after that load.
    ''' </summary>
    Private Sub frmParent_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Maximized
        Me.Cursor() = Cursors.Default

        ' ProductVersion and CompanyName come from the assembly attributes, so the caption follows
        ' the build's metadata. The same text is reused in the printed footer.
        Me.Text = "ftPhotometer  " + Application.ProductVersion + "  **Freeware**  " + Application.CompanyName

        LoadApplicationSettings()
        ' Lets the form handle pending window messages, such as the repaint after maximizing,
        ' before the language files are read.
        Application.DoEvents()

        LanguagePack.LoadLanguages()
        LanguagePack.LoadLanguageItems(ActiveLanguageName)

        LanguageRefesh()

        ' The program always starts in the offline, operation-off state. The status strip shows
        ' language items 102 and 99 until other code changes it.
        ActiveHostName = "OFFLINE"
        ToolStripStatusLabel2.Text = LanguagePack.Item(102)
        ActiveOperation = "OFF"
        ToolStripStatusLabel3.Text = LanguagePack.Item(99)
        PositionChangeAfterCalibration = 100    ' IF ZERO  --> CALIBRATE BEFORE USE

    End Sub

    ''' <summary>
    ''' Each menu caption is bound to a fixed language-pack index, for example item 1 for the File
    ''' menu. Reordering the items in a language file therefore changes which text appears where.
    ''' Calling this again reapplies the currently loaded items.
    ''' </summary>
    Public Sub LanguageRefesh()
        FileMenu.Text = LanguagePack.Item(1)
        SettingsMenu.Text = LanguagePack.Item(2)
        HelpMenu.Text = LanguagePack.Item(3)
        OpenMenuItem.Text = LanguagePack.Item(4)
        OpenSampleMenuItem.Text = LanguagePack.Item(17)
        NewMenuItem.Text = LanguagePack.Item(13)
        NewSampleMenuItem.Text = LanguagePack.Item(18)
        SaveMenuItem.Text = LanguagePack.Item(5)
        SaveSampleMenuItem.Text = LanguagePack.Item(19)
        SaveAsMenuItem.Text = LanguagePack.Item(6)
        SaveAsSampleMenuItem.Text = LanguagePack.Item(20)
        PrintMenuItem.Text = LanguagePack.Item(7)
        QuitMenuItem.Text = LanguagePack.Item(8)
        BasicSystemSetupMenuItem.Text = LanguagePack.Item(9)
        CopyrightMenuItem.Text = LanguagePack.Item(10)

    End Sub

    ''' <summary>
    ''' Reads ftPmtrApp.par from the startup folder one line at a time. When a line starts with a
    ''' known key, the text after the key goes into the matching shared Active* variable, still as a
    ''' string. For example, "MEASURING_DURATION=30" has length 21, and the key has length 19, so
    ''' Right(…, 2) yields "30". If a key appears twice, the later line wins. Lines matching no key,
    ''' such as the two header lines, are ignored. A missing file makes the StreamReader constructor
    ''' throw before anything is assigned.
    ''' </summary>
    Public Sub LoadApplicationSettings()
        Dim mystring As String

        Using reader As IO.StreamReader = New IO.StreamReader(Application.StartupPath & "\ftPmtrApp.par")
            ' The loop always runs at least once. It stops at the first empty line or at end of
            ' file, because ReadLine then returns Nothing and Len(Nothing) is 0. Any key placed
            ' after a blank line is never read.
            Do
                mystring = reader.ReadLine()
                ' Left returns the whole string when the line is shorter than the key, so short
                ' lines simply fail to match instead of raising an error.
                If Microsoft.VisualBasic.Left(mystring, 14) = "LANGUAGE_NAME=" Then
                    ActiveLanguageName = Microsoft.VisualBasic.Right(mystring, (Len(mystring) - 14))
                End If
                If Microsoft.VisualBasic.Left(mystring, 12) = "STANDARD_IP=" Then
                    ActiveIP = Microsoft.VisualBasic.Right(mystring, (Len(mystring) - 12))
                End If
                If Microsoft.VisualBasic.Left(mystring, 22) = "STANDARD_PATH_METHODS=" Then
                    ActiveStdPathMethods = Microsoft.VisualBasic.Right(mystring, (Len(mystring) - 22))
                End If
                If Microsoft.VisualBasic.Left(mystring, 22) = "STANDARD_PATH_SAMPLES=" Then
                    ActiveStdPathSamples = Microsoft.VisualBasic.Right(mystring, (Len(mystring) - 22))
                End If

                If Microsoft.VisualBasic.Left(mystring, 19) = "STEPS_POS0_TO_POS1=" Then
                    ActiveStepsPos0To1 = Microsoft.VisualBasic.Right(mystring, (Len(mystring) - 19))
                End If
                If Microsoft.VisualBasic.Left(mystring, 19) = "STEPS_POS1_TO_POS2=" Then
                    ActiveStepsPos1To2 = Microsoft.VisualBasic.Right(mystring, (Len(mystring) - 19))
                End If
                If Microsoft.VisualBasic.Left(mystring, 19) = "STEPS_POS2_TO_POS1=" Then
                    ActiveStepsPos2To1 = Microsoft.VisualBasic.Right(mystring, (Len(mystring) - 19))
                End If
                If Microsoft.VisualBasic.Left(mystring, 25) = "SENSOR_CORRECTION_FACTOR=" Then
                    ActiveSensorCorrectionFactor = Microsoft.VisualBasic.Right(mystring, (Len(mystring) - 25))
                End If
                If Microsoft.VisualBasic.Left(mystring, 19) = "MEASURING_DURATION=" Then
                    ActiveMeasuringDuration = Microsoft.VisualBasic.Right(mystring, (Len(mystring) - 19))
                End If
                If Microsoft.VisualBasic.Left(mystring, 22) = "OPERATION_TIMEOUT_MIN=" Then
                    ActiveOperationTimeoutMin = Microsoft.VisualBasic.Right(mystring, (Len(mystring) - 22))
                End If
                If Microsoft.VisualBasic.Left(mystring, 25) = "OPERATION_TIMEOUT_FACTOR=" Then
                    ActiveOperationTimeoutFactor = Microsoft.VisualBasic.Right(mystring, (Len(mystring) - 25))
                End If

            Loop Until Len(mystring) = 0
        End Using

    End Sub

    ''' <summary>
    ''' Writes every setting in the same KEY=value form that LoadApplicationSettings parses. The two
    ''' header lines match no key, so loading skips them. No blank line is written between entries,
    ''' since the loader would stop at one and drop the keys below it.
    ''' </summary>
    Public Sub SaveApplicationSettings()

        ' Passing False truncates the existing file instead of appending, so each save replaces
        ' the whole settings set.
        Dim writer As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Application.StartupPath & "\ftPmtrApp.par", False)

        writer.WriteLine("ftPhotometer application setting file, don't change by hand")
        writer.WriteLine("file format version 1")
        writer.WriteLine("LANGUAGE_NAME=" + ActiveLanguageName)
        writer.WriteLine("STANDARD_IP=" + ActiveIP)
        writer.WriteLine("STANDARD_PATH_METHODS=" + ActiveStdPathMethods)
        writer.WriteLine("STANDARD_PATH_SAMPLES=" + ActiveStdPathSamples)
        writer.WriteLine("STEPS_POS0_TO_POS1=" + ActiveStepsPos0To1)
        writer.WriteLine("STEPS_POS1_TO_POS2=" + ActiveStepsPos1To2)
        writer.WriteLine("STEPS_POS2_TO_POS1=" + ActiveStepsPos2To1)
        writer.WriteLine("SENSOR_CORRECTION_FACTOR=" + ActiveSensorCorrectionFactor)
        writer.WriteLine("MEASURING_DURATION=" + ActiveMeasuringDuration)
        writer.WriteLine("OPERATION_TIMEOUT_MIN=" + ActiveOperationTimeoutMin)
        writer.WriteLine("OPERATION_TIMEOUT_FACTOR=" + ActiveOperationTimeoutFactor)
        writer.Close()
    End Sub


    ''' <summary>
    ''' Uses the default instance of frmParamHardware as an MDI child. Activate brings it to the
    ''' front when it is already open.
    ''' </summary>
    Private Sub BasicSystemSetupMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BasicSystemSetupMenuItem.Click
        frmParamHardware.MdiParent() = Me
        frmParamHardware.Show()
        frmParamHardware.Activate()
    End Sub

    ''' <summary>
    ''' Once the user confirms a file, frmMethodSample is switched to Method mode and shown. Only
    ''' the method save items are enabled, and New and both Open items are disabled, so no second
    ''' page can be opened. The method is then loaded, and the new-page and data-changed flags are
    ''' cleared after the load. This way, whatever the load sets, they end up false and the freshly
    ''' opened file counts as saved.
    ''' </summary>
    Private Sub OpenMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenMenuItem.Click
        Application.DoEvents()
        Dim FILE_NAME As String
        Dim OpenFileDialog1 As New OpenFileDialog

        OpenFileDialog1.InitialDirectory = ActiveStdPathMethods
        OpenFileDialog1.Title = LanguagePack.Item(32)
        OpenFileDialog1.Filter = LanguagePack.Item(33)
        If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            FILE_NAME = OpenFileDialog1.FileName
            frmMethodSample.FormMode_frmMethodSample = "Method"
            frmMethodSample.MdiParent = Me
            frmMethodSample.Show()
            ' A method opened on its own gets the default sample name from language item 79.
            frmMethodSample.txtSampleName.Text = LanguagePack.Item(79)
            SaveAsMenuItem.Enabled = True
            SaveMenuItem.Enabled = True
            SaveSampleMenuItem.Enabled = False
            SaveAsSampleMenuItem.Enabled = False
            NewMenuItem.Enabled = False
            OpenMenuItem.Enabled = False
            OpenSampleMenuItem.Enabled = False
            frmMethodSample.LoadMethodSettings(FILE_NAME)
            frmMethodSample.NewPage_frmMethodSample_Method = False      ' not need to save
            frmMethodSample.NewPage_frmMethodSample_Sample = False
            frmMethodSample.DataChangeOnPage_frmMethodSample_Method = False ' not need to save
            frmMethodSample.DataChangeOnPage_frmMethodSample_Sample = False ' not need to save
        End If
        ' This sits outside the If, so the value is reset even when the user cancels the dialog.
        PositionChangeAfterCalibration = 100    ' IF ZERO  --> CALIBRATE BEFORE USE
    End Sub

    ''' <summary>
    ''' This is the sample counterpart of OpenMenuItem_Click. It sets Sample mode, enables only the
    ''' sample save items and disables the method save items. It also clears the same flags after
    ''' LoadSampleSettings so the loaded sample counts as unsaved-free.
    ''' </summary>
    Private Sub OpenSampleMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles OpenSampleMenuItem.Click
        Application.DoEvents()
        Dim FILE_NAME As String
        Dim OpenFileDialog1 As New OpenFileDialog

        OpenFileDialog1.InitialDirectory = ActiveStdPathSamples
        OpenFileDialog1.Title = LanguagePack.Item(35)
        OpenFileDialog1.Filter = LanguagePack.Item(34)
        If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            FILE_NAME = OpenFileDialog1.FileName
            frmMethodSample.FormMode_frmMethodSample = "Sample"
            frmMethodSample.MdiParent = Me
            frmMethodSample.Show()
            SaveAsMenuItem.Enabled = False
            SaveMenuItem.Enabled = False
            SaveSampleMenuItem.Enabled = True
            SaveAsSampleMenuItem.Enabled = True
            NewMenuItem.Enabled = False
            OpenMenuItem.Enabled = False
            OpenSampleMenuItem.Enabled = False
            frmMethodSample.LoadSampleSettings(FILE_NAME)
            frmMethodSample.NewPage_frmMethodSample_Method = False          ' not need to save
            frmMethodSample.NewPage_frmMethodSample_Sample = False
            frmMethodSample.DataChangeOnPage_frmMethodSample_Method = False ' not need to save
            frmMethodSample.DataChangeOnPage_frmMethodSample_Sample = False ' not need to save
        End If
        PositionChangeAfterCalibration = 100    ' IF ZERO  --> CALIBRATE BEFORE USE
    End Sub

    ''' <summary>
    ''' The dialog starts in the standard methods folder, proposes the current method name and adds
    ''' "mtd" when no extension is typed. After OK, Save is enabled and the new-page flag is
    ''' cleared, so a later quit prompt takes the Save path. The method is renamed to the chosen
    ''' file's base name. SaveMenuItem later rebuilds its path from ActiveStdPathMethods and this
    ''' name, not from the folder chosen here.
    ''' </summary>
    Private Sub SaveAsMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsMenuItem.Click
        Application.DoEvents()
        Dim FILE_NAME As String
        Dim SaveFileDialog1 As New SaveFileDialog

        SaveFileDialog1.InitialDirectory = ActiveStdPathMethods
        SaveFileDialog1.Title = LanguagePack.Item(36)
        SaveFileDialog1.DefaultExt = "mtd"
        SaveFileDialog1.Filter = LanguagePack.Item(33)
        SaveFileDialog1.FileName = frmMethodSample.txtMethodName.Text
        If SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            FILE_NAME = SaveFileDialog1.FileName
            SaveMenuItem.Enabled = True
            frmMethodSample.NewPage_frmMethodSample_Method = False
            frmMethodSample.txtMethodName.Text = System.IO.Path.GetFileNameWithoutExtension(FILE_NAME)
            frmMethodSample.SaveMethodSettings(FILE_NAME)
        End If

    End Sub

    ''' <summary>
    ''' The path is the standard methods folder, "/", the method name and ".mtd". For example,
    ''' folder "D:\Methods" and name "Iron" give "D:\Methods/Iron.mtd", and Windows file APIs accept
    ''' the mixed separators. The change flag is cleared afterwards so the quit prompt no longer
    ''' asks.
    ''' </summary>
    Private Sub SaveMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveMenuItem.Click

        frmMethodSample.SaveMethodSettings(ActiveStdPathMethods + "/" + frmMethodSample.txtMethodName.Text + ".mtd")
        frmMethodSample.DataChangeOnPage_frmMethodSample_Method = False
    End Sub

    ''' <summary>
    ''' This is the sample version of SaveAsMenuItem_Click. It uses the sample folder, the "smp"
    ''' extension and the sample name, and clears the sample new-page flag so later saves go through
    ''' SaveSampleMenuItem.
    ''' </summary>
    Private Sub SaveAsSampleMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SaveAsSampleMenuItem.Click
        Application.DoEvents()
        Dim FILE_NAME As String
        Dim SaveFileDialog1 As New SaveFileDialog

        SaveFileDialog1.InitialDirectory = ActiveStdPathSamples
        SaveFileDialog1.Title = LanguagePack.Item(37)
        SaveFileDialog1.DefaultExt = "smp"
        SaveFileDialog1.Filter = LanguagePack.Item(34)
        SaveFileDialog1.FileName = frmMethodSample.txtSampleName.Text
        If SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            FILE_NAME = SaveFileDialog1.FileName
            SaveSampleMenuItem.Enabled = True
            frmMethodSample.NewPage_frmMethodSample_Sample = False
            frmMethodSample.txtSampleName.Text = System.IO.Path.GetFileNameWithoutExtension(FILE_NAME)
            frmMethodSample.SaveSampleSettings(FILE_NAME)
        End If

    End Sub

    ''' <summary>
    ''' The job worker is stopped first, as in FormClosed, so no tick touches the hardware during
    ''' the prompts. Method and then sample are each checked for unsaved changes. On Yes, the
    ''' matching menu item is triggered with PerformClick, so the same save handlers run. A new page
    ''' without a file goes through Save As, and an existing one goes through Save. Answering No
    ''' skips saving, and End then discards the data.
    ''' </summary>
    Private Sub QuitMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuitMenuItem.Click
        Dim Response As Integer

        ActiveJobWorkerId = 0
        tmrJobWorker.Enabled = False
        System.Threading.Thread.Sleep(500)
        '
        If frmMethodSample.DataChangeOnPage_frmMethodSample_Method Then
            ' The question and title come from language items 82 and 83. MsgBox returns vbYes only
            ' for the Yes button.
            Response = MsgBox(LanguagePack.Item(82), MsgBoxStyle.Question + MsgBoxStyle.YesNo, LanguagePack.Item(83))
            If Response = vbYes Then
                ' Perform some action here if the user clicks the Yes button.
                If frmMethodSample.NewPage_frmMethodSample_Method Then
                    SaveAsMenuItem.PerformClick()
                Else
                    SaveMenuItem.PerformClick()
                End If
            End If
        End If
        If frmMethodSample.DataChangeOnPage_frmMethodSample_Sample Then
            ' Items 121 and 122 are the sample-side question and title.
            Response = MsgBox(LanguagePack.Item(121), MsgBoxStyle.Question + MsgBoxStyle.YesNo, LanguagePack.Item(122))
            If Response = vbYes Then
                If frmMethodSample.NewPage_frmMethodSample_Sample Then
                    SaveAsSampleMenuItem.PerformClick()
                Else
                    SaveSampleMenuItem.PerformClick()
                End If
            End If
        End If
        '
        End

    End Sub

    ''' <summary>
    ''' Shows the default frmCopyright instance inside this MDI window.
    ''' </summary>
    Private Sub CopyrightMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CopyrightMenuItem.Click

        frmCopyright.MdiParent() = Me
        frmCopyright.Show()
    End Sub

    ''' <summary>
    ''' The unsaved-data check and the clearing are both done by frmMethodSample itself.
    ''' </summary>
    Private Sub NewSampleMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles NewSampleMenuItem.Click
        frmMethodSample.CheckUnSavedSampleSettingsAndClear()
    End Sub

    ''' <summary>
    ''' ActiveJobWorkerId selects what each tick does: 1 polls readings into frmParamHardware, and 2
    ''' runs the calibration drive. Any other value does nothing, which is how FormClosed and
    ''' QuitMenuItem_Click stop the worker.
    ''' </summary>
    Private Sub tmrJobWorker_Tick(sender As System.Object, e As System.EventArgs) Handles tmrJobWorker.Tick
        Dim Result As String

        ' if NOT Calibration
        If ActiveJobWorkerId = 1 Then

            ' The returned string is not used. The readings are taken from getCurrentInputResult
            ' after this call.
            Result = ftRoboRemote.TXT.getCurrentInput(1, 0)
            frmParamHardware.txtSwitchValue.Text = ftRoboRemote.TXT.getCurrentInputResult.In1     ' this is a integer INT16
            ' Val converts both texts, reading up to the first non-numeric character and using "."
            ' as the decimal mark. For example, raw In2 1200 with factor text "0.5" shows 600,
            ' while text that does not start with a number gives 0. The factor is read from the
            ' text box rather than ActiveSensorCorrectionFactor, so an edited but unsaved factor
            ' applies at once.
            frmParamHardware.txtSensorValue.Text = Val(ftRoboRemote.TXT.getCurrentInputResult.In2) * Val(frmParamHardware.txtSensorCorrectionFactor.Text)      ' this is a integer INT16
            '
            Result = ftRoboRemote.TXT.getCurrentCounterValue(1, 0)
            ' Counter1 is copied into txtCounter through the same call-then-read-result pattern as
            ' the inputs.
            frmParamHardware.txtCounter.Text = ftRoboRemote.TXT.getCurrentCounterValueResult.Counter1 ' this is a integer INT32
        End If

        ' if Calibration
        If ActiveJobWorkerId = 2 Then

            ' Each tick checks the input once. When it reports 1, the motor gets PWM 0, message 62
            ' is shown, and the job id and buttons are restored. Otherwise the motor keeps running
            ' only in the MAINTENANCE operation and gets 0 in any other, so calibration ends only
            ' when the input reaches 1.
            If ftRoboRemote.TXT.getCurrentInput(1, 1) = 1 Then
                Result = ftRoboRemote.TXT.setPwm(1, 2, 0) 'Motor ausschalten
                Application.DoEvents()
                ToolStripStatusLabel1.Text = LanguagePack.Item(62)
                Beep()
                ' Restoring the saved id ends calibration. The next tick resumes whatever ran
                ' before it, for example the id 1 polling.
                ActiveJobWorkerId = ActiveJobWorkerIdOld  ' WAS BEFORE DIAGNOSIS

                ' reactivate the gui - elements
                frmParamHardware.cmdCalibratePosition.Enabled = True
                ' The hardware dialog's buttons are enabled again here, so that window can be used
                ' once more after calibration.
                frmParamHardware.cmdStepsPos0To1.Enabled = True
                frmParamHardware.cmdStepsPos1To2.Enabled = True
                frmParamHardware.cmdStepsPos2To1.Enabled = True
                frmParamHardware.cmdManCarrierLeft.Enabled = True
                frmParamHardware.cmdManCarrierRight.Enabled = True
                frmParamHardware.cmdOK.Enabled = True
                frmParamHardware.cmdCancel.Enabled = True

                ' The UI thread is blocked for half a second between stopping the motor and
                ' sending incrCounterCmdId.
                System.Threading.Thread.Sleep(500)
                Result = ftRoboRemote.TXT.incrCounterCmdId(1, 1)
            Else
                Application.DoEvents()
                If ActiveOperation = "MAINTENANCE" Then
                    Result = ftRoboRemote.TXT.setPwm(1, 2, 512) ' with 512 it doesn`t breaks ??
                Else
                    Result = ftRoboRemote.TXT.setPwm(1, 2, 0)
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Puts frmMethodSample into Method mode with default names from items 77 and 79 and the
    ''' caption from item 81. The page is marked as new, so the quit prompt saves through Save As.
    ''' Only Save As is enabled here, and New and both Open items are disabled.
    ''' </summary>
    Private Sub NewMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles NewMenuItem.Click
        frmMethodSample.FormMode_frmMethodSample = "Method"
        frmMethodSample.MdiParent = Me
        frmMethodSample.Show()
        frmMethodSample.txtMethodName.Text = LanguagePack.Item(77)
        frmMethodSample.txtSampleName.Text = LanguagePack.Item(79)
        frmMethodSample.Text = LanguagePack.Item(81)
        frmMethodSample.NewPage_frmMethodSample_Method = True
        frmMethodSample.DataChangeOnPage_frmMethodSample_Method = False ' not need to save
        SaveAsMenuItem.Enabled = True
        NewMenuItem.Enabled = False
        OpenMenuItem.Enabled = False
        OpenSampleMenuItem.Enabled = False
        PositionChangeAfterCalibration = 100    ' IF ZERO  --> CALIBRATE BEFORE USE
    End Sub


    ''' <summary>
    ''' The path is built like SaveMenuItem_Click, as the standard samples folder, "/", the sample
    ''' name and ".smp". Afterwards the sample change flag is cleared.
    ''' </summary>
    Private Sub SaveSampleMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SaveSampleMenuItem.Click
        frmMethodSample.SaveSampleSettings(ActiveStdPathSamples + "/" + frmMethodSample.txtSampleName.Text + ".smp")
        frmMethodSample.DataChangeOnPage_frmMethodSample_Sample = False
    End Sub

    ''' <summary>
    ''' The page counter is reset before the dialog, so every job starts on page one. Print then
    ''' raises PrintPage once per page for as long as the handler sets HasMorePages to True.
    ''' </summary>
    Private Sub PrintMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PrintMenuItem.Click
        PrinterPageNumber = 1
        If PrintDialog1.ShowDialog() = DialogResult.OK Then
            ' When the user clicks the Print button in the dialog, send the document to the printer.
            PrintDocument1.Print()
        End If
    End Sub

    ''' <summary>
    ''' Runs once per printed page, and PrinterPageNumber decides which page to draw. Page one holds
    ''' the header, the settings, the method and sample details, the result and the chart. Page two
    ''' holds both measurement tables. All positions are millimetres from the page origin: x 12 is
    ''' the left edge of the text, labels sit at x 17 and values at x 65, and rows usually step 3 mm
    ''' down.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As System.Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim myGraphics As Graphics = e.Graphics
        Dim Iheight As Integer
        Dim Iwidth As Integer

        ' After this line every x, y and image size passed to the Graphics object is in
        ' millimetres, and the fonts are also sized in millimetres.
        e.Graphics.PageUnit = GraphicsUnit.Millimeter

        ' Print the title
        Dim myx As Integer = 12
        Dim myy, kopy As Integer
        If PrinterPageNumber = 1 Then
            ' True makes the print system call this handler again for page two.
            e.HasMorePages = True
            ' First page

            myy = 280
            myGraphics.DrawString("ftPhotometer  " + Application.ProductVersion + "  **Freeware**  " + Application.CompanyName + "  " + GetAssemblyCopyright(), _
                            New Font("Arial", 2, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            myx = myx + 140
            myy = 280
            ' The date and time with "(1/2)" go 140 mm to the right of the footer start, at x 152.
            myGraphics.DrawString("" & Now() & "     (" & PrinterPageNumber & "/2)", _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)

            myx = 12
            myy = 10
            ' The two title lines use items 125 and 126 in 7 mm bold type, 8 mm apart.
            myGraphics.DrawString(LanguagePack.Item(125), _
                            New Font("Arial", 7, FontStyle.Bold, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            myx = 12
            myy = myy + 8
            myGraphics.DrawString(LanguagePack.Item(126), _
                            New Font("Arial", 7, FontStyle.Bold, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            myx = 12
            myy = myy + 10
            ' This is the bold heading of the settings block, 10 mm below the second title line.
            myGraphics.DrawString(LanguagePack.Item(11), _
                            New Font("Arial", 3, FontStyle.Bold, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)


            ' Each settings row puts a language label at x 17 and the matching Active* string at x
            ' 65, 3 mm below the previous row.
            myx = 12 + 5
            myy = myy + 3
            myGraphics.DrawString(LanguagePack.Item(29), _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            myx = 65
            myGraphics.DrawString(ActiveStdPathMethods, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)

            myx = 12 + 5
            myy = myy + 3
            myGraphics.DrawString(LanguagePack.Item(30), _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            myx = 65
            myGraphics.DrawString(ActiveStdPathSamples, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)

            myx = 12 + 5
            myy = myy + 3
            myGraphics.DrawString(LanguagePack.Item(65), _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            myx = 65
            myGraphics.DrawString(ActiveSensorCorrectionFactor, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)

            myx = 12 + 5
            myy = myy + 3
            myGraphics.DrawString(LanguagePack.Item(66), _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            myx = 65
            myGraphics.DrawString(ActiveStepsPos0To1, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)

            myx = 12 + 5
            myy = myy + 3
            myGraphics.DrawString(LanguagePack.Item(67), _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            myx = 65
            myGraphics.DrawString(ActiveStepsPos1To2, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)

            myx = 12 + 5
            myy = myy + 3
            myGraphics.DrawString(LanguagePack.Item(68), _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            myx = 65
            myGraphics.DrawString(ActiveStepsPos2To1, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)

            myx = 12 + 5
            myy = myy + 3
            myGraphics.DrawString(LanguagePack.Item(64), _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            myx = 65
            myGraphics.DrawString(ActiveMeasuringDuration, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)

            myx = 12 + 5
            myy = myy + 3
            myGraphics.DrawString(LanguagePack.Item(75), _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            myx = 65
            myGraphics.DrawString(ActiveOperationTimeoutMin, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)

            myx = 12 + 5
            myy = myy + 3
            myGraphics.DrawString(LanguagePack.Item(76), _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            myx = 65
            myGraphics.DrawString(ActiveOperationTimeoutFactor, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)

            ' The method block starts with a bold heading 6 mm below the last setting.
            myx = 12
            myy = myy + 6
            myGraphics.DrawString(LanguagePack.Item(112), _
                            New Font("Arial", 3, FontStyle.Bold, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)

            myx = 12 + 5
            myy = myy + 3
            ' The row captions are taken from frmMethodSample's labels, so the printout shows the
            ' same language text as the form.
            myGraphics.DrawString(frmMethodSample.lblMethodName.Text, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            myx = 65
            myGraphics.DrawString(frmMethodSample.txtMethodName.Text, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)

            myx = 12 + 5
            myy = myy + 3
            myGraphics.DrawString(frmMethodSample.lblDescriptionMethod.Text, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            myx = 65
            myGraphics.DrawString(frmMethodSample.txtDescriptionMethod.Text, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            ' The description can span several lines, so the next row is moved 3 mm per line,
            ' counting lines as line feeds plus 1. For example, "a" & vbCrLf & "b" has one vbLf,
            ' which makes 2 lines and a 6 mm shift.
            myx = 12 + 5
            ' lines +1
            myy = myy + (3 * (CountCharacter(frmMethodSample.txtDescriptionMethod.Text, vbLf) + 1))

            myGraphics.DrawString(frmMethodSample.lblUnitConcentration.Text, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            myx = 65
            myGraphics.DrawString(frmMethodSample.txtUnitConcentration.Text, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)

            myx = 12 + 5
            myy = myy + 3
            myGraphics.DrawString(frmMethodSample.lblMeasureDuration.Text, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            myx = 65
            myGraphics.DrawString(frmMethodSample.txtMeasureDuration.Text, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)

            myx = 12 + 5
            myy = myy + 3
            myGraphics.DrawString(frmMethodSample.grpMeasureType.Text, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)


            myx = 65
            ' The three checks are independent, so the caption of whichever option is checked
            ' lands at x 65. If none is checked, the row keeps only its label.
            If frmMethodSample.rbtnMeasureSinglePos1.Checked = True Then
                myGraphics.DrawString(frmMethodSample.rbtnMeasureSinglePos1.Text, _
                                New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                                myx, myy)
            End If

            If frmMethodSample.rbtnMeasureSinglePos2.Checked = True Then
                myGraphics.DrawString(frmMethodSample.rbtnMeasureSinglePos2.Text, _
                                New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                                myx, myy)
            End If

            If frmMethodSample.rbtnMeasureDouble.Checked = True Then
                myGraphics.DrawString(frmMethodSample.rbtnMeasureDouble.Text, _
                                New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                                myx, myy)
            End If

            myx = 12 + 5
            myy = myy + 3
            myGraphics.DrawString(frmMethodSample.lblResultFunction.Text, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            myx = 65
            myGraphics.DrawString(frmMethodSample.txtResultFunction.Text, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)


            ' The sample block starts with a bold heading 6 mm below the result function.
            myx = 12
            myy = myy + 6
            myGraphics.DrawString(LanguagePack.Item(113), _
                            New Font("Arial", 3, FontStyle.Bold, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)

            myx = 12 + 5
            myy = myy + 3
            myGraphics.DrawString(frmMethodSample.lblSampleName.Text, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            myx = 65
            myGraphics.DrawString(frmMethodSample.txtSampleName.Text, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)


            myx = 12 + 5
            myy = myy + 3
            myGraphics.DrawString(frmMethodSample.lblDescriptionSample.Text, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            myx = 65
            myGraphics.DrawString(frmMethodSample.txtDescriptionSample.Text, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            ' This is the same line-count shift as the method description: 3 mm per vbLf plus one
            ' line.
            myx = 12 + 5
            ' lines +1
            myy = myy + (3 * (CountCharacter(frmMethodSample.txtDescriptionSample.Text, vbLf) + 1))

            myGraphics.DrawString(frmMethodSample.lblResultSampleEvaluation.Text, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            myx = 65
            myGraphics.DrawString(frmMethodSample.txtResultEvaluationSample.Text, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            myx = 12
            ' lines +1
            myy = myy + 3 + (3 * (CountCharacter(frmMethodSample.txtResultEvaluationSample.Text, vbLf) + 1))

            ' Label, " : ", value and unit are joined with no space between the value and the
            ' unit, and printed as a 5 mm bold coral line.
            myGraphics.DrawString(frmMethodSample.lblResultSampleValue.Text & " : " & frmMethodSample.txtResultSampleValue.Text + frmMethodSample.txtUnitConcentration.Text, _
                            New Font("Arial", 5, FontStyle.Bold, GraphicsUnit.Millimeter), Brushes.Coral, _
                            myx, myy)

            ' page 1 chart
            Iwidth = frmMethodSample.ChartMethodSample.Width
            ' The chart's on-screen size is kept while it is resized to 795 × 456 pixels and
            ' rendered into a bitmap, and then it is restored. The bitmap is drawn scaled into a
            ' 180 × 103 mm box 12 mm below the result line. The ratio 795/456 ≈ 1.743 against
            ' 180/103 ≈ 1.748 keeps the distortion slight.
            Iheight = frmMethodSample.ChartMethodSample.Height
            frmMethodSample.ChartMethodSample.Width = 795
            frmMethodSample.ChartMethodSample.Height = 456
            Dim bmp = New Bitmap(795, 456)
            frmMethodSample.ChartMethodSample.DrawToBitmap(bmp, New Rectangle(1, 1, 795, 456))
            frmMethodSample.ChartMethodSample.Width = Iwidth            ' tricky and dirty
            frmMethodSample.ChartMethodSample.Height = Iheight
            myx = 12
            myy = myy + 12
            myGraphics.DrawImage(bmp, myx, myy, 180, 103)
            ' The bitmap is released as soon as it has been drawn on the page.
            bmp.Dispose()

            ' Together with HasMorePages = True above, this routes the next PrintPage call to page
            ' two.
            PrinterPageNumber = 2
        ElseIf PrinterPageNumber = 2 Then
            ' Second page

            myx = 12
            ' Page two repeats the footer, the "(2/2)" marker and the title lines. It then prints
            ' two side-by-side tables: method at x 12 and sample at x 102, each with columns 30 mm
            ' apart.
            myy = 280
            myGraphics.DrawString("ftPhotometer  " + Application.ProductVersion + "  **Freeware**  " + Application.CompanyName + "  " + GetAssemblyCopyright(), _
                            New Font("Arial", 2, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)

            myx = 12 + 140
            myy = 280
            myGraphics.DrawString("" & Now() & "     (" & PrinterPageNumber & "/2)", _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)

            myx = 12
            myy = 10
            myGraphics.DrawString(LanguagePack.Item(125), _
                            New Font("Arial", 7, FontStyle.Bold, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            myx = 12
            myy = myy + 8
            myGraphics.DrawString(LanguagePack.Item(126), _
                            New Font("Arial", 7, FontStyle.Bold, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)

            myx = 12
            myy = myy + 10
            myGraphics.DrawString(frmMethodSample.lblMethodMeasuring.Text, _
                            New Font("Arial", 3, FontStyle.Bold, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            myx = 12 + 90
            myy = myy + 0
            myGraphics.DrawString(frmMethodSample.lblSampleMeasuring.Text, _
                            New Font("Arial", 3, FontStyle.Bold, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)

            myx = 12
            myy = myy + 3
            myGraphics.DrawString(LanguagePack.Item(95), _
                            New Font("Arial", 3, FontStyle.Bold, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
            myx = 12 + 90
            myy = myy + 0
            myGraphics.DrawString(LanguagePack.Item(95), _
                            New Font("Arial", 3, FontStyle.Bold, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)


            myx = 12 + 30
            myy = myy + 0
            myGraphics.DrawString(LanguagePack.Item(94), _
                        New Font("Arial", 3, FontStyle.Bold, GraphicsUnit.Millimeter), Brushes.Black, _
                        myx, myy)
            myx = 12 + 90 + 30
            myy = myy + 0
            myGraphics.DrawString(LanguagePack.Item(94), _
                        New Font("Arial", 3, FontStyle.Bold, GraphicsUnit.Millimeter), Brushes.Black, _
                        myx, myy)


            myx = 12 + 60
            myy = myy + 0
            myGraphics.DrawString(LanguagePack.Item(96), _
                        New Font("Arial", 3, FontStyle.Bold, GraphicsUnit.Millimeter), Brushes.Black, _
                        myx, myy)
            myx = 12 + 90 + 60
            myy = myy + 0
            myGraphics.DrawString(LanguagePack.Item(96), _
                        New Font("Arial", 3, FontStyle.Bold, GraphicsUnit.Millimeter), Brushes.Black, _
                        myx, myy)

            ' kopy keeps the y of the column headings, so the sample table can start level with
            ' the method table.
            kopy = myy
            ' idr runs from 1 to Count − 1 and reads row idr − 1, so rows 0 to Count − 2 are
            ' printed and the last grid row is left out. When the grid allows adding rows, that
            ' last row is the blank new row. With zero rows the loop does not run. The cells are
            ' looked up by the column names "Info", "Concentration" and "Transmission".
            For idr As Integer = 1 To frmMethodSample.dgvMethodMeasuring.Rows.Count - 1
                myx = 12
                myy = myy + 3
                myGraphics.DrawString(frmMethodSample.dgvMethodMeasuring.Rows(idr - 1).Cells("Info").Value, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
                myx = 12 + 30
                myy = myy + 0
                myGraphics.DrawString(frmMethodSample.dgvMethodMeasuring.Rows(idr - 1).Cells("Concentration").Value, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
                myx = 12 + 60
                myy = myy + 0
                myGraphics.DrawString(frmMethodSample.dgvMethodMeasuring.Rows(idr - 1).Cells("Transmission").Value, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)

            Next
            ' Return to the heading height so the sample rows line up beside the method rows.
            myy = kopy
            ' This uses the same last-row exclusion as the method loop, with the sample grid's
            ' columns Info2, Concentration2 and Transmission2.
            For idr As Integer = 1 To frmMethodSample.dgvSampleMeasuring.Rows.Count - 1
                myx = 12 + 90
                myy = myy + 3
                myGraphics.DrawString(frmMethodSample.dgvSampleMeasuring.Rows(idr - 1).Cells("Info2").Value, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
                myx = 12 + 30 + 90
                myy = myy + 0
                myGraphics.DrawString(frmMethodSample.dgvSampleMeasuring.Rows(idr - 1).Cells("Concentration2").Value, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)
                myx = 12 + 60 + 90
                myy = myy + 0
                myGraphics.DrawString(frmMethodSample.dgvSampleMeasuring.Rows(idr - 1).Cells("Transmission2").Value, _
                            New Font("Arial", 3, FontStyle.Regular, GraphicsUnit.Millimeter), Brushes.Black, _
                            myx, myy)

            Next

            ' False ends the job after page two. Resetting the counter to 1 lets the next print
            ' start on page one even without PrintMenuItem_Click.
            e.HasMorePages = False
            PrinterPageNumber = 1
        End If

    End Sub

End Class
