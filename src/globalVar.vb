Imports System
Imports System.Windows

''' <summary>
''' Every member is Shared, so all forms read and write one copy per process and instances carry no
''' state.
''' </summary>
Public Class globalVar
    ' =================================================================
    ' diverse global variables for this project

    Public Shared ActiveLanguageName As String '             deutsch, english
    '                                                        deutsch=German
    '                                                        english=Englisch
    Public Shared ActiveIP As String 'Active IP address of connected client
    Public Shared ActiveHostName As String
    Public Shared ActiveStdPathMethods As String ' Active path for Methods
    Public Shared ActiveStdPathSamples As String ' Active path for Samples(Results)
    Public Shared ActiveOperation As String 'actual device operation
    ''' <summary>
    ''' Int16 limits worker ids to -32768 through 32767.
    ''' </summary>
    Public Shared ActiveJobWorkerId As Int16
    Public Shared ActiveJobWorkerIdOld As Int16
    ''' <summary>
    ''' Step counts, durations, factors and timeouts are kept as text, so callers convert them
    ''' before any arithmetic.
    ''' </summary>
    Public Shared ActiveStepsPos0To1 As String 'how many steps should be performed
    Public Shared ActiveStepsPos1To2 As String 'how many steps should be performed
    Public Shared ActiveStepsPos2To1 As String 'how many steps should be performed
    Public Shared ActiveSensorCorrectionFactor As String
    Public Shared ActiveMeasuringDuration As String
    Public Shared ActiveManualLaserOn As Boolean 'Laserlight is activated?
    Public Shared ActiveManualIndicatorOn As Boolean 'Indicator light is activated?
    Public Shared ActiveOperationTimeoutMin As String
    Public Shared ActiveOperationTimeoutFactor As String
    Public Shared PositionChangeAfterCalibration As Integer
    Public Shared RegressionResultFormulaM As Double
    Public Shared RegressionResultFormulaB As Double
    Public Sub New()

    End Sub
End Class
