<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMethodSample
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
        Me.ChartMethodSample = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.lblMethodName = New System.Windows.Forms.Label()
        Me.txtMethodName = New System.Windows.Forms.TextBox()
        Me.lblSampleName = New System.Windows.Forms.Label()
        Me.txtSampleName = New System.Windows.Forms.TextBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblUnitConcentration = New System.Windows.Forms.Label()
        Me.txtUnitConcentration = New System.Windows.Forms.TextBox()
        Me.txtMeasureDuration = New System.Windows.Forms.TextBox()
        Me.lblMeasureDuration = New System.Windows.Forms.Label()
        Me.lblDescriptionMethod = New System.Windows.Forms.Label()
        Me.txtDescriptionMethod = New System.Windows.Forms.TextBox()
        Me.txtResultFunction = New System.Windows.Forms.TextBox()
        Me.lblResultFunction = New System.Windows.Forms.Label()
        Me.grpMeasureType = New System.Windows.Forms.GroupBox()
        Me.rbtnMeasureDouble = New System.Windows.Forms.RadioButton()
        Me.rbtnMeasureSinglePos2 = New System.Windows.Forms.RadioButton()
        Me.rbtnMeasureSinglePos1 = New System.Windows.Forms.RadioButton()
        Me.dgvMethodMeasuring = New System.Windows.Forms.DataGridView()
        Me.Info = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Concentration = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Transmission = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Measure = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.lblMethodMeasuring = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmdSwichMode = New System.Windows.Forms.Button()
        Me.txtDescriptionSample = New System.Windows.Forms.TextBox()
        Me.lblDescriptionSample = New System.Windows.Forms.Label()
        Me.txtResultSampleValue = New System.Windows.Forms.TextBox()
        Me.lblResultSampleValue = New System.Windows.Forms.Label()
        Me.txtResultEvaluationSample = New System.Windows.Forms.TextBox()
        Me.lblResultSampleEvaluation = New System.Windows.Forms.Label()
        Me.lblSampleMeasuring = New System.Windows.Forms.Label()
        Me.dgvSampleMeasuring = New System.Windows.Forms.DataGridView()
        Me.Info2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Concentration2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Transmission2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Measure2 = New System.Windows.Forms.DataGridViewButtonColumn()
        CType(Me.ChartMethodSample, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMeasureType.SuspendLayout()
        CType(Me.dgvMethodMeasuring, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSampleMeasuring, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ChartMethodSample
        '
        ChartArea1.AxisX.LabelAutoFitMaxFontSize = 12
        ChartArea1.AxisX.LabelAutoFitMinFontSize = 10
        ChartArea1.AxisX.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        ChartArea1.AxisY.LabelAutoFitMaxFontSize = 12
        ChartArea1.AxisY.LabelAutoFitMinFontSize = 10
        ChartArea1.Name = "crtAreaMethodSample"
        Me.ChartMethodSample.ChartAreas.Add(ChartArea1)
        Legend1.AutoFitMinFontSize = 10
        Legend1.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Legend1.IsTextAutoFit = False
        Legend1.Name = "Legend1"
        Me.ChartMethodSample.Legends.Add(Legend1)
        Me.ChartMethodSample.Location = New System.Drawing.Point(15, 456)
        Me.ChartMethodSample.Name = "ChartMethodSample"
        Series1.ChartArea = "crtAreaMethodSample"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Point
        Series1.Legend = "Legend1"
        Series1.MarkerSize = 8
        Series1.Name = "Method"
        Series2.ChartArea = "crtAreaMethodSample"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series2.Legend = "Legend1"
        Series2.Name = "Method Regression"
        Series3.ChartArea = "crtAreaMethodSample"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Point
        Series3.Legend = "Legend1"
        Series3.MarkerSize = 8
        Series3.Name = "Sample"
        Me.ChartMethodSample.Series.Add(Series1)
        Me.ChartMethodSample.Series.Add(Series2)
        Me.ChartMethodSample.Series.Add(Series3)
        Me.ChartMethodSample.Size = New System.Drawing.Size(530, 103)
        Me.ChartMethodSample.TabIndex = 0
        Me.ChartMethodSample.Text = "Chart Method"
        '
        'lblMethodName
        '
        Me.lblMethodName.AutoSize = True
        Me.lblMethodName.Location = New System.Drawing.Point(12, 13)
        Me.lblMethodName.Name = "lblMethodName"
        Me.lblMethodName.Size = New System.Drawing.Size(80, 13)
        Me.lblMethodName.TabIndex = 2
        Me.lblMethodName.Text = "Current Method"
        '
        'txtMethodName
        '
        Me.txtMethodName.Location = New System.Drawing.Point(12, 29)
        Me.txtMethodName.Name = "txtMethodName"
        Me.txtMethodName.ReadOnly = True
        Me.txtMethodName.Size = New System.Drawing.Size(536, 20)
        Me.txtMethodName.TabIndex = 3
        '
        'lblSampleName
        '
        Me.lblSampleName.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblSampleName.AutoSize = True
        Me.lblSampleName.Location = New System.Drawing.Point(574, 13)
        Me.lblSampleName.Name = "lblSampleName"
        Me.lblSampleName.Size = New System.Drawing.Size(79, 13)
        Me.lblSampleName.TabIndex = 4
        Me.lblSampleName.Text = "Current Sample"
        '
        'txtSampleName
        '
        Me.txtSampleName.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtSampleName.Location = New System.Drawing.Point(577, 29)
        Me.txtSampleName.Name = "txtSampleName"
        Me.txtSampleName.ReadOnly = True
        Me.txtSampleName.Size = New System.Drawing.Size(536, 20)
        Me.txtSampleName.TabIndex = 5
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(12, 588)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(135, 30)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.CausesValidation = False
        Me.cmdCancel.Location = New System.Drawing.Point(209, 588)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(135, 30)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lblUnitConcentration
        '
        Me.lblUnitConcentration.AutoSize = True
        Me.lblUnitConcentration.Location = New System.Drawing.Point(12, 69)
        Me.lblUnitConcentration.Name = "lblUnitConcentration"
        Me.lblUnitConcentration.Size = New System.Drawing.Size(95, 13)
        Me.lblUnitConcentration.TabIndex = 8
        Me.lblUnitConcentration.Text = "Unit Concentration"
        '
        'txtUnitConcentration
        '
        Me.txtUnitConcentration.Location = New System.Drawing.Point(12, 85)
        Me.txtUnitConcentration.Name = "txtUnitConcentration"
        Me.txtUnitConcentration.Size = New System.Drawing.Size(100, 20)
        Me.txtUnitConcentration.TabIndex = 9
        '
        'txtMeasureDuration
        '
        Me.txtMeasureDuration.Location = New System.Drawing.Point(12, 148)
        Me.txtMeasureDuration.Name = "txtMeasureDuration"
        Me.txtMeasureDuration.Size = New System.Drawing.Size(100, 20)
        Me.txtMeasureDuration.TabIndex = 10
        '
        'lblMeasureDuration
        '
        Me.lblMeasureDuration.AutoSize = True
        Me.lblMeasureDuration.Location = New System.Drawing.Point(12, 132)
        Me.lblMeasureDuration.Name = "lblMeasureDuration"
        Me.lblMeasureDuration.Size = New System.Drawing.Size(110, 13)
        Me.lblMeasureDuration.TabIndex = 11
        Me.lblMeasureDuration.Text = "Measure Duration in s"
        '
        'lblDescriptionMethod
        '
        Me.lblDescriptionMethod.AutoSize = True
        Me.lblDescriptionMethod.Location = New System.Drawing.Point(291, 69)
        Me.lblDescriptionMethod.Name = "lblDescriptionMethod"
        Me.lblDescriptionMethod.Size = New System.Drawing.Size(99, 13)
        Me.lblDescriptionMethod.TabIndex = 12
        Me.lblDescriptionMethod.Text = "Description Method"
        '
        'txtDescriptionMethod
        '
        Me.txtDescriptionMethod.Location = New System.Drawing.Point(294, 85)
        Me.txtDescriptionMethod.Multiline = True
        Me.txtDescriptionMethod.Name = "txtDescriptionMethod"
        Me.txtDescriptionMethod.Size = New System.Drawing.Size(246, 83)
        Me.txtDescriptionMethod.TabIndex = 13
        '
        'txtResultFunction
        '
        Me.txtResultFunction.Location = New System.Drawing.Point(12, 427)
        Me.txtResultFunction.Name = "txtResultFunction"
        Me.txtResultFunction.Size = New System.Drawing.Size(536, 20)
        Me.txtResultFunction.TabIndex = 14
        '
        'lblResultFunction
        '
        Me.lblResultFunction.AutoSize = True
        Me.lblResultFunction.Location = New System.Drawing.Point(12, 411)
        Me.lblResultFunction.Name = "lblResultFunction"
        Me.lblResultFunction.Size = New System.Drawing.Size(120, 13)
        Me.lblResultFunction.TabIndex = 15
        Me.lblResultFunction.Text = "Result Function Method"
        '
        'grpMeasureType
        '
        Me.grpMeasureType.Controls.Add(Me.rbtnMeasureDouble)
        Me.grpMeasureType.Controls.Add(Me.rbtnMeasureSinglePos2)
        Me.grpMeasureType.Controls.Add(Me.rbtnMeasureSinglePos1)
        Me.grpMeasureType.Location = New System.Drawing.Point(131, 69)
        Me.grpMeasureType.Name = "grpMeasureType"
        Me.grpMeasureType.Size = New System.Drawing.Size(148, 99)
        Me.grpMeasureType.TabIndex = 16
        Me.grpMeasureType.TabStop = False
        Me.grpMeasureType.Text = "Measuring Type"
        '
        'rbtnMeasureDouble
        '
        Me.rbtnMeasureDouble.AutoSize = True
        Me.rbtnMeasureDouble.Location = New System.Drawing.Point(13, 72)
        Me.rbtnMeasureDouble.Name = "rbtnMeasureDouble"
        Me.rbtnMeasureDouble.Size = New System.Drawing.Size(84, 17)
        Me.rbtnMeasureDouble.TabIndex = 2
        Me.rbtnMeasureDouble.Text = "Comparative"
        Me.rbtnMeasureDouble.UseVisualStyleBackColor = True
        '
        'rbtnMeasureSinglePos2
        '
        Me.rbtnMeasureSinglePos2.AutoSize = True
        Me.rbtnMeasureSinglePos2.Location = New System.Drawing.Point(13, 49)
        Me.rbtnMeasureSinglePos2.Name = "rbtnMeasureSinglePos2"
        Me.rbtnMeasureSinglePos2.Size = New System.Drawing.Size(96, 17)
        Me.rbtnMeasureSinglePos2.TabIndex = 1
        Me.rbtnMeasureSinglePos2.Text = "Single at Pos 2"
        Me.rbtnMeasureSinglePos2.UseVisualStyleBackColor = True
        '
        'rbtnMeasureSinglePos1
        '
        Me.rbtnMeasureSinglePos1.AutoSize = True
        Me.rbtnMeasureSinglePos1.Checked = True
        Me.rbtnMeasureSinglePos1.Location = New System.Drawing.Point(13, 26)
        Me.rbtnMeasureSinglePos1.Name = "rbtnMeasureSinglePos1"
        Me.rbtnMeasureSinglePos1.Size = New System.Drawing.Size(96, 17)
        Me.rbtnMeasureSinglePos1.TabIndex = 0
        Me.rbtnMeasureSinglePos1.TabStop = True
        Me.rbtnMeasureSinglePos1.Text = "Single at Pos 1"
        Me.rbtnMeasureSinglePos1.UseVisualStyleBackColor = True
        '
        'dgvMethodMeasuring
        '
        Me.dgvMethodMeasuring.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMethodMeasuring.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Info, Me.Concentration, Me.Transmission, Me.Measure})
        Me.dgvMethodMeasuring.Location = New System.Drawing.Point(12, 205)
        Me.dgvMethodMeasuring.Name = "dgvMethodMeasuring"
        Me.dgvMethodMeasuring.Size = New System.Drawing.Size(536, 185)
        Me.dgvMethodMeasuring.TabIndex = 17
        '
        'Info
        '
        Me.Info.HeaderText = "Info"
        Me.Info.Name = "Info"
        '
        'Concentration
        '
        Me.Concentration.HeaderText = "Concentration"
        Me.Concentration.Name = "Concentration"
        '
        'Transmission
        '
        Me.Transmission.HeaderText = "Transmission"
        Me.Transmission.Name = "Transmission"
        '
        'Measure
        '
        Me.Measure.HeaderText = "Measure"
        Me.Measure.Name = "Measure"
        Me.Measure.Text = "Start"
        Me.Measure.UseColumnTextForButtonValue = True
        '
        'lblMethodMeasuring
        '
        Me.lblMethodMeasuring.AutoSize = True
        Me.lblMethodMeasuring.Location = New System.Drawing.Point(12, 189)
        Me.lblMethodMeasuring.Name = "lblMethodMeasuring"
        Me.lblMethodMeasuring.Size = New System.Drawing.Size(95, 13)
        Me.lblMethodMeasuring.TabIndex = 18
        Me.lblMethodMeasuring.Text = "Method Measuring"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.ErrorImage = Nothing
        Me.PictureBox1.InitialImage = Nothing
        Me.PictureBox1.Location = New System.Drawing.Point(12, 453)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(536, 106)
        Me.PictureBox1.TabIndex = 19
        Me.PictureBox1.TabStop = False
        '
        'cmdSwichMode
        '
        Me.cmdSwichMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSwichMode.Location = New System.Drawing.Point(413, 588)
        Me.cmdSwichMode.Name = "cmdSwichMode"
        Me.cmdSwichMode.Size = New System.Drawing.Size(135, 30)
        Me.cmdSwichMode.TabIndex = 20
        Me.cmdSwichMode.Text = "Swich Mode"
        Me.cmdSwichMode.UseVisualStyleBackColor = True
        '
        'txtDescriptionSample
        '
        Me.txtDescriptionSample.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtDescriptionSample.Location = New System.Drawing.Point(577, 85)
        Me.txtDescriptionSample.Multiline = True
        Me.txtDescriptionSample.Name = "txtDescriptionSample"
        Me.txtDescriptionSample.Size = New System.Drawing.Size(536, 83)
        Me.txtDescriptionSample.TabIndex = 21
        '
        'lblDescriptionSample
        '
        Me.lblDescriptionSample.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblDescriptionSample.AutoSize = True
        Me.lblDescriptionSample.Location = New System.Drawing.Point(574, 69)
        Me.lblDescriptionSample.Name = "lblDescriptionSample"
        Me.lblDescriptionSample.Size = New System.Drawing.Size(98, 13)
        Me.lblDescriptionSample.TabIndex = 22
        Me.lblDescriptionSample.Text = "Description Sample"
        '
        'txtResultSampleValue
        '
        Me.txtResultSampleValue.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtResultSampleValue.Location = New System.Drawing.Point(577, 427)
        Me.txtResultSampleValue.Name = "txtResultSampleValue"
        Me.txtResultSampleValue.Size = New System.Drawing.Size(536, 20)
        Me.txtResultSampleValue.TabIndex = 23
        '
        'lblResultSampleValue
        '
        Me.lblResultSampleValue.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblResultSampleValue.AutoSize = True
        Me.lblResultSampleValue.Location = New System.Drawing.Point(574, 411)
        Me.lblResultSampleValue.Name = "lblResultSampleValue"
        Me.lblResultSampleValue.Size = New System.Drawing.Size(154, 13)
        Me.lblResultSampleValue.TabIndex = 24
        Me.lblResultSampleValue.Text = "Sample Result Value (Average)"
        '
        'txtResultEvaluationSample
        '
        Me.txtResultEvaluationSample.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtResultEvaluationSample.Location = New System.Drawing.Point(577, 479)
        Me.txtResultEvaluationSample.Multiline = True
        Me.txtResultEvaluationSample.Name = "txtResultEvaluationSample"
        Me.txtResultEvaluationSample.Size = New System.Drawing.Size(536, 80)
        Me.txtResultEvaluationSample.TabIndex = 26
        '
        'lblResultSampleEvaluation
        '
        Me.lblResultSampleEvaluation.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblResultSampleEvaluation.AutoSize = True
        Me.lblResultSampleEvaluation.Location = New System.Drawing.Point(574, 463)
        Me.lblResultSampleEvaluation.Name = "lblResultSampleEvaluation"
        Me.lblResultSampleEvaluation.Size = New System.Drawing.Size(128, 13)
        Me.lblResultSampleEvaluation.TabIndex = 27
        Me.lblResultSampleEvaluation.Text = "Sample Result Evaluation"
        '
        'lblSampleMeasuring
        '
        Me.lblSampleMeasuring.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblSampleMeasuring.AutoSize = True
        Me.lblSampleMeasuring.Location = New System.Drawing.Point(574, 189)
        Me.lblSampleMeasuring.Name = "lblSampleMeasuring"
        Me.lblSampleMeasuring.Size = New System.Drawing.Size(95, 13)
        Me.lblSampleMeasuring.TabIndex = 28
        Me.lblSampleMeasuring.Text = "Method Measuring"
        '
        'dgvSampleMeasuring
        '
        Me.dgvSampleMeasuring.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.dgvSampleMeasuring.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSampleMeasuring.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Info2, Me.Concentration2, Me.Transmission2, Me.Measure2})
        Me.dgvSampleMeasuring.Location = New System.Drawing.Point(577, 205)
        Me.dgvSampleMeasuring.Name = "dgvSampleMeasuring"
        Me.dgvSampleMeasuring.Size = New System.Drawing.Size(536, 185)
        Me.dgvSampleMeasuring.TabIndex = 29
        '
        'Info2
        '
        Me.Info2.HeaderText = "Info2"
        Me.Info2.Name = "Info2"
        '
        'Concentration2
        '
        Me.Concentration2.HeaderText = "Concentration2"
        Me.Concentration2.Name = "Concentration2"
        '
        'Transmission2
        '
        Me.Transmission2.HeaderText = "Transmission2"
        Me.Transmission2.Name = "Transmission2"
        '
        'Measure2
        '
        Me.Measure2.HeaderText = "Measure2"
        Me.Measure2.Name = "Measure2"
        Me.Measure2.Text = "Start"
        Me.Measure2.UseColumnTextForButtonValue = True
        '
        'frmMethodSample
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1127, 631)
        Me.Controls.Add(Me.cmdSwichMode)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.dgvSampleMeasuring)
        Me.Controls.Add(Me.lblSampleMeasuring)
        Me.Controls.Add(Me.lblResultSampleEvaluation)
        Me.Controls.Add(Me.txtResultEvaluationSample)
        Me.Controls.Add(Me.lblResultSampleValue)
        Me.Controls.Add(Me.txtResultSampleValue)
        Me.Controls.Add(Me.lblDescriptionSample)
        Me.Controls.Add(Me.txtDescriptionSample)
        Me.Controls.Add(Me.lblMethodMeasuring)
        Me.Controls.Add(Me.dgvMethodMeasuring)
        Me.Controls.Add(Me.grpMeasureType)
        Me.Controls.Add(Me.lblResultFunction)
        Me.Controls.Add(Me.txtResultFunction)
        Me.Controls.Add(Me.txtDescriptionMethod)
        Me.Controls.Add(Me.lblDescriptionMethod)
        Me.Controls.Add(Me.lblMeasureDuration)
        Me.Controls.Add(Me.txtMeasureDuration)
        Me.Controls.Add(Me.txtUnitConcentration)
        Me.Controls.Add(Me.lblUnitConcentration)
        Me.Controls.Add(Me.txtSampleName)
        Me.Controls.Add(Me.lblSampleName)
        Me.Controls.Add(Me.txtMethodName)
        Me.Controls.Add(Me.lblMethodName)
        Me.Controls.Add(Me.ChartMethodSample)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "frmMethodSample"
        Me.Text = "frmMethodSample"
        CType(Me.ChartMethodSample, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMeasureType.ResumeLayout(False)
        Me.grpMeasureType.PerformLayout()
        CType(Me.dgvMethodMeasuring, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSampleMeasuring, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ChartMethodSample As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents lblMethodName As System.Windows.Forms.Label
    Friend WithEvents txtMethodName As System.Windows.Forms.TextBox
    Friend WithEvents lblSampleName As System.Windows.Forms.Label
    Friend WithEvents txtSampleName As System.Windows.Forms.TextBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblUnitConcentration As System.Windows.Forms.Label
    Friend WithEvents txtUnitConcentration As System.Windows.Forms.TextBox
    Friend WithEvents txtMeasureDuration As System.Windows.Forms.TextBox
    Friend WithEvents lblMeasureDuration As System.Windows.Forms.Label
    Friend WithEvents lblDescriptionMethod As System.Windows.Forms.Label
    Friend WithEvents txtDescriptionMethod As System.Windows.Forms.TextBox
    Friend WithEvents txtResultFunction As System.Windows.Forms.TextBox
    Friend WithEvents lblResultFunction As System.Windows.Forms.Label
    Friend WithEvents grpMeasureType As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnMeasureDouble As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnMeasureSinglePos2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnMeasureSinglePos1 As System.Windows.Forms.RadioButton
    Friend WithEvents dgvMethodMeasuring As System.Windows.Forms.DataGridView
    Friend WithEvents lblMethodMeasuring As System.Windows.Forms.Label
    Friend WithEvents Info As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Concentration As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Transmission As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Measure As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdSwichMode As System.Windows.Forms.Button
    Friend WithEvents txtDescriptionSample As System.Windows.Forms.TextBox
    Friend WithEvents lblDescriptionSample As System.Windows.Forms.Label
    Friend WithEvents txtResultSampleValue As System.Windows.Forms.TextBox
    Friend WithEvents lblResultSampleValue As System.Windows.Forms.Label
    Friend WithEvents txtResultEvaluationSample As System.Windows.Forms.TextBox
    Friend WithEvents lblResultSampleEvaluation As System.Windows.Forms.Label
    Friend WithEvents lblSampleMeasuring As System.Windows.Forms.Label
    Friend WithEvents dgvSampleMeasuring As System.Windows.Forms.DataGridView
    Friend WithEvents Info2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Concentration2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Transmission2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Measure2 As System.Windows.Forms.DataGridViewButtonColumn
End Class
