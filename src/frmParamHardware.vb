Option Strict Off
Option Explicit On

Public Class frmParamHardware

    ' Declarations
    Public Shared DataChangeOnPage_frmParamHardware As Boolean

    Private Sub frmParamHardware_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Control Enable/Disable

        System.Windows.Forms.Application.DoEvents()

        If ActiveHostName = "OFFLINE" Then
            ' not yet connected
            cmdDisconnect.Enabled = False           ' not possible as no active host availbale
            cmdConnect.Enabled = True               ' connect to the current device name of the device listbox

        Else
            cmdDisconnect.Enabled = True            ' connected to a host
            cmdConnect.Enabled = False              ' nor possible
            ' check if maintenance is active and make sure that the maintenance panel is visible
            ' as you might have reentered the form
            MaintenanceEnableActive()
            If ActiveOperation = "MAINTENANCE" Then
                MaintananceControlsActive()
                If ActiveManualIndicatorOn Then
                    cmdManOperationIndicator.CheckState = CheckState.Checked
                End If
                If ActiveManualLaserOn Then
                    cmdManLaser.CheckState = CheckState.Checked
                End If
                ActiveJobWorkerId = 1                          ' enable Job Worker
                frmParent.tmrJobWorker.Enabled = True
            End If
        End If
    End Sub

    Private Sub frmParamHardware_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' disable Job Worker
        ActiveJobWorkerId = 0
        frmParent.tmrJobWorker.Enabled = False

    End Sub

    Private Sub frmParamHardware_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim result As Short

        ' Update Statusbar
        frmParent.ToolStripStatusLabel1.Text = ""

        ' disable Job Worker
        ActiveJobWorkerId = 0
        frmParent.tmrJobWorker.Enabled = False
        Threading.Thread.Sleep(500)

        If DataChangeOnPage_frmParamHardware = True Then
            DataChangeOnPage_frmParamHardware = False
            result = MsgBox(LanguagePack.Item(73), vbQuestion + vbYesNo, LanguagePack.Item(74))
            If result = vbYes Then
                PrepareSaveSettings()
                'Save Settings
                frmParent.SaveApplicationSettings()
            End If
        End If

    End Sub

    Private Sub frmParamHardware_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lngCounter As Double

        ' Forcing the form to be maximized and to appear on the top left corner
        Me.WindowState() = FormWindowState.Maximized
        Me.Cursor = Cursors.Default
        LanguageRefesh()

        ' Initialize Language material
        cboLanguages.Items.Clear()
        For lngCounter = 1 To Val(LanguagePack.LanguageGrpName(0))
            cboLanguages.Items.Add(LanguagePack.LanguageGrpName(lngCounter))
        Next lngCounter
        cboLanguages.SelectedItem = ActiveLanguageName

        ' Initialize Past Devices from Device list
        cboDevices.SelectedText = ActiveIP

        ' initialize Class Path form Internval Application level 
        txtPathMethod.Text = ActiveStdPathMethods
        txtPathSample.Text = ActiveStdPathSamples

        ' initialize measing values
        txtStepsPos0To1.Text = ActiveStepsPos0To1
        txtStepsPos1To2.Text = ActiveStepsPos1To2
        txtStepsPos2To1.Text = ActiveStepsPos2To1
        txtSensorCorrectionFactor.Text = ActiveSensorCorrectionFactor
        txtMeasuringDuration.Text = ActiveMeasuringDuration
        txtOperationTimeoutMin.Text = ActiveOperationTimeoutMin
        txtOperationTimeoutFactor.Text = ActiveOperationTimeoutFactor

        ' Update Statusbar
        frmParent.ToolStripStatusLabel1.Text = ""

        ' clear the Data change indicator
        DataChangeOnPage_frmParamHardware = False

    End Sub

    Private Sub cboLanguages_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLanguages.SelectedIndexChanged

        ' Update Statusbar
        frmParent.ToolStripStatusLabel1.Text = ""

        ' Change the language in all forms and materials
        ActiveLanguageName = cboLanguages.SelectedItem
        LoadLanguageItems(cboLanguages.SelectedItem)

        ' refresh all language relevant dependents
        frmParent.LanguageRefesh()
        frmCopyright.LanguageRefesh()
        frmMethodSample.LanguageRefesh()

        ' Change language to form specific items
        LanguageRefesh()

        ' set data change indicator
        DataChangeOnPage_frmParamHardware = True

    End Sub

    Public Sub LanguageRefesh()
        ' refresh language items in control
        Me.Text = LanguagePack.Item(11)
        lblFindNewDevice.Text = LanguagePack.Item(14)
        lblLanguage.Text = LanguagePack.Item(16)
        lblPathMethod.Text = LanguagePack.Item(29)
        lblPathSample.Text = LanguagePack.Item(30)
        lblMaintenanceEnable.Text = LanguagePack.Item(49)
        lblSemiAutomaticOperation.Text = LanguagePack.Item(50)
        lblManualOperation.Text = LanguagePack.Item(51)
        lblCounter.Text = LanguagePack.Item(58)
        lblSensorValue.Text = LanguagePack.Item(59)
        lblSwitchValue.Text = LanguagePack.Item(60)
        lblSensorCorrectionFactor.Text = LanguagePack.Item(65)
        lblMeasuringDuration.Text = LanguagePack.Item(64)
        lblStepsPos0To1.Text = LanguagePack.Item(66)
        lblStepsPos1To2.Text = LanguagePack.Item(67)
        lblStepsPos2To1.Text = LanguagePack.Item(68)
        lblOperationTimeoutMin.Text = LanguagePack.Item(75)
        lblOperationTimeoutFactor.Text = LanguagePack.Item(76)

        cmdSearchNewDevice.Text = LanguagePack.Item(15)
        cmdCancel.Text = LanguagePack.Item(12)
        cmdConnect.Text = LanguagePack.Item(21)
        cmdDisconnect.Text = LanguagePack.Item(27)
        cmdFindStdPathMethods.Text = LanguagePack.Item(31)
        cmdFindStdPathSamples.Text = LanguagePack.Item(31)
        cmdEnableMaintenance.Text = LanguagePack.Item(52)
        cmdManCarrierLeft.Text = LanguagePack.Item(53)
        cmdManCarrierRight.Text = LanguagePack.Item(54)
        cmdManLaser.Text = LanguagePack.Item(56)
        cmdManResetCounter.Text = LanguagePack.Item(55)
        cmdManOperationIndicator.Text = LanguagePack.Item(57)
        cmdCalibratePosition.Text = LanguagePack.Item(61)
        cmdStepsPos0To1.Text = LanguagePack.Item(70)
        cmdStepsPos1To2.Text = LanguagePack.Item(71)
        cmdStepsPos2To1.Text = LanguagePack.Item(72)
        cmdCalibratePosition.Text = LanguagePack.Item(69)

    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click

        ' Update Statusbar
        frmParent.ToolStripStatusLabel1.Text = ""

        ' disable Job Worker
        ActiveJobWorkerId = 0
        frmParent.tmrJobWorker.Enabled = False
        Threading.Thread.Sleep(500)

        ' store last changes to the application storage
        DataChangeOnPage_frmParamHardware = False

        ' store data for all values  to application level
        PrepareSaveSettings()
        '---- application settings storage ------------
        frmParent.SaveApplicationSettings()
        '---- application settings storage ------------
        Me.Close()

    End Sub

    Private Sub PrepareSaveSettings()

        ' setup the gLobal variables - the stores the application settings
        ' these values are stored on a xml file

        ' Elements are stored in this sequence:
        ' Hardware related settings
        ' Method / Sample related values

        ' Hardware related values
        ActiveIP = cboDevices.Text

        ' Method / Sample related values
        ActiveStdPathMethods = txtPathMethod.Text
        ActiveStdPathSamples = txtPathSample.Text
        ActiveStepsPos0To1 = txtStepsPos0To1.Text
        ActiveStepsPos1To2 = txtStepsPos1To2.Text
        ActiveStepsPos2To1 = txtStepsPos2To1.Text
        ActiveSensorCorrectionFactor = txtSensorCorrectionFactor.Text
        ActiveMeasuringDuration = txtMeasuringDuration.Text
        ActiveOperationTimeoutMin = txtOperationTimeoutMin.Text
        ActiveOperationTimeoutFactor = txtOperationTimeoutFactor.Text

    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Dim result As Integer

        ' Update Statusbar
        frmParent.ToolStripStatusLabel1.Text = ""

        ' disable Job Worker
        ActiveJobWorkerId = 0
        frmParent.tmrJobWorker.Enabled = False
        Threading.Thread.Sleep(500)

        ' clear data change indicatior an store data or nor
        If DataChangeOnPage_frmParamHardware = True Then
            DataChangeOnPage_frmParamHardware = False
            result = MsgBox(LanguagePack.Item(73), vbQuestion + vbYesNo, LanguagePack.Item(74))
            If result = vbYes Then
                PrepareSaveSettings()
                ' save settings
                frmParent.SaveApplicationSettings()
            End If
        End If
        ' Exit form
        Me.Close()

    End Sub

    Private Sub cmdSearchNewDevice_Click(sender As Object, e As EventArgs) Handles cmdSearchNewDevice.Click

        ' Update Statusbar
        frmParent.ToolStripStatusLabel1.Text = ""

        ' find active
        LoadActiveDevices()

    End Sub

    Private Sub LoadActiveDevices()
        ' informative and wait until all devices are found
        Dim intCycles As Short                      '   this stores the number of devaices inside the list
        Dim RC As Boolean                           ' this stores the return code of pinging

        ' open file
        ' load deviceslist from file with SearchDevices
        ' ping every device for activity
        ' if no response then wait 0,5 s 
        ' for next device -> fast
        ' update statusbar then load the active devices list from file

        ' store the number of devices on the list
        cboDevices.Items.Clear()
        Cursor = Cursors.WaitCursor
        intCycles = 0
        Dim line As String

        Using sr As IO.StreamReader = New IO.StreamReader(Application.StartupPath & "\ftPmtrDevices.par")

            line = sr.ReadLine()    ' FT-TXT MODEL
            line = sr.ReadLine()    ' Version Vx.x.x from 270314

            Do
                line = sr.ReadLine
                intCycles = intCycles + 1
            Loop Until Len(line) = 0
        End Using

        ' setup progressbar the first time
        '  update statusbar      
        frmParent.ToolStripStatusLabel1.Text = LanguagePack.Item(24)
        frmParent.ToolStripProgressBar1.Visible = True
        frmParent.ToolStripProgressBar1.Maximum = intCycles
        frmParent.ToolStripProgressBar1.Value = 0

        System.Windows.Forms.Application.DoEvents()

        ' find the num of devices available
        Using sr As IO.StreamReader = New IO.StreamReader(Application.StartupPath & "\ftPmtrDevices.par")

            line = sr.ReadLine()    ' FT-TXT MODEL
            line = sr.ReadLine()    ' Version Vx.x.x from 270314

            Do
                line = sr.ReadLine
                ' search next deviveice
                ' update progressbar
                ' Do Events
                frmParent.ToolStripProgressBar1.Value = frmParent.ToolStripProgressBar1.Value + 1
                ' ping a device
                If Len(line) > 0 Then
                    RC = My.Computer.Network.Ping(line, 1000)
                    ' if active add to drop down list of devices
                    If RC = True Then
                        cboDevices.Items.Add(line)
                        ' add default entry to the drop down window of the listed devices
                        If IsNothing(cboDevices.Text) Or cboDevices.Text = "" Then cboDevices.Text = line
                    End If
                End If
            Loop Until Len(line) = 0
        End Using
        System.Threading.Thread.Sleep(500)

        ' clean up
        '  update statusbar       
        frmParent.ToolStripProgressBar1.Visible = False
        frmParent.ToolStripProgressBar1.Value = 0
        frmParent.ToolStripStatusLabel1.Text = ""
        Cursor = Cursors.Default

    End Sub

    Private Sub cmdConnect_Click(sender As Object, e As EventArgs) Handles cmdConnect.Click
        Dim RC As Boolean
        Dim strResult As String

        On Error GoTo HardError
        ' Start to connect to a device
        '  update statusbar       
        frmParent.ToolStripStatusLabel1.Text = LanguagePack.Item(108) & cboDevices.Text

        Cursor = Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        ' ping if device respond to your query
        RC = My.Computer.Network.Ping(cboDevices.Text, 1000)
        If RC = True Then
            ' open the DLL with the processload classes, and open connection with the SCM firmware
            strResult = ftRoboRemote.ConnectTXT(1, cboDevices.Text)
            ActiveHostName = ftRoboRemote.RemoteHostname(1)
            ActiveIP = cboDevices.Text
            frmParent.ToolStripStatusLabel1.Text = LanguagePack.Item(25) & ActiveIP & " (" & ActiveHostName & ")"

            ' set activity indicators
            frmParent.ToolStripStatusLabel2.Text = LanguagePack.Item(101)   ' Online
            cmdConnect.Enabled = False
            cmdDisconnect.Enabled = True

            ' Download hardware definitions and default values
            DefineRoboTxtSettings()

            ' let maintenance of Carrier available
            MaintenanceEnableActive()

        Else
            frmParent.ToolStripStatusLabel1.Text = cboDevices.Text & " " & LanguagePack.Item(22)
            Beep()
        End If
        Cursor = Cursors.Default
        Exit Sub

