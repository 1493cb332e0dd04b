<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParamHardware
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
        Me.cboLanguages = New System.Windows.Forms.ComboBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdSearchNewDevice = New System.Windows.Forms.Button()
        Me.lblFindNewDevice = New System.Windows.Forms.Label()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.cboDevices = New System.Windows.Forms.ComboBox()
        Me.cmdConnect = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdDisconnect = New System.Windows.Forms.Button()
        Me.lblPathMethod = New System.Windows.Forms.Label()
        Me.lblPathSample = New System.Windows.Forms.Label()
        Me.txtPathSample = New System.Windows.Forms.TextBox()
        Me.txtPathMethod = New System.Windows.Forms.TextBox()
        Me.cmdFindStdPathMethods = New System.Windows.Forms.Button()
        Me.cmdFindStdPathSamples = New System.Windows.Forms.Button()
        Me.lblMaintenanceEnable = New System.Windows.Forms.Label()
        Me.cmdEnableMaintenance = New System.Windows.Forms.Button()
        Me.lblSemiAutomaticOperation = New System.Windows.Forms.Label()
        Me.lblManualOperation = New System.Windows.Forms.Label()
        Me.cmdManLaser = New System.Windows.Forms.CheckBox()
        Me.cmdManResetCounter = New System.Windows.Forms.Button()
        Me.txtCounter = New System.Windows.Forms.TextBox()
        Me.cmdManOperationIndicator = New System.Windows.Forms.CheckBox()
        Me.cmdManCarrierLeft = New System.Windows.Forms.CheckBox()
        Me.cmdManCarrierRight = New System.Windows.Forms.CheckBox()
        Me.lblCounter = New System.Windows.Forms.Label()
        Me.lblSensorValue = New System.Windows.Forms.Label()
        Me.lblSwitchValue = New System.Windows.Forms.Label()
        Me.txtSensorValue = New System.Windows.Forms.TextBox()
        Me.txtSwitchValue = New System.Windows.Forms.TextBox()
        Me.cmdCalibratePosition = New System.Windows.Forms.Button()
        Me.txtStepsPos0To1 = New System.Windows.Forms.TextBox()
        Me.txtStepsPos1To2 = New System.Windows.Forms.TextBox()
        Me.txtStepsPos2To1 = New System.Windows.Forms.TextBox()
        Me.txtSensorCorrectionFactor = New System.Windows.Forms.TextBox()
        Me.lblStepsPos0To1 = New System.Windows.Forms.Label()
        Me.lblStepsPos1To2 = New System.Windows.Forms.Label()
        Me.lblSensorCorrectionFactor = New System.Windows.Forms.Label()
        Me.lblStepsPos2To1 = New System.Windows.Forms.Label()
        Me.cmdStepsPos1To2 = New System.Windows.Forms.Button()
        Me.cmdStepsPos0To1 = New System.Windows.Forms.Button()
        Me.cmdStepsPos2To1 = New System.Windows.Forms.Button()
        Me.txtMeasuringDuration = New System.Windows.Forms.TextBox()
        Me.lblMeasuringDuration = New System.Windows.Forms.Label()
        Me.lblOperationTimeoutMin = New System.Windows.Forms.Label()
        Me.lblOperationTimeoutFactor = New System.Windows.Forms.Label()
        Me.txtOperationTimeoutMin = New System.Windows.Forms.TextBox()
        Me.txtOperationTimeoutFactor = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'cboLanguages
        '
        Me.cboLanguages.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLanguages.FormattingEnabled = True
        Me.cboLanguages.Location = New System.Drawing.Point(12, 29)
        Me.cboLanguages.Name = "cboLanguages"
        Me.cboLanguages.Size = New System.Drawing.Size(135, 21)
        Me.cboLanguages.Sorted = True
        Me.cboLanguages.TabIndex = 0
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(12, 540)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(135, 30)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdSearchNewDevice
        '
        Me.cmdSearchNewDevice.Location = New System.Drawing.Point(12, 85)
        Me.cmdSearchNewDevice.Name = "cmdSearchNewDevice"
        Me.cmdSearchNewDevice.Size = New System.Drawing.Size(135, 30)
        Me.cmdSearchNewDevice.TabIndex = 3
        Me.cmdSearchNewDevice.Text = "Find Devices ..."
        Me.cmdSearchNewDevice.UseVisualStyleBackColor = True
        '
        'lblFindNewDevice
        '
        Me.lblFindNewDevice.AutoSize = True
        Me.lblFindNewDevice.Location = New System.Drawing.Point(12, 69)
        Me.lblFindNewDevice.Name = "lblFindNewDevice"
        Me.lblFindNewDevice.Size = New System.Drawing.Size(80, 13)
        Me.lblFindNewDevice.TabIndex = 4
        Me.lblFindNewDevice.Text = "Choose Device"
        '
        'lblLanguage
        '
        Me.lblLanguage.AutoSize = True
        Me.lblLanguage.Location = New System.Drawing.Point(12, 13)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(94, 13)
        Me.lblLanguage.TabIndex = 5
        Me.lblLanguage.Text = "Choose Language"
        '
        'cboDevices
        '
        Me.cboDevices.FormattingEnabled = True
        Me.cboDevices.Location = New System.Drawing.Point(12, 121)
        Me.cboDevices.Name = "cboDevices"
        Me.cboDevices.Size = New System.Drawing.Size(135, 21)
        Me.cboDevices.Sorted = True
        Me.cboDevices.TabIndex = 6
        '
        'cmdConnect
        '
        Me.cmdConnect.Location = New System.Drawing.Point(12, 148)
        Me.cmdConnect.Name = "cmdConnect"
        Me.cmdConnect.Size = New System.Drawing.Size(135, 30)
        Me.cmdConnect.TabIndex = 8
        Me.cmdConnect.Text = "Connect Device"
        Me.cmdConnect.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(174, 540)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(135, 30)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdDisconnect
        '
        Me.cmdDisconnect.Location = New System.Drawing.Point(12, 184)
        Me.cmdDisconnect.Name = "cmdDisconnect"
        Me.cmdDisconnect.Size = New System.Drawing.Size(135, 30)
        Me.cmdDisconnect.TabIndex = 9
        Me.cmdDisconnect.Text = "Disconnect Device"
        Me.cmdDisconnect.UseVisualStyleBackColor = True
        '
        'lblPathMethod
        '
        Me.lblPathMethod.AutoSize = True
        Me.lblPathMethod.Location = New System.Drawing.Point(171, 13)
        Me.lblPathMethod.Name = "lblPathMethod"
        Me.lblPathMethod.Size = New System.Drawing.Size(119, 13)
        Me.lblPathMethod.TabIndex = 10
        Me.lblPathMethod.Text = "Standard Path Methods"
        '
        'lblPathSample
        '
        Me.lblPathSample.AutoSize = True
        Me.lblPathSample.Location = New System.Drawing.Point(171, 69)
        Me.lblPathSample.Name = "lblPathSample"
        Me.lblPathSample.Size = New System.Drawing.Size(112, 13)
        Me.lblPathSample.TabIndex = 11
        Me.lblPathSample.Text = "Stanard Path Samples"
        '
        'txtPathSample
        '
        Me.txtPathSample.Location = New System.Drawing.Point(174, 85)
        Me.txtPathSample.Name = "txtPathSample"
        Me.txtPathSample.Size = New System.Drawing.Size(472, 20)
        Me.txtPathSample.TabIndex = 12
        '
        'txtPathMethod
        '
        Me.txtPathMethod.Location = New System.Drawing.Point(174, 29)
        Me.txtPathMethod.Name = "txtPathMethod"
        Me.txtPathMethod.Size = New System.Drawing.Size(472, 20)
        Me.txtPathMethod.TabIndex = 13
        '
        'cmdFindStdPathMethods
        '
        Me.cmdFindStdPathMethods.Location = New System.Drawing.Point(652, 28)
        Me.cmdFindStdPathMethods.Name = "cmdFindStdPathMethods"
        Me.cmdFindStdPathMethods.Size = New System.Drawing.Size(80, 21)
        Me.cmdFindStdPathMethods.TabIndex = 14
        Me.cmdFindStdPathMethods.Text = "Search ..."
        Me.cmdFindStdPathMethods.UseVisualStyleBackColor = True
        '
        'cmdFindStdPathSamples
        '
        Me.cmdFindStdPathSamples.Location = New System.Drawing.Point(652, 84)
        Me.cmdFindStdPathSamples.Name = "cmdFindStdPathSamples"
        Me.cmdFindStdPathSamples.Size = New System.Drawing.Size(80, 20)
        Me.cmdFindStdPathSamples.TabIndex = 15
        Me.cmdFindStdPathSamples.Text = "Search ..."
        Me.cmdFindStdPathSamples.UseVisualStyleBackColor = True
        '
        'lblMaintenanceEnable
        '
        Me.lblMaintenanceEnable.AutoSize = True
        Me.lblMaintenanceEnable.Enabled = False
        Me.lblMaintenanceEnable.Location = New System.Drawing.Point(171, 129)
        Me.lblMaintenanceEnable.Name = "lblMaintenanceEnable"
        Me.lblMaintenanceEnable.Size = New System.Drawing.Size(154, 13)
        Me.lblMaintenanceEnable.TabIndex = 16
        Me.lblMaintenanceEnable.Text = "Enable Maintenance Operation"
        '
        'cmdEnableMaintenance
        '
        Me.cmdEnableMaintenance.Enabled = False
        Me.cmdEnableMaintenance.Location = New System.Drawing.Point(174, 148)
        Me.cmdEnableMaintenance.Name = "cmdEnableMaintenance"
        Me.cmdEnableMaintenance.Size = New System.Drawing.Size(135, 30)
        Me.cmdEnableMaintenance.TabIndex = 17
        Me.cmdEnableMaintenance.Text = "Enable Maintenance"
        Me.cmdEnableMaintenance.UseVisualStyleBackColor = True
        '
        'lblSemiAutomaticOperation
        '
        Me.lblSemiAutomaticOperation.AutoSize = True
        Me.lblSemiAutomaticOperation.Enabled = False
        Me.lblSemiAutomaticOperation.Location = New System.Drawing.Point(171, 201)
        Me.lblSemiAutomaticOperation.Name = "lblSemiAutomaticOperation"
        Me.lblSemiAutomaticOperation.Size = New System.Drawing.Size(129, 13)
        Me.lblSemiAutomaticOperation.TabIndex = 18
        Me.lblSemiAutomaticOperation.Text = "Semi Automatic Operation"
        '
        'lblManualOperation
        '
        Me.lblManualOperation.AutoSize = True
        Me.lblManualOperation.Enabled = False
        Me.lblManualOperation.Location = New System.Drawing.Point(171, 375)
        Me.lblManualOperation.Name = "lblManualOperation"
        Me.lblManualOperation.Size = New System.Drawing.Size(91, 13)
        Me.lblManualOperation.TabIndex = 19
        Me.lblManualOperation.Text = "Manual Operation"
        '
        'cmdManLaser
        '
        Me.cmdManLaser.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdManLaser.Enabled = False
        Me.cmdManLaser.Location = New System.Drawing.Point(456, 391)
        Me.cmdManLaser.Name = "cmdManLaser"
        Me.cmdManLaser.Size = New System.Drawing.Size(135, 30)
        Me.cmdManLaser.TabIndex = 22
        Me.cmdManLaser.Text = "Laser"
        Me.cmdManLaser.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdManLaser.UseVisualStyleBackColor = True
        '
        'cmdManResetCounter
        '
        Me.cmdManResetCounter.Enabled = False
        Me.cmdManResetCounter.Location = New System.Drawing.Point(174, 427)
        Me.cmdManResetCounter.Name = "cmdManResetCounter"
        Me.cmdManResetCounter.Size = New System.Drawing.Size(135, 30)
        Me.cmdManResetCounter.TabIndex = 23
        Me.cmdManResetCounter.Text = "Reset Counter"
        Me.cmdManResetCounter.UseVisualStyleBackColor = True
        '
        'txtCounter
        '
        Me.txtCounter.Enabled = False
        Me.txtCounter.Location = New System.Drawing.Point(174, 492)
        Me.txtCounter.Name = "txtCounter"
        Me.txtCounter.ReadOnly = True
        Me.txtCounter.Size = New System.Drawing.Size(135, 20)
        Me.txtCounter.TabIndex = 24
        Me.txtCounter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdManOperationIndicator
        '
        Me.cmdManOperationIndicator.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdManOperationIndicator.Enabled = False
        Me.cmdManOperationIndicator.Location = New System.Drawing.Point(597, 391)
        Me.cmdManOperationIndicator.Name = "cmdManOperationIndicator"
        Me.cmdManOperationIndicator.Size = New System.Drawing.Size(135, 30)
        Me.cmdManOperationIndicator.TabIndex = 25
        Me.cmdManOperationIndicator.Text = "Operation Indicator"
        Me.cmdManOperationIndicator.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdManOperationIndicator.UseVisualStyleBackColor = True
        '
        'cmdManCarrierLeft
        '
        Me.cmdManCarrierLeft.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdManCarrierLeft.Enabled = False
        Me.cmdManCarrierLeft.Location = New System.Drawing.Point(174, 391)
        Me.cmdManCarrierLeft.Name = "cmdManCarrierLeft"
        Me.cmdManCarrierLeft.Size = New System.Drawing.Size(135, 30)
        Me.cmdManCarrierLeft.TabIndex = 26
        Me.cmdManCarrierLeft.Text = "Carrier Left"
        Me.cmdManCarrierLeft.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdManCarrierLeft.UseVisualStyleBackColor = True
        '
        'cmdManCarrierRight
        '
        Me.cmdManCarrierRight.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdManCarrierRight.Enabled = False
        Me.cmdManCarrierRight.Location = New System.Drawing.Point(315, 391)
        Me.cmdManCarrierRight.Name = "cmdManCarrierRight"
        Me.cmdManCarrierRight.Size = New System.Drawing.Size(135, 30)
        Me.cmdManCarrierRight.TabIndex = 27
        Me.cmdManCarrierRight.Text = "Carrier Right"
        Me.cmdManCarrierRight.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdManCarrierRight.UseVisualStyleBackColor = True
        '
        'lblCounter
        '
        Me.lblCounter.AutoSize = True
        Me.lblCounter.Enabled = False
        Me.lblCounter.Location = New System.Drawing.Point(171, 476)
        Me.lblCounter.Name = "lblCounter"
        Me.lblCounter.Size = New System.Drawing.Size(74, 13)
        Me.lblCounter.TabIndex = 28
        Me.lblCounter.Text = "Counter Value"
        '
        'lblSensorValue
        '
        Me.lblSensorValue.AutoSize = True
        Me.lblSensorValue.Enabled = False
        Me.lblSensorValue.Location = New System.Drawing.Point(312, 476)
        Me.lblSensorValue.Name = "lblSensorValue"
        Me.lblSensorValue.Size = New System.Drawing.Size(70, 13)
        Me.lblSensorValue.TabIndex = 29
        Me.lblSensorValue.Text = "Sensor Value"
        '
        'lblSwitchValue
        '
        Me.lblSwitchValue.AutoSize = True
        Me.lblSwitchValue.Enabled = False
        Me.lblSwitchValue.Location = New System.Drawing.Point(453, 476)
        Me.lblSwitchValue.Name = "lblSwitchValue"
        Me.lblSwitchValue.Size = New System.Drawing.Size(69, 13)
        Me.lblSwitchValue.TabIndex = 30
        Me.lblSwitchValue.Text = "Switch Value"
        '
        'txtSensorValue
        '
        Me.txtSensorValue.Enabled = False
        Me.txtSensorValue.Location = New System.Drawing.Point(315, 492)
        Me.txtSensorValue.Name = "txtSensorValue"
        Me.txtSensorValue.ReadOnly = True
        Me.txtSensorValue.Size = New System.Drawing.Size(135, 20)
        Me.txtSensorValue.TabIndex = 31
        Me.txtSensorValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSwitchValue
        '
        Me.txtSwitchValue.Enabled = False
        Me.txtSwitchValue.Location = New System.Drawing.Point(456, 492)
        Me.txtSwitchValue.Name = "txtSwitchValue"
        Me.txtSwitchValue.ReadOnly = True
        Me.txtSwitchValue.Size = New System.Drawing.Size(135, 20)
        Me.txtSwitchValue.TabIndex = 32
        Me.txtSwitchValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdCalibratePosition
        '
        Me.cmdCalibratePosition.Enabled = False
        Me.cmdCalibratePosition.Location = New System.Drawing.Point(174, 217)
        Me.cmdCalibratePosition.Name = "cmdCalibratePosition"
        Me.cmdCalibratePosition.Size = New System.Drawing.Size(135, 30)
        Me.cmdCalibratePosition.TabIndex = 33
        Me.cmdCalibratePosition.Text = "Calibrate Position"
        Me.cmdCalibratePosition.UseVisualStyleBackColor = True
        '
        'txtStepsPos0To1
        '
        Me.txtStepsPos0To1.Enabled = False
        Me.txtStepsPos0To1.Location = New System.Drawing.Point(315, 284)
        Me.txtStepsPos0To1.Name = "txtStepsPos0To1"
        Me.txtStepsPos0To1.Size = New System.Drawing.Size(135, 20)
        Me.txtStepsPos0To1.TabIndex = 34
        Me.txtStepsPos0To1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtStepsPos1To2
        '
        Me.txtStepsPos1To2.Enabled = False
        Me.txtStepsPos1To2.Location = New System.Drawing.Point(456, 284)
        Me.txtStepsPos1To2.Name = "txtStepsPos1To2"
        Me.txtStepsPos1To2.Size = New System.Drawing.Size(135, 20)
        Me.txtStepsPos1To2.TabIndex = 35
        Me.txtStepsPos1To2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtStepsPos2To1
        '
        Me.txtStepsPos2To1.Enabled = False
        Me.txtStepsPos2To1.Location = New System.Drawing.Point(597, 284)
        Me.txtStepsPos2To1.Name = "txtStepsPos2To1"
        Me.txtStepsPos2To1.Size = New System.Drawing.Size(135, 20)
        Me.txtStepsPos2To1.TabIndex = 36
        Me.txtStepsPos2To1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSensorCorrectionFactor
        '
        Me.txtSensorCorrectionFactor.Enabled = False
        Me.txtSensorCorrectionFactor.Location = New System.Drawing.Point(174, 285)
        Me.txtSensorCorrectionFactor.Name = "txtSensorCorrectionFactor"
        Me.txtSensorCorrectionFactor.Size = New System.Drawing.Size(135, 20)
        Me.txtSensorCorrectionFactor.TabIndex = 37
        Me.txtSensorCorrectionFactor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblStepsPos0To1
        '
        Me.lblStepsPos0To1.AutoSize = True
        Me.lblStepsPos0To1.Enabled = False
        Me.lblStepsPos0To1.Location = New System.Drawing.Point(312, 268)
        Me.lblStepsPos0To1.Name = "lblStepsPos0To1"
        Me.lblStepsPos0To1.Size = New System.Drawing.Size(103, 13)
        Me.lblStepsPos0To1.TabIndex = 38
        Me.lblStepsPos0To1.Text = "Steps Pos0 >> Pos1"
        '
        'lblStepsPos1To2
        '
        Me.lblStepsPos1To2.AutoSize = True
        Me.lblStepsPos1To2.Enabled = False
        Me.lblStepsPos1To2.Location = New System.Drawing.Point(453, 267)
        Me.lblStepsPos1To2.Name = "lblStepsPos1To2"
        Me.lblStepsPos1To2.Size = New System.Drawing.Size(103, 13)
        Me.lblStepsPos1To2.TabIndex = 39
        Me.lblStepsPos1To2.Text = "Steps Pos1 >> Pos2"
        '
        'lblSensorCorrectionFactor
        '
        Me.lblSensorCorrectionFactor.AutoSize = True
        Me.lblSensorCorrectionFactor.Enabled = False
        Me.lblSensorCorrectionFactor.Location = New System.Drawing.Point(171, 268)
        Me.lblSensorCorrectionFactor.Name = "lblSensorCorrectionFactor"
        Me.lblSensorCorrectionFactor.Size = New System.Drawing.Size(130, 13)
        Me.lblSensorCorrectionFactor.TabIndex = 40
        Me.lblSensorCorrectionFactor.Text = "Sensor Correction Factor f"
        '
        'lblStepsPos2To1
        '
        Me.lblStepsPos2To1.AutoSize = True
        Me.lblStepsPos2To1.Enabled = False
        Me.lblStepsPos2To1.Location = New System.Drawing.Point(594, 267)
        Me.lblStepsPos2To1.Name = "lblStepsPos2To1"
        Me.lblStepsPos2To1.Size = New System.Drawing.Size(103, 13)
        Me.lblStepsPos2To1.TabIndex = 41
        Me.lblStepsPos2To1.Text = "Steps Pos1 << Pos2"
        '
        'cmdStepsPos1To2
        '
        Me.cmdStepsPos1To2.Enabled = False
        Me.cmdStepsPos1To2.Location = New System.Drawing.Point(456, 216)
        Me.cmdStepsPos1To2.Name = "cmdStepsPos1To2"
        Me.cmdStepsPos1To2.Size = New System.Drawing.Size(135, 30)
        Me.cmdStepsPos1To2.TabIndex = 42
        Me.cmdStepsPos1To2.Text = "Pos1 >> Pos2"
        Me.cmdStepsPos1To2.UseVisualStyleBackColor = True
        '
        'cmdStepsPos0To1
        '
        Me.cmdStepsPos0To1.Enabled = False
        Me.cmdStepsPos0To1.Location = New System.Drawing.Point(315, 216)
        Me.cmdStepsPos0To1.Name = "cmdStepsPos0To1"
        Me.cmdStepsPos0To1.Size = New System.Drawing.Size(135, 30)
        Me.cmdStepsPos0To1.TabIndex = 43
        Me.cmdStepsPos0To1.Text = "Pos0 >> Pos1"
        Me.cmdStepsPos0To1.UseVisualStyleBackColor = True
        '
        'cmdStepsPos2To1
        '
        Me.cmdStepsPos2To1.Enabled = False
        Me.cmdStepsPos2To1.Location = New System.Drawing.Point(597, 216)
        Me.cmdStepsPos2To1.Name = "cmdStepsPos2To1"
        Me.cmdStepsPos2To1.Size = New System.Drawing.Size(135, 30)
        Me.cmdStepsPos2To1.TabIndex = 44
        Me.cmdStepsPos2To1.Text = "Pos1 << Pos2"
        Me.cmdStepsPos2To1.UseVisualStyleBackColor = True
        '
        'txtMeasuringDuration
        '
        Me.txtMeasuringDuration.Enabled = False
        Me.txtMeasuringDuration.Location = New System.Drawing.Point(174, 330)
        Me.txtMeasuringDuration.Name = "txtMeasuringDuration"
        Me.txtMeasuringDuration.Size = New System.Drawing.Size(135, 20)
        Me.txtMeasuringDuration.TabIndex = 45
        Me.txtMeasuringDuration.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblMeasuringDuration
        '
        Me.lblMeasuringDuration.AutoSize = True
        Me.lblMeasuringDuration.Enabled = False
        Me.lblMeasuringDuration.Location = New System.Drawing.Point(171, 314)
        Me.lblMeasuringDuration.Name = "lblMeasuringDuration"
        Me.lblMeasuringDuration.Size = New System.Drawing.Size(113, 13)
        Me.lblMeasuringDuration.TabIndex = 46
        Me.lblMeasuringDuration.Text = "Measuring Duration [s]"
        '
        'lblOperationTimeoutMin
        '
        Me.lblOperationTimeoutMin.AutoSize = True
        Me.lblOperationTimeoutMin.Enabled = False
        Me.lblOperationTimeoutMin.Location = New System.Drawing.Point(312, 314)
        Me.lblOperationTimeoutMin.Name = "lblOperationTimeoutMin"
        Me.lblOperationTimeoutMin.Size = New System.Drawing.Size(135, 13)
        Me.lblOperationTimeoutMin.TabIndex = 47
        Me.lblOperationTimeoutMin.Text = "Operation Timeout min [ms]"
        '
        'lblOperationTimeoutFactor
        '
        Me.lblOperationTimeoutFactor.AutoSize = True
        Me.lblOperationTimeoutFactor.Enabled = False
        Me.lblOperationTimeoutFactor.Location = New System.Drawing.Point(453, 314)
        Me.lblOperationTimeoutFactor.Name = "lblOperationTimeoutFactor"
        Me.lblOperationTimeoutFactor.Size = New System.Drawing.Size(127, 13)
        Me.lblOperationTimeoutFactor.TabIndex = 48
        Me.lblOperationTimeoutFactor.Text = "Operation Timeout Factor"
        '
        'txtOperationTimeoutMin
        '
        Me.txtOperationTimeoutMin.Enabled = False
        Me.txtOperationTimeoutMin.Location = New System.Drawing.Point(315, 330)
        Me.txtOperationTimeoutMin.Name = "txtOperationTimeoutMin"
        Me.txtOperationTimeoutMin.Size = New System.Drawing.Size(135, 20)
        Me.txtOperationTimeoutMin.TabIndex = 49
        Me.txtOperationTimeoutMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtOperationTimeoutFactor
        '
        Me.txtOperationTimeoutFactor.Enabled = False
        Me.txtOperationTimeoutFactor.Location = New System.Drawing.Point(456, 330)
        Me.txtOperationTimeoutFactor.Name = "txtOperationTimeoutFactor"
        Me.txtOperationTimeoutFactor.Size = New System.Drawing.Size(135, 20)
        Me.txtOperationTimeoutFactor.TabIndex = 50
        Me.txtOperationTimeoutFactor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'frmParamHardware
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(744, 591)
        Me.Controls.Add(Me.txtOperationTimeoutFactor)
        Me.Controls.Add(Me.txtOperationTimeoutMin)
        Me.Controls.Add(Me.lblOperationTimeoutFactor)
        Me.Controls.Add(Me.lblOperationTimeoutMin)
        Me.Controls.Add(Me.lblMeasuringDuration)
        Me.Controls.Add(Me.txtMeasuringDuration)
        Me.Controls.Add(Me.cmdStepsPos2To1)
        Me.Controls.Add(Me.cmdStepsPos0To1)
        Me.Controls.Add(Me.cmdStepsPos1To2)
        Me.Controls.Add(Me.lblStepsPos2To1)
        Me.Controls.Add(Me.lblSensorCorrectionFactor)
        Me.Controls.Add(Me.lblStepsPos1To2)
        Me.Controls.Add(Me.lblStepsPos0To1)
        Me.Controls.Add(Me.txtSensorCorrectionFactor)
        Me.Controls.Add(Me.txtStepsPos2To1)
        Me.Controls.Add(Me.txtStepsPos1To2)
        Me.Controls.Add(Me.txtStepsPos0To1)
        Me.Controls.Add(Me.cmdCalibratePosition)
        Me.Controls.Add(Me.txtSwitchValue)
        Me.Controls.Add(Me.txtSensorValue)
        Me.Controls.Add(Me.lblSwitchValue)
        Me.Controls.Add(Me.lblSensorValue)
        Me.Controls.Add(Me.lblCounter)
        Me.Controls.Add(Me.cmdManCarrierRight)
        Me.Controls.Add(Me.cmdManCarrierLeft)
        Me.Controls.Add(Me.cmdManOperationIndicator)
        Me.Controls.Add(Me.txtCounter)
        Me.Controls.Add(Me.cmdManResetCounter)
        Me.Controls.Add(Me.cmdManLaser)
        Me.Controls.Add(Me.lblManualOperation)
        Me.Controls.Add(Me.lblSemiAutomaticOperation)
        Me.Controls.Add(Me.cmdEnableMaintenance)
        Me.Controls.Add(Me.lblMaintenanceEnable)
        Me.Controls.Add(Me.cmdFindStdPathSamples)
        Me.Controls.Add(Me.cmdFindStdPathMethods)
        Me.Controls.Add(Me.txtPathMethod)
        Me.Controls.Add(Me.txtPathSample)
        Me.Controls.Add(Me.lblPathSample)
        Me.Controls.Add(Me.lblPathMethod)
        Me.Controls.Add(Me.cmdDisconnect)
        Me.Controls.Add(Me.cmdConnect)
        Me.Controls.Add(Me.cboDevices)
        Me.Controls.Add(Me.lblLanguage)
        Me.Controls.Add(Me.lblFindNewDevice)
        Me.Controls.Add(Me.cmdSearchNewDevice)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cboLanguages)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.MinimumSize = New System.Drawing.Size(752, 618)
        Me.Name = "frmParamHardware"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Basic System Setup"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboLanguages As System.Windows.Forms.ComboBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSearchNewDevice As System.Windows.Forms.Button
    Friend WithEvents lblFindNewDevice As System.Windows.Forms.Label
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents cboDevices As System.Windows.Forms.ComboBox
    Friend WithEvents cmdConnect As System.Windows.Forms.Button
    Friend WithEvents cmdDisconnect As System.Windows.Forms.Button
    Friend WithEvents lblPathMethod As System.Windows.Forms.Label
    Friend WithEvents lblPathSample As System.Windows.Forms.Label
    Friend WithEvents txtPathSample As System.Windows.Forms.TextBox
    Friend WithEvents txtPathMethod As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindStdPathMethods As System.Windows.Forms.Button
    Friend WithEvents cmdFindStdPathSamples As System.Windows.Forms.Button
    Friend WithEvents lblMaintenanceEnable As System.Windows.Forms.Label
    Friend WithEvents cmdEnableMaintenance As System.Windows.Forms.Button
    Friend WithEvents lblSemiAutomaticOperation As System.Windows.Forms.Label
    Friend WithEvents lblManualOperation As System.Windows.Forms.Label
    Friend WithEvents cmdManLaser As System.Windows.Forms.CheckBox
    Friend WithEvents cmdManResetCounter As System.Windows.Forms.Button
    Friend WithEvents txtCounter As System.Windows.Forms.TextBox
    Friend WithEvents cmdManOperationIndicator As System.Windows.Forms.CheckBox
    Friend WithEvents cmdManCarrierLeft As System.Windows.Forms.CheckBox
    Friend WithEvents cmdManCarrierRight As System.Windows.Forms.CheckBox
    Friend WithEvents lblCounter As System.Windows.Forms.Label
    Friend WithEvents lblSensorValue As System.Windows.Forms.Label
    Friend WithEvents lblSwitchValue As System.Windows.Forms.Label
    Friend WithEvents txtSensorValue As System.Windows.Forms.TextBox
    Friend WithEvents txtSwitchValue As System.Windows.Forms.TextBox
    Friend WithEvents cmdCalibratePosition As System.Windows.Forms.Button
    Friend WithEvents txtStepsPos0To1 As System.Windows.Forms.TextBox
    Friend WithEvents txtStepsPos1To2 As System.Windows.Forms.TextBox
    Friend WithEvents txtStepsPos2To1 As System.Windows.Forms.TextBox
    Friend WithEvents txtSensorCorrectionFactor As System.Windows.Forms.TextBox
    Friend WithEvents lblStepsPos0To1 As System.Windows.Forms.Label
    Friend WithEvents lblStepsPos1To2 As System.Windows.Forms.Label
    Friend WithEvents lblSensorCorrectionFactor As System.Windows.Forms.Label
    Friend WithEvents lblStepsPos2To1 As System.Windows.Forms.Label
    Friend WithEvents cmdStepsPos1To2 As System.Windows.Forms.Button
    Friend WithEvents cmdStepsPos0To1 As System.Windows.Forms.Button
    Friend WithEvents cmdStepsPos2To1 As System.Windows.Forms.Button
    Friend WithEvents txtMeasuringDuration As System.Windows.Forms.TextBox
    Friend WithEvents lblMeasuringDuration As System.Windows.Forms.Label
    Friend WithEvents lblOperationTimeoutMin As System.Windows.Forms.Label
    Friend WithEvents lblOperationTimeoutFactor As System.Windows.Forms.Label
    Friend WithEvents txtOperationTimeoutMin As System.Windows.Forms.TextBox
    Friend WithEvents txtOperationTimeoutFactor As System.Windows.Forms.TextBox
End Class