HardError:
        ' update statusbar       
        frmParent.ToolStripStatusLabel1.Text = LanguagePack.Item(26) & cboDevices.Text & LanguagePack.Item(23)
        Cursor = Cursors.Default
        Beep()
    End Sub

    Private Sub cmdDisconnect_Click(sender As Object, e As EventArgs) Handles cmdDisconnect.Click
        Dim strResult As String

        ' stop operation 
        ' dispose all ressources
        ' clear online indicators
        ' halt all operations

        If ActiveHostName <> "OFFLINE" Then

            ' disable Job Worker
            ActiveJobWorkerId = 0
            frmParent.tmrJobWorker.Enabled = False
            Threading.Thread.Sleep(500)

            ' update statusbar       
            frmParent.ToolStripStatusLabel1.Text = LanguagePack.Item(28)

            ' reset variables
            ActiveHostName = "OFFLINE"
            ActiveOperation = "OFF"             ' reset operation mode, to avoid active variables

            ' set online indicator to offline
            cmdConnect.Enabled = True
            cmdDisconnect.Enabled = False
            frmParent.ToolStripStatusLabel2.Text = LanguagePack.Item(102)       ' offline

            '  update statusbar       
            frmParent.ToolStripStatusLabel3.Text = LanguagePack.Item(99)        '"idle"

            Call MaintenanceEnableInActive()
            Call MaintenanceControlsInActive()

            ' TXT Controls off
            cmdManCarrierLeft.CheckState = 0
            cmdManCarrierRight.CheckState = 0
            cmdManLaser.CheckState = 0
            cmdManOperationIndicator.CheckState = 0

            ' close the sM firmware
            strResult = ftRoboRemote.CloseTXT(1)

        End If

    End Sub

    Private Sub cmdFindStdPathMethods_Click(sender As Object, e As EventArgs) Handles cmdFindStdPathMethods.Click
        Dim strPath As String

        ' find a folder for the system setup which holds all methodes
        System.Windows.Forms.Application.DoEvents()
        strPath = FindFolder(LanguagePack.Item(40))             ' language string for the FindFolder form
        If strPath <> "" Then
            txtPathMethod.Text = strPath
        End If

    End Sub

    Private Sub cmdFindStdPathSamples_Click(sender As Object, e As EventArgs) Handles cmdFindStdPathSamples.Click
        Dim strPath As String

        ' find a folder for the system setup which holds all samples
        System.Windows.Forms.Application.DoEvents()
        strPath = FindFolder(LanguagePack.Item(41))             ' language string for the FindFolder form
        If strPath <> "" Then
            txtPathSample.Text = strPath
        End If

    End Sub

    Private Sub cmdEnableMaintenance_Click(sender As Object, e As EventArgs) Handles cmdEnableMaintenance.Click
        Dim result As Short

        ' initialize the parking position variable in case we are going to move the carrier
        PositionChangeAfterCalibration = 100

        If ActiveOperation = "OFF" Then
            ' Terminate Monitor
            result = MsgBox(LanguagePack.Item(46) & vbNewLine & vbNewLine & LanguagePack.Item(47), vbExclamation + vbOKCancel, LanguagePack.Item(45))
            If result = vbCancel Then Exit Sub              ' cancel operation

            ' set maintenance, clear monitoring for Carrier operations, and initialize all other operational releated variables
            ActiveOperation = "MAINTENANCE"

            ' refresh operation mode and maintenance mode
            ' update statusbar       
            frmParent.ToolStripStatusLabel1.Text = LanguagePack.Item(43)        ' "Entering maintenance mode ..."
            frmParent.ToolStripStatusLabel3.Text = LanguagePack.Item(98)        ' Maintenance active ...

            ' activate maintenance controls
            MaintananceControlsActive()
            System.Windows.Forms.Application.DoEvents()

            ActiveJobWorkerId = 1                                  ' Maintenance start the Process Load operation
            frmParent.tmrJobWorker.Enabled = True

        ElseIf ActiveOperation = "MAINTENANCE" Then
            ' Set to manual operation - and set maintenance var to "OFF"
            ActiveOperation = "OFF"

            ' refresh operation mode and maintenance mode
            '  update statusbar       
            frmParent.ToolStripStatusLabel1.Text = LanguagePack.Item(44)        ' "Exiting from the maintenance mode ..."
            frmParent.ToolStripStatusLabel3.Text = LanguagePack.Item(99)        ' idle...
            MaintenanceControlsInActive()

            ' de-activate maintenance controls
            ' reset momentray digitalout ports
            cmdManCarrierLeft.CheckState = 0
            cmdManCarrierRight.CheckState = 0
            cmdManLaser.CheckState = 0
            cmdManOperationIndicator.CheckState = 0

            ' Job Worker stop
            ActiveJobWorkerId = 0
            frmParent.tmrJobWorker.Enabled = False

        ElseIf ActiveOperation = "SAMPLE" Then
            ' Maintenance is not available during sampling
            ' Terminate Monitor
            result = MsgBox(LanguagePack.Item(46) & vbNewLine & vbNewLine & LanguagePack.Item(47), vbExclamation + vbOKCancel, LanguagePack.Item(45))
            If result = vbCancel Then Exit Sub              ' cancel operation
            ' you have to stop the sampling - "Do not enter maintenance when operation is running!"
            ' set maintenance, clear monitoring for Carrier operations, and initialize all other operational releated variables
            ActiveOperation = "MAINTENANCE"

            ' refresh operation mode and maintenance mode
            ' update statusbar       
            frmParent.ToolStripStatusLabel1.Text = LanguagePack.Item(43)        ' "Entering maintenance mode ..."
            frmParent.ToolStripStatusLabel3.Text = LanguagePack.Item(98)        ' "Maintenance mode ..."

            ' activate maintenance controls
            MaintananceControlsActive()
            System.Windows.Forms.Application.DoEvents()

            ActiveJobWorkerId = 1                                  ' Start the Process Load operation
            frmParent.tmrJobWorker.Enabled = True

        End If

    End Sub

    Private Sub MaintananceControlsActive()

        ' Maintenance - activate carrier operations and assign values to control
        lblSemiAutomaticOperation.Enabled = True            ' label enabled
        lblManualOperation.Enabled = True                   ' label enabled
        lblCounter.Enabled = True                           ' label enabled
        lblSensorValue.Enabled = True                       ' label enabled
        lblSwitchValue.Enabled = True                       ' label enabled
        lblStepsPos0To1.Enabled = True                      ' label enabled
        lblStepsPos1To2.Enabled = True                      ' label enabled
        lblStepsPos2To1.Enabled = True                      ' label enabled
        lblSensorCorrectionFactor.Enabled = True            ' label enabled
        lblMeasuringDuration.Enabled = True                 ' label enabled
        lblOperationTimeoutMin.Enabled = True               ' label enabled
        lblOperationTimeoutFactor.Enabled = True            ' label enabled
        txtCounter.Enabled = True                           ' Textbox enabled
        txtSensorValue.Enabled = True                       ' Textbox enabled
        txtSwitchValue.Enabled = True                       ' Textbox enabled
        txtMeasuringDuration.Enabled = True                 ' Textbox enabled
        txtSensorCorrectionFactor.Enabled = True            ' Textbox enabled
        txtStepsPos0To1.Enabled = True                      ' Textbox enabled
        txtStepsPos1To2.Enabled = True                      ' Textbox enabled
        txtStepsPos2To1.Enabled = True                      ' Textbox enabled
        txtOperationTimeoutMin.Enabled = True               ' Textbox enabled
        txtOperationTimeoutFactor.Enabled = True            ' Textbox enabled
        cmdManCarrierLeft.Enabled = True                    ' Cmd Control enabled
        cmdManCarrierRight.Enabled = True                   ' Cmd Control enabled
        cmdManLaser.Enabled = True                          ' Cmd Control enabled
        cmdManResetCounter.Enabled = True                   ' Cmd Control enabled
        cmdManOperationIndicator.Enabled = True             ' Cmd Control enabled
        cmdCalibratePosition.Enabled = True                 ' Cmd Control enabled
        cmdStepsPos0To1.Enabled = True                      ' Cmd Control enabled
        cmdStepsPos1To2.Enabled = True                      ' Cmd Control enabled
        cmdStepsPos2To1.Enabled = True                      ' Cmd Control enabled

    End Sub

    Private Sub MaintenanceControlsInActive()
        ' Maintenance - deactivate carrier operations and clear values of control
        lblSemiAutomaticOperation.Enabled = False           ' label disabled
        lblManualOperation.Enabled = False                  ' label disabled
        lblCounter.Enabled = False                          ' label disabled
        lblSensorValue.Enabled = False                      ' label disabled
        lblSwitchValue.Enabled = False                      ' label disabled
        lblStepsPos0To1.Enabled = False                     ' label disabled
        lblStepsPos1To2.Enabled = False                     ' label disabled
        lblStepsPos2To1.Enabled = False                     ' label disabled
        lblSensorCorrectionFactor.Enabled = False           ' label disabled
        lblMeasuringDuration.Enabled = False                ' label disabled
        lblOperationTimeoutMin.Enabled = False              ' label disabled
        lblOperationTimeoutFactor.Enabled = False           ' label disabled
        txtCounter.Text = ""                                ' Textbox clear
        txtCounter.Enabled = False                          ' Textbox disabled
        txtSensorValue.Text = ""                            ' Textbox clear
        txtSensorValue.Enabled = False                      ' Textbox disabled
        txtSwitchValue.Text = ""                            ' Textbox clear
        txtSwitchValue.Enabled = False                      ' Textbox disabled
        txtMeasuringDuration.Enabled = False                ' Textbox disabled
        txtSensorCorrectionFactor.Enabled = False           ' Textbox disabled
        txtStepsPos0To1.Enabled = False                     ' Textbox disabled
        txtStepsPos1To2.Enabled = False                     ' Textbox disabled
        txtStepsPos2To1.Enabled = False                     ' Textbox disabled
        txtOperationTimeoutMin.Enabled = False              ' Textbox disabled
        txtOperationTimeoutFactor.Enabled = False           ' Textbox disabled
        cmdManCarrierLeft.Enabled = False                   ' Cmd Control disabled
        cmdManCarrierRight.Enabled = False                  ' Cmd Control disabled
        cmdManLaser.Checked = False                         ' Cmd Control unchecked
        cmdManLaser.Enabled = False                         ' Cmd Control disabled
        cmdManResetCounter.Enabled = False                  ' Cmd Control disabled
        cmdManOperationIndicator.Enabled = False            ' Cmd Control disabled
        cmdCalibratePosition.Enabled = False                ' Cmd Control disabled
        cmdStepsPos0To1.Enabled = False                     ' Cmd Control disabled
        cmdStepsPos1To2.Enabled = False                     ' Cmd Control disabled
        cmdStepsPos2To1.Enabled = False                     ' Cmd Control disabled

    End Sub

    Private Sub MaintenanceEnableActive()
        ' enable control
        lblMaintenanceEnable.Enabled = True                 ' label
        cmdEnableMaintenance.Enabled = True                 ' button

    End Sub

    Private Sub MaintenanceEnableInActive()
        ' disable control
        lblMaintenanceEnable.Enabled = False                ' label
        cmdEnableMaintenance.Enabled = False                ' button

    End Sub

    Private Sub cmdManLaser_CheckedChanged(sender As Object, e As EventArgs) Handles cmdManLaser.CheckedChanged
        ' toggle dio port LaserOn
        Dim strError As String                              ' Errorcode     

        If cmdManLaser.CheckState = CheckState.Unchecked Then
            ' set Laser Off
            strError = ftRoboRemote.TXT.setPwm(1, 3, 0)
            ActiveManualLaserOn = False
        Else
            ' set Laser On to full power 
            strError = ftRoboRemote.TXT.setPwm(1, 3, 512)
            ActiveManualLaserOn = True
        End If

    End Sub

    Private Sub cmdManOperationIndicator_CheckedChanged(sender As Object, e As EventArgs) Handles cmdManOperationIndicator.CheckedChanged
        ' toggle dio port OperationIndicator
        Dim strError As Object                              ' Errorcode     

        If cmdManOperationIndicator.CheckState = CheckState.Unchecked Then
            ' set Indicator Off
            strError = ftRoboRemote.TXT.setPwm(1, 4, 0)
            ActiveManualIndicatorOn = False
        Else
            ' set Indicator On to full power 
            strError = ftRoboRemote.TXT.setPwm(1, 4, 512)
            ActiveManualIndicatorOn = True
        End If

    End Sub

    Private Sub cmdManCarrierLeft_CheckedChanged(sender As Object, e As EventArgs) Handles cmdManCarrierLeft.CheckedChanged
        Dim strError As String

        ' Start / Stop carrier
        ' update statusbar       
        frmParent.ToolStripStatusLabel1.Text = ""
        System.Windows.Forms.Application.DoEvents()

        If cmdManCarrierLeft.CheckState = CheckState.Unchecked Then
            ' stop carrier
            strError = ftRoboRemote.TXT.setPwm(1, 1, 0)
            strError = ftRoboRemote.TXT.setPwm(1, 2, 0)
            If ActiveOperation = "MAINTENANCE" Then
                ' Enable moving indicators
                cmdStepsPos0To1.Enabled = True
                cmdStepsPos1To2.Enabled = True
                cmdStepsPos2To1.Enabled = True
                cmdCalibratePosition.Enabled = True
            End If
            ' allow program termination
            cmdCancel.Enabled = True
            cmdOK.Enabled = True
        Else
            ' start carrier
            If cmdManCarrierRight.CheckState = CheckState.Checked Then
                ' stop of carrier required
                cmdManCarrierRight.CheckState = CheckState.Unchecked
            End If
            ' disable moving indicators
            cmdStepsPos0To1.Enabled = False
            cmdStepsPos1To2.Enabled = False
            cmdStepsPos2To1.Enabled = False
            cmdCalibratePosition.Enabled = False
            ' cancel of program termination
            cmdCancel.Enabled = False
            cmdOK.Enabled = False

            strError = ftRoboRemote.TXT.setPwm(1, 1, 0)
            strError = ftRoboRemote.TXT.setPwm(1, 2, 512)
        End If

    End Sub

    Private Sub cmdManCarrierRight_CheckedChanged(sender As Object, e As EventArgs) Handles cmdManCarrierRight.CheckedChanged
        Dim strError As String

        ' Start / Stop carrier
        ' update statusbar       
        frmParent.ToolStripStatusLabel1.Text = ""
        System.Windows.Forms.Application.DoEvents()

        If cmdManCarrierRight.CheckState = CheckState.Unchecked Then
            ' stop carrier
            strError = ftRoboRemote.TXT.setPwm(1, 1, 0)
            strError = ftRoboRemote.TXT.setPwm(1, 2, 0)
            If ActiveOperation = "MAINTENANCE" Then
                ' Enable moving indicators
                cmdStepsPos0To1.Enabled = True
                cmdStepsPos1To2.Enabled = True
                cmdStepsPos2To1.Enabled = True
                cmdCalibratePosition.Enabled = True
            End If
            ' allow program termination
            cmdCancel.Enabled = True
            cmdOK.Enabled = True
        Else
            ' start carrier
            If cmdManCarrierLeft.CheckState = CheckState.Checked Then
                ' stop of carrier required
                cmdManCarrierLeft.CheckState = CheckState.Unchecked
            End If
            ' disable moving indicators
            cmdStepsPos0To1.Enabled = False
            cmdStepsPos1To2.Enabled = False
            cmdStepsPos2To1.Enabled = False
            cmdCalibratePosition.Enabled = False
            ' cancel of program termination
            cmdCancel.Enabled = False
            cmdOK.Enabled = False

            strError = ftRoboRemote.TXT.setPwm(1, 1, 512)
            strError = ftRoboRemote.TXT.setPwm(1, 2, 0)
        End If

    End Sub

    Private Sub cmdManResetCounter_Click(sender As Object, e As EventArgs) Handles cmdManResetCounter.Click
        ' reset the carrier counter
        Dim strError As String

        strError = ftRoboRemote.TXT.incrCounterCmdId(1, 1)         ' increment & reset the steps counter
    End Sub

    Private Sub cmdCalibratePosition_Click(sender As Object, e As EventArgs) Handles cmdCalibratePosition.Click
        ' find the two end points with time measuring, and define the parking position

        ' Disable all button and activities
        cmdCalibratePosition.Enabled = False                ' Cmd Control disabled
        cmdStepsPos0To1.Enabled = False                     ' Cmd Control disabled
        cmdStepsPos1To2.Enabled = False                     ' Cmd Control disabled
        cmdStepsPos2To1.Enabled = False                     ' Cmd Control disabled
        cmdManCarrierLeft.Enabled = False                   ' Cmd Control disabled
        cmdManCarrierRight.Enabled = False                  ' Cmd Control disabled
        cmdOK.Enabled = False
        cmdCancel.Enabled = False

        ' update statusbar       
        frmParent.ToolStripStatusLabel1.Text = LanguagePack.Item(63)            ' running calibration proc.
        ActiveJobWorkerIdOld = ActiveJobWorkerId        ' store active JobWorker Id; @ the end of the calib. retrieved its value
        ActiveJobWorkerId = 2
        ' At the end of the calibration the calling activitiy will be re-enabled
    End Sub

    Private Sub cmdStepsPos0To1_Click(sender As Object, e As EventArgs) Handles cmdStepsPos0To1.Click
        Dim strError As String

        ' Reset to Pos0
        ' update statusbar       
        frmParent.ToolStripStatusLabel1.Text = ""
        System.Windows.Forms.Application.DoEvents()

        ' disable Job Worker
        frmParent.tmrJobWorker.Enabled = False

        ' disbable all available controls
        cmdStepsPos0To1.Enabled = False
        cmdStepsPos1To2.Enabled = False
        cmdStepsPos2To1.Enabled = False
        cmdCalibratePosition.Enabled = False
        cmdManCarrierLeft.Enabled = False
        cmdManCarrierRight.Enabled = False
        cmdCancel.Enabled = False
        cmdOK.Enabled = False
        Threading.Thread.Sleep(500)
        strError = ftRoboRemote.TXT.setMotorDistance(1, 1, CShort(Int(Val(txtStepsPos0To1.Text))))
        ' run the carrier to the park1 position
        strError = ftRoboRemote.TXT.setPwm(1, 1, 512)
        strError = ftRoboRemote.TXT.setPwm(1, 2, 0)
        strError = ftRoboRemote.TXT.incrMotorCmdId(1, 1)
        Threading.Thread.Sleep(CInt(Int((Val(txtStepsPos0To1.Text) * Val(txtOperationTimeoutFactor.Text)) + Val(txtOperationTimeoutMin.Text))))

        ' reset the signal ports
        strError = ftRoboRemote.TXT.setPwm(1, 1, 0)
        strError = ftRoboRemote.TXT.setPwm(1, 2, 0)
        strError = ftRoboRemote.TXT.setMotorDistance(1, 1, 0)

        ' enable all available controls
        cmdStepsPos0To1.Enabled = True
        cmdStepsPos1To2.Enabled = True
        cmdStepsPos2To1.Enabled = True
        cmdCalibratePosition.Enabled = True
        cmdManCarrierLeft.Enabled = True
        cmdManCarrierRight.Enabled = True
        cmdCancel.Enabled = True
        cmdOK.Enabled = True
        Threading.Thread.Sleep(500)

        ' enable Job Worker
        frmParent.tmrJobWorker.Enabled = True

    End Sub

    Private Sub cmdStepsPos1To2_Click(sender As Object, e As EventArgs) Handles cmdStepsPos1To2.Click
        Dim strError As String

        ' disable Job Worker
        frmParent.tmrJobWorker.Enabled = False

        ' Reset to Pos1
        ' update statusbar       
        frmParent.ToolStripStatusLabel1.Text = ""
        System.Windows.Forms.Application.DoEvents()

        ' disbable all available controls
        cmdStepsPos0To1.Enabled = False
        cmdStepsPos1To2.Enabled = False
        cmdStepsPos2To1.Enabled = False
        cmdCalibratePosition.Enabled = False
        cmdManCarrierLeft.Enabled = False
        cmdManCarrierRight.Enabled = False
        cmdCancel.Enabled = False
        cmdOK.Enabled = False
        Threading.Thread.Sleep(500)

        ' run the carrier to the park2 position
        strError = ftRoboRemote.TXT.setMotorDistance(1, 1, CShort(Int(Val(txtStepsPos1To2.Text))))
        strError = ftRoboRemote.TXT.setPwm(1, 1, 512)
        strError = ftRoboRemote.TXT.setPwm(1, 2, 0)
        strError = ftRoboRemote.TXT.incrMotorCmdId(1, 1)
        Threading.Thread.Sleep(CInt(Int((Val(txtStepsPos1To2.Text) * Val(txtOperationTimeoutFactor.Text)) + Val(txtOperationTimeoutMin.Text))))

        ' reset the signal ports
        strError = ftRoboRemote.TXT.setPwm(1, 1, 0)
        strError = ftRoboRemote.TXT.setPwm(1, 2, 0)
        strError = ftRoboRemote.TXT.setMotorDistance(1, 1, 0)

        ' enable all available controls
        cmdStepsPos0To1.Enabled = True
        cmdStepsPos1To2.Enabled = True
        cmdStepsPos2To1.Enabled = True
        cmdCalibratePosition.Enabled = True
        cmdManCarrierLeft.Enabled = True
        cmdManCarrierRight.Enabled = True
        cmdCancel.Enabled = True
        cmdOK.Enabled = True
        Threading.Thread.Sleep(500)

        ' enable Job Worker
        frmParent.tmrJobWorker.Enabled = True

    End Sub

    Private Sub cmdStepsPos2To1_Click(sender As Object, e As EventArgs) Handles cmdStepsPos2To1.Click
        Dim strError As String

        ' disable Job Worker
        frmParent.tmrJobWorker.Enabled = False

        ' Reset to Pos1 from pos2
        ' update statusbar       
        frmParent.ToolStripStatusLabel1.Text = ""
        System.Windows.Forms.Application.DoEvents()

        ' disbable all available controls
        cmdStepsPos0To1.Enabled = False
        cmdStepsPos1To2.Enabled = False
        cmdStepsPos2To1.Enabled = False
        cmdCalibratePosition.Enabled = False
        cmdManCarrierLeft.Enabled = False
        cmdManCarrierRight.Enabled = False
        cmdCancel.Enabled = False
        cmdOK.Enabled = False
        Threading.Thread.Sleep(500)

        ' run the carrier back to the park1 position
        strError = ftRoboRemote.TXT.setMotorDistance(1, 1, CShort(Int(Val(txtStepsPos2To1.Text))))
        strError = ftRoboRemote.TXT.setPwm(1, 1, 0)
        strError = ftRoboRemote.TXT.setPwm(1, 2, 512)
        strError = ftRoboRemote.TXT.incrMotorCmdId(1, 1)
        Threading.Thread.Sleep(CInt(Int((Val(txtStepsPos2To1.Text) * Val(txtOperationTimeoutFactor.Text)) + Val(txtOperationTimeoutMin.Text))))

        ' reset the signal ports
        strError = ftRoboRemote.TXT.setPwm(1, 1, 0)
        strError = ftRoboRemote.TXT.setPwm(1, 2, 0)
        strError = ftRoboRemote.TXT.setMotorDistance(1, 1, 0)

        ' enable all available controls
        cmdStepsPos0To1.Enabled = True
        cmdStepsPos1To2.Enabled = True
        cmdStepsPos2To1.Enabled = True
        cmdCalibratePosition.Enabled = True
        cmdManCarrierLeft.Enabled = True
        cmdManCarrierRight.Enabled = True
        cmdCancel.Enabled = True
        cmdOK.Enabled = True
        Threading.Thread.Sleep(500)

        ' enable Job Worker
        frmParent.tmrJobWorker.Enabled = True

    End Sub


    Private Sub cboLanguages_TextChanged(sender As Object, e As EventArgs) Handles cboLanguages.TextChanged

        ' set data change indicator
        DataChangeOnPage_frmParamHardware = True

    End Sub

    Private Sub cboDevices_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDevices.SelectedIndexChanged

        ' set data change indicator
        DataChangeOnPage_frmParamHardware = True

    End Sub

    Private Sub cboDevices_TextChanged(sender As Object, e As EventArgs) Handles cboDevices.TextChanged

        ' set data change indicator
        DataChangeOnPage_frmParamHardware = True

    End Sub

    Private Sub txtPathMethod_TextChanged(sender As Object, e As EventArgs) Handles txtPathMethod.TextChanged

        ' set data change indicator
        DataChangeOnPage_frmParamHardware = True

    End Sub

    Private Sub txtPathSample_TextChanged(sender As Object, e As EventArgs) Handles txtPathSample.TextChanged

        ' set data change indicator
        DataChangeOnPage_frmParamHardware = True

    End Sub

    Private Sub txtSensorCorrectionFactor_TextChanged(sender As Object, e As EventArgs) Handles txtSensorCorrectionFactor.TextChanged

        ' set data change indicator
        DataChangeOnPage_frmParamHardware = True

    End Sub

    Private Sub txtStepsPos0To1_TextChanged(sender As Object, e As EventArgs) Handles txtStepsPos0To1.TextChanged

        ' set data change indicator
        DataChangeOnPage_frmParamHardware = True

    End Sub

    Private Sub txtStepsPos1To2_TextChanged(sender As Object, e As EventArgs) Handles txtStepsPos1To2.TextChanged

        ' set data change indicator
        DataChangeOnPage_frmParamHardware = True

    End Sub

    Private Sub txtStepsPos2To1_TextChanged(sender As Object, e As EventArgs) Handles txtStepsPos2To1.TextChanged

        ' set data change indicator
        DataChangeOnPage_frmParamHardware = True

    End Sub

    Private Sub txtMeasuringDuration_TextChanged(sender As Object, e As EventArgs) Handles txtMeasuringDuration.TextChanged

        ' set data change indicator
        DataChangeOnPage_frmParamHardware = True

    End Sub

    Private Sub txtOperationTimeoutFactor_TextChanged(sender As Object, e As EventArgs) Handles txtOperationTimeoutFactor.TextChanged

        ' set data change indicator
        DataChangeOnPage_frmParamHardware = True

    End Sub

    Private Sub txtOperationTimeoutMin_TextChanged(sender As Object, e As EventArgs) Handles txtOperationTimeoutMin.TextChanged

        ' set data change indicator
        DataChangeOnPage_frmParamHardware = True

    End Sub


End Class
