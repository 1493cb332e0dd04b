' Remote-controls up to MaxConnect controllers over SSH by opening an interactive shell, starting
' a Python interpreter on the device and typing ftrobopy calls into it, then cutting results out
' of the echoed console text. ConnectTXT must run first for a slot, because it creates that slot's
' shell and the Python object txt that all TXT methods address; CloseTXT ends the session. Each
' TXT wrapper writes one Python line, pauses, waits for the ">>>" prompt, and then returns a fixed
' status string or slices the reply with InStr and Mid at fixed offsets. Replies holding several
' values are parsed into shared fields of nested result classes. Pictures take the path
' startCameraOnline, getCameraFrame, transferPicture over SFTP, then checkPicture on the local
' file.
Imports System.IO
Imports Tamir.SharpSsh

Public Class ftRoboRemote
    ''' <summary>
    ''' Highest usable slot number. Arrays declared with (MaxConnect) have indexes 0 to 10; every
    ''' guard rejects 0, so slots 1 to 10 are the ones in use.
    ''' </summary>
    Public Const MaxConnect As Int16 = 10
    ''' <summary>
    ''' One shell per slot, created by ConnectTXT and used by every TXT method. Calling a TXT method
    ''' for a slot that was never connected dereferences Nothing and raises a
    ''' NullReferenceException.
    ''' </summary>
    Private Shared ssh(MaxConnect) As SshShell 'Define SSH
    ''' <summary>
    ''' Replaced with a new session on each transferPicture call and only used inside it.
    ''' </summary>
    Private Shared sftp(MaxConnect) As Sftp 'Define sftp
    ''' <summary>
    ''' Filled by ConnectTXT from the output of the remote hostname command and set to "not defined"
    ''' by CloseTXT; before the first connect the entry is Nothing.
    ''' </summary>
    Public Shared RemoteHostname(MaxConnect) As String


    ''' <summary>
    ''' Tests the local file that transferPicture wrote. A file of exactly 100 bytes or less gives
    ''' the error string; a missing file makes FileInfo.Length throw FileNotFoundException, which
    ''' reaches the caller instead of the error string.
    ''' </summary>
    Public Shared Function checkPicture(ByVal checkPath As String) As String
        ' check Picture: exists and has >100 bytes size
        Dim retval As String = "checkPicture error"
        Dim PictureFile As FileInfo = New FileInfo(checkPath)
        If PictureFile.Length > 100 Then
            retval = "checkPicture OK"
        End If
        Return retval
    End Function

    ''' <summary>
    ''' Downloads the image that getCameraFrame leaves on the device to targetPath, opening and
    ''' closing its own SFTP session, independent of the SSH shell of the same slot.
    ''' </summary>
    Public Shared Function transferPicture(ByVal ComputerNo As Int16, ByVal ComputerIP As String, ByVal targetPath As String) As String
        Dim retval As String = "transferPicture error"
        ' Slot outside 1..MaxConnect returns the error string before any connection is made; the
        ' same guard opens every method below.
        If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
        ' A new session object is created on every call, overwriting the one stored for this slot
        ' by an earlier call.
        sftp(ComputerNo) = New Sftp(ComputerIP, "ROBOPro", "ROBOPro")
        ' Fixed 100 ms pauses around connecting and downloading add about 300 ms to each transfer.
        System.Threading.Thread.Sleep(100)
        sftp(ComputerNo).Connect()
        System.Threading.Thread.Sleep(100)
        Try
            ' The remote source path is fixed; it is the same path that getCameraFrame names in
            ' its OK string.
            sftp(ComputerNo).Get("/opt/knobloch/ftrobopy/PICTURES/txtimg.jpg", targetPath)
            System.Threading.Thread.Sleep(100)
        Finally
            sftp(ComputerNo).Close()
        End Try
        ' Exceptions from Connect or Get propagate to the caller; after a failed Get the session
        ' is closed first. The OK string is returned only when all steps ran.
        Return "transferPicture OK"
   End Function

    ''' <summary>
    ''' Opens the slot's shell and brings it to a Python prompt with a ready txt object. The order
    ''' matters: the interpreter must be running before the import, the import before txt is
    ''' created, and txt must exist before startOnline and before any TXT method is called. Failures
    ''' inside the SSH library surface as exceptions; if the method returns, it returns the OK
    ''' string.
    ''' </summary>
    Public Shared Function ConnectTXT(ByVal ComputerNo As Int16, ByVal ComputerIP As String) As String
        Dim Startup As String
        Dim i As Int16
        Dim iMax As Int16
        Dim retval As String = "ConnectTXT error"

        If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
        ssh(ComputerNo) = New SshShell(ComputerIP, "ROBOPro", "ROBOPro")
        ' Connects with fixed credentials, then waits a second before reading the banner.
        ssh(ComputerNo).Connect() 'Connect SSH
        System.Threading.Thread.Sleep(1000)
        ' Expect blocks on the welcome banner so the hostname command is not typed before the
        ' login has finished.
        Startup = ssh(ComputerNo).Expect("Welcome to FT-txt") 'wait for prompt
        ssh(ComputerNo).RedirectToConsole()
        ssh(ComputerNo).WriteLine("hostname")
        System.Threading.Thread.Sleep(200)
        ' Reads up to the first "$", which is expected to follow the hostname output.
        Startup = ssh(ComputerNo).Expect("$")
        i = InStr(Startup, "hostname")
        iMax = InStr(Startup, "$")
        ' Assumes the text holds the echoed "hostname" (8 characters), a line break, the name, a
        ' line break and then "$". For "hostname", CR, LF, "myhost", CR, LF, "$" with i = 1 and
        ' iMax = 19, the start is 11 and the length 19 - 1 - 12 = 6, giving "myhost".
        RemoteHostname(ComputerNo) = Mid(Startup, i + 10, iMax - i - 12)
        ' Starts the interpreter by a path relative to the login directory; from here on every
        ' Expect waits for the ">>>" prompt.
        ssh(ComputerNo).WriteLine("bin/python")
        System.Threading.Thread.Sleep(200)
        Startup = ssh(ComputerNo).Expect(">>>")
        ssh(ComputerNo).WriteLine("import ftrobopy")
        System.Threading.Thread.Sleep(200)
        Startup = ssh(ComputerNo).Expect(">>>")
        ' Creates the Python variable txt bound to the device's own address and port 65000; every
        ' TXT method below types calls on this variable.
        ssh(ComputerNo).WriteLine("txt = ftrobopy.ftTXT('" + ComputerIP + "', 65000)")
        Startup = ssh(ComputerNo).Expect(">>>")
        ' Starts online mode and gives it a second before waiting for the prompt.
        ssh(ComputerNo).WriteLine("txt.startOnline()")
        System.Threading.Thread.Sleep(1000)
        Startup = ssh(ComputerNo).Expect(">>>")
        Return "ConnectTXT OK"
    End Function

    ''' <summary>
    ''' Ends online mode, closes the slot's shell and resets its host name. It relies on ConnectTXT
    ''' having run for the same slot; the ssh entry itself is left in place after Close.
    ''' </summary>
    Public Shared Function CloseTXT(ByVal ComputerNo As Int16) As String
        Dim Startup
        Dim retval As String = "CloseTXT error"
        If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
        ssh(ComputerNo).WriteLine("txt.stopOnline()")
        System.Threading.Thread.Sleep(100)
        Startup = ssh(ComputerNo).Expect(">>>")
        ssh(ComputerNo).Close()
        retval = "CloseTXT OK"
        RemoteHostname(ComputerNo) = "not defined"
        Return retval
    End Function

    ''' <summary>
    ''' Each of these three enums has one member whose value comes from the TXT constants: Ai is 1,
    ''' mm1 is 0 and v10 is 0.
    ''' </summary>
    Public Enum TXTInputSettings As Short
        Ai = TXT.C_DIGITAL
    End Enum

    Public Enum TXTInputDigitScales As Short
        mm1 = TXT.C_ANALOG
    End Enum

    Public Enum TXTInputVoltageRanges As Short
        v10 = TXT.C_VOLTAGE
    End Enum

    ''' <summary>
    ''' Wrappers around one ftrobopy call each on the slot's Python object txt. A returned OK string
    ''' only means the "&gt;&gt;&gt;" prompt came back; what Python printed before it is not checked
    ''' unless the method parses it.
    ''' </summary>
    Class TXT
        ''' <summary>
        ''' Resistor takes its value 1 from C_RESISTOR, declared below; constants can be referenced
        ''' before their declaration.
        ''' </summary>
        Public Enum TXTInputSwitchType As Short
            Resistor = C_RESISTOR
        End Enum

        Public Const C_OUTPUT As Short = 0
        Public Const C_MOTOR As Short = 1
        Public Const C_VOLTAGE As Short = 0
        Public Const C_SWITCH As Short = 1
        Public Const C_RESISTOR As Short = 1
        Public Const C_ULTRASONIC As Short = 3
        Public Const C_ANALOG As Short = 0
        Public Const C_DIGITAL As Short = 1

        ''' <summary>
        ''' Must run before getCameraFrame so frames are available in the remote session.
        ''' </summary>
        Public Shared Function startCameraOnline(ByVal ComputerNo As Int16) As String
            Dim Startup
            Dim retval As String = "startCameraOnline error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            ssh(ComputerNo).WriteLine("txt.startCameraOnline()")
            System.Threading.Thread.Sleep(100)
            Startup = ssh(ComputerNo).Expect(">>>")
            retval = "startCameraOnline OK"
            Return retval
        End Function

        ''' <summary>
        ''' Tries up to five times to have the device store a frame, with a second of sleep before
        ''' and after each attempt, so a full failure costs about ten seconds. A reply shorter than
        ''' 100 characters counts as success; a longer one leaves the error string and repeats.
        ''' </summary>
        Public Shared Function getCameraFrame(ByVal ComputerNo As Int16) As String
            Dim i As Integer
            Dim Startup
            Dim retval As String = "getCameraFrame error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            For i = 1 To 5
                System.Threading.Thread.Sleep(1000)
                ssh(ComputerNo).WriteLine("pic = txt.getCameraFrame()")
                System.Threading.Thread.Sleep(1000)
                Startup = ssh(ComputerNo).Expect(">>>")
                If Len(Startup) < 100 Then
                    ' Setting i to 5 ends the loop: Next raises it to 6, which is past the upper
                    ' bound.
                    i = 5
                    retval = "getCameraFrame OK, picture is on RoboTXT /opt/knobloch/ftrobopy/PICTURES/txtimg.jpg"
                End If
            Next
            Return retval
        End Function

        ''' <summary>
        ''' Waits a full second before the prompt check, longer than most other commands here.
        ''' </summary>
        Public Shared Function stopCameraOnline(ByVal ComputerNo As Int16) As String
            Dim Startup
            Dim retval As String = "stopCameraOnline error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            ssh(ComputerNo).WriteLine("txt.stopCameraOnline()")
            System.Threading.Thread.Sleep(1000)
            Startup = ssh(ComputerNo).Expect(">>>")
            retval = "stopCameraOnline OK"
            Return retval
        End Function
        ''' <summary>
        ''' Parsed results of getCurrentIr. All fields are Shared and not per slot, so a call for
        ''' any ComputerNo overwrites the values left by a call for another slot.
        ''' </summary>
        Class getCurrentIrResult
            ''' <summary>
            ''' The 26 numbers of the reply, in the order they appear.
            ''' </summary>
            Class raw
                Public Shared field01 As Int16
                Public Shared field02 As Int16
                Public Shared field03 As Int16
                Public Shared field04 As Int16
                Public Shared field05 As Int16
                Public Shared field06 As Int16
                Public Shared field07 As Int16
                Public Shared field08 As Int16
                Public Shared field09 As Int16
                Public Shared field10 As Int16
                Public Shared field11 As Int16
                Public Shared field12 As Int16
                Public Shared field13 As Int16
                Public Shared field14 As Int16
                Public Shared field15 As Int16
                Public Shared field16 As Int16
                Public Shared field17 As Int16
                Public Shared field18 As Int16
                Public Shared field19 As Int16
                Public Shared field20 As Int16
                Public Shared field21 As Int16
                Public Shared field22 As Int16
                Public Shared field23 As Int16
                Public Shared field24 As Int16
                Public Shared field25 As Int16
                Public Shared field26 As Int16
            End Class
            ''' <summary>
            ''' Sixteen values derived from raw by getCurrentIr; a value stays 0 unless its group's
            ''' checks pass.
            ''' </summary>
            Class processed
                Public Shared Pdl_00_LH As Int16
                Public Shared Pdl_00_LV As Int16
                Public Shared Pdl_00_RH As Int16
                Public Shared Pdl_00_RV As Int16
                Public Shared Pdl_10_LH As Int16
                Public Shared Pdl_10_LV As Int16
                Public Shared Pdl_10_RH As Int16
                Public Shared Pdl_10_RV As Int16
                Public Shared Pdl_01_LH As Int16
                Public Shared Pdl_01_LV As Int16
                Public Shared Pdl_01_RH As Int16
                Public Shared Pdl_01_RV As Int16
                Public Shared Pdl_11_LH As Int16
                Public Shared Pdl_11_LV As Int16
                Public Shared Pdl_11_RH As Int16
                Public Shared Pdl_11_RV As Int16
            End Class
        End Class


        ''' <summary>
        ''' Sends the query, splits the reply at its commas into raw.field01 to field26 with Val,
        ''' then fills processed from four five-value groups. If the reply has fewer commas than
        ''' expected, InStr returns 0 and Mid gets a negative length, which raises an exception; Val
        ''' results beyond the Int16 range raise an OverflowException on assignment.
        ''' </summary>
        Public Shared Function getCurrentIr(ByVal ComputerNo As Int16) As String ' TXT only
            Dim i As Int16
            Dim j As Int16
            Dim Startup
            Dim retval As String = "getCurrentIr error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            ssh(ComputerNo).WriteLine("txt.getCurrentIr()")
            System.Threading.Thread.Sleep(100)
            Startup = ssh(ComputerNo).Expect(">>>")
            ' i marks the echoed command and j the first comma in the text; the echo itself
            ' contains no comma.
            i = InStr(Startup, "txt.getCurrentIr()")
            j = InStr(Startup, ",")

            ' Skips the 18-character echo plus 3 more characters (line break and opening bracket).
            ' For "txt.getCurrentIr()", CR, LF, "(12, 0, ..." with i = 1, the value starts at 22
            ' and the comma is at 24, so the length is 24 - 1 - 21 = 2, giving 12.
            getCurrentIrResult.raw.field01 = Val(Mid(Startup, i + 18 + 3, j - i - 18 - 3))
            ' InStr starting at j finds the comma at j itself, so i is the comma before the value
            ' and j the next one; the value starts at i + 2 after ", ". For ", 0," with i = 24 and
            ' j = 27 the length is 27 - 24 - 2 = 1.
            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ",")
            getCurrentIrResult.raw.field02 = Val(Mid(Startup, i + 2, j - i - 2))

            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ",")
            getCurrentIrResult.raw.field03 = Val(Mid(Startup, i + 2, j - i - 2))

            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ",")
            getCurrentIrResult.raw.field04 = Val(Mid(Startup, i + 2, j - i - 2))


            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ",")
            getCurrentIrResult.raw.field05 = Val(Mid(Startup, i + 2, j - i - 2))

            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ",")
            getCurrentIrResult.raw.field06 = Val(Mid(Startup, i + 2, j - i - 2))

            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ",")
            getCurrentIrResult.raw.field07 = Val(Mid(Startup, i + 2, j - i - 2))

            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ",")
            getCurrentIrResult.raw.field08 = Val(Mid(Startup, i + 2, j - i - 2))

            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ",")
            getCurrentIrResult.raw.field09 = Val(Mid(Startup, i + 2, j - i - 2))

            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ",")
            getCurrentIrResult.raw.field10 = Val(Mid(Startup, i + 2, j - i - 2))

            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ",")
            getCurrentIrResult.raw.field11 = Val(Mid(Startup, i + 2, j - i - 2))

            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ",")
            getCurrentIrResult.raw.field12 = Val(Mid(Startup, i + 2, j - i - 2))

            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ",")
            getCurrentIrResult.raw.field13 = Val(Mid(Startup, i + 2, j - i - 2))

            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ",")
            getCurrentIrResult.raw.field14 = Val(Mid(Startup, i + 2, j - i - 2))

            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ",")
            getCurrentIrResult.raw.field15 = Val(Mid(Startup, i + 2, j - i - 2))

            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ",")
            getCurrentIrResult.raw.field16 = Val(Mid(Startup, i + 2, j - i - 2))

            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ",")
            getCurrentIrResult.raw.field17 = Val(Mid(Startup, i + 2, j - i - 2))

            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ",")
            getCurrentIrResult.raw.field18 = Val(Mid(Startup, i + 2, j - i - 2))

            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ",")
            getCurrentIrResult.raw.field19 = Val(Mid(Startup, i + 2, j - i - 2))

            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ",")
            getCurrentIrResult.raw.field20 = Val(Mid(Startup, i + 2, j - i - 2))

            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ",")
            getCurrentIrResult.raw.field21 = Val(Mid(Startup, i + 2, j - i - 2))

            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ",")
            getCurrentIrResult.raw.field22 = Val(Mid(Startup, i + 2, j - i - 2))

            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ",")
            getCurrentIrResult.raw.field23 = Val(Mid(Startup, i + 2, j - i - 2))

            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ",")
            getCurrentIrResult.raw.field24 = Val(Mid(Startup, i + 2, j - i - 2))

            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ",")
            getCurrentIrResult.raw.field25 = Val(Mid(Startup, i + 2, j - i - 2))
            ' The last value ends at the prompt instead of a comma: for ", 7)", CR, LF, ">>>" with
            ' i = p, the prompt is at p + 6 and the length p + 6 - p - 5 = 1 gives "7".
            i = InStr(j, Startup, ",")
            j = InStr(i + 1, Startup, ">>>")
            getCurrentIrResult.raw.field26 = Val(Mid(Startup, i + 2, j - i - 5))

            ' resultate auswerten
            getCurrentIrResult.processed.Pdl_00_LH = 0
            ' All processed values are cleared first so that groups whose checks fail read 0
            ' instead of the result of an earlier call.
            getCurrentIrResult.processed.Pdl_00_LV = 0
            getCurrentIrResult.processed.Pdl_00_RH = 0
            getCurrentIrResult.processed.Pdl_00_RV = 0

            getCurrentIrResult.processed.Pdl_10_LH = 0
            getCurrentIrResult.processed.Pdl_10_LV = 0
            getCurrentIrResult.processed.Pdl_10_RH = 0
            getCurrentIrResult.processed.Pdl_10_RV = 0

            getCurrentIrResult.processed.Pdl_01_LH = 0
            getCurrentIrResult.processed.Pdl_01_LV = 0
            getCurrentIrResult.processed.Pdl_01_RH = 0
            getCurrentIrResult.processed.Pdl_01_RV = 0

            getCurrentIrResult.processed.Pdl_11_LH = 0
            getCurrentIrResult.processed.Pdl_11_LV = 0
            getCurrentIrResult.processed.Pdl_11_RH = 0
            getCurrentIrResult.processed.Pdl_11_RV = 0

            ' Group rule: field05 must equal a group marker (0, 4, 8 or 12) and the fifth field of
            ' that group's block (field10, 15, 20 or 25) must hold the same marker; then each of
            ' field01 to field04 is copied only when it equals its counterpart in that block.
            ' Since field05 has one value, at most one group is filled per call. Example: field05
            ' = 4, field15 = 4, field01 = field11 = -15 sets Pdl_10_LH to -15, while field02 = 20
            ' against field12 = 19 leaves Pdl_10_LV at 0.
            If (getCurrentIrResult.raw.field05 = 0) And (getCurrentIrResult.raw.field10 = 0) Then
                If getCurrentIrResult.raw.field01 = getCurrentIrResult.raw.field06 Then
                    getCurrentIrResult.processed.Pdl_00_LH = getCurrentIrResult.raw.field01
                End If
                If getCurrentIrResult.raw.field02 = getCurrentIrResult.raw.field07 Then
                    getCurrentIrResult.processed.Pdl_00_LV = getCurrentIrResult.raw.field02
                End If
                If getCurrentIrResult.raw.field03 = getCurrentIrResult.raw.field08 Then
                    getCurrentIrResult.processed.Pdl_00_RH = getCurrentIrResult.raw.field03
                End If
                If getCurrentIrResult.raw.field04 = getCurrentIrResult.raw.field09 Then
                    getCurrentIrResult.processed.Pdl_00_RV = getCurrentIrResult.raw.field04
                End If
            End If
            ' Marker 4 compares fields 1 to 4 with fields 11 to 14.
            If (getCurrentIrResult.raw.field05 = 4) And (getCurrentIrResult.raw.field15 = 4) Then
                If getCurrentIrResult.raw.field01 = getCurrentIrResult.raw.field11 Then
                    getCurrentIrResult.processed.Pdl_10_LH = getCurrentIrResult.raw.field01
                End If
                If getCurrentIrResult.raw.field02 = getCurrentIrResult.raw.field12 Then
                    getCurrentIrResult.processed.Pdl_10_LV = getCurrentIrResult.raw.field02
                End If
                If getCurrentIrResult.raw.field03 = getCurrentIrResult.raw.field13 Then
                    getCurrentIrResult.processed.Pdl_10_RH = getCurrentIrResult.raw.field03
                End If
                If getCurrentIrResult.raw.field04 = getCurrentIrResult.raw.field14 Then
                    getCurrentIrResult.processed.Pdl_10_RV = getCurrentIrResult.raw.field04
                End If
            End If
            ' Marker 8 compares fields 1 to 4 with fields 16 to 19.
            If (getCurrentIrResult.raw.field05 = 8) And (getCurrentIrResult.raw.field20 = 8) Then
                If getCurrentIrResult.raw.field01 = getCurrentIrResult.raw.field16 Then
                    getCurrentIrResult.processed.Pdl_01_LH = getCurrentIrResult.raw.field01
                End If
                If getCurrentIrResult.raw.field02 = getCurrentIrResult.raw.field17 Then
                    getCurrentIrResult.processed.Pdl_01_LV = getCurrentIrResult.raw.field02
                End If
                If getCurrentIrResult.raw.field03 = getCurrentIrResult.raw.field18 Then
                    getCurrentIrResult.processed.Pdl_01_RH = getCurrentIrResult.raw.field03
                End If
                If getCurrentIrResult.raw.field04 = getCurrentIrResult.raw.field19 Then
                    getCurrentIrResult.processed.Pdl_01_RV = getCurrentIrResult.raw.field04
                End If
            End If
            ' Marker 12 compares fields 1 to 4 with fields 21 to 24.
            If (getCurrentIrResult.raw.field05 = 12) And (getCurrentIrResult.raw.field25 = 12) Then
                If getCurrentIrResult.raw.field01 = getCurrentIrResult.raw.field21 Then
                    getCurrentIrResult.processed.Pdl_11_LH = getCurrentIrResult.raw.field01
                End If
                If getCurrentIrResult.raw.field02 = getCurrentIrResult.raw.field22 Then
                    getCurrentIrResult.processed.Pdl_11_LV = getCurrentIrResult.raw.field02
                End If
                If getCurrentIrResult.raw.field03 = getCurrentIrResult.raw.field23 Then
                    getCurrentIrResult.processed.Pdl_11_RH = getCurrentIrResult.raw.field03
                End If
                If getCurrentIrResult.raw.field04 = getCurrentIrResult.raw.field24 Then
                    getCurrentIrResult.processed.Pdl_11_RV = getCurrentIrResult.raw.field04
                End If
            End If

            retval = "getCurrentIr OK, results are in getCurrentIrResult"
            Return retval
        End Function

        ''' <summary>
        ''' Clamps the slave to 1..4 and the master to 0..4, then shifts only the slave to a 0-based
        ''' index; the master is passed as given. Example: slave 2, master 1 sends
        ''' "txt.setMotorSyncMaster(1, 1)".
        ''' </summary>
        Public Shared Function setMotorSyncMaster(ByVal ComputerNo As Int16, ByVal slaveMotorID As Int16, ByVal masterMotorID As Int16) As String
            Dim CMD As String
            Dim Startup As String
            Dim retval As String = "setMotorSyncMaster error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            If slaveMotorID < 1 Then slaveMotorID = 1
            If slaveMotorID > 4 Then slaveMotorID = 4
            If masterMotorID < 0 Then masterMotorID = 0
            If masterMotorID > 4 Then masterMotorID = 4
            slaveMotorID = slaveMotorID - 1 ' das ist ein bug in der lib ftrobopy.py
            CMD = "txt.setMotorSyncMaster(" & slaveMotorID & ", " & masterMotorID & ")"
            ssh(ComputerNo).WriteLine(CMD)
            System.Threading.Thread.Sleep(100)
            Startup = ssh(ComputerNo).Expect(">>>")
            retval = "setMotorSyncMaster OK"
            Return retval

        End Function

        ''' <summary>
        ''' Motor numbers 1..4 (out-of-range values clamped) become indexes 0..3 in the Python call.
        ''' </summary>
        Public Shared Function incrMotorCmdId(ByVal ComputerNo As Int16, ByVal motor As Int16) As String
            Dim CMD As String
            Dim Startup As String
            Dim retval As String = "incrMotorCmdId error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            If motor < 1 Then motor = 1
            If motor > 4 Then motor = 4
            motor = motor - 1 ' das ist ein bug in der lib ftrobopy.py
            CMD = "txt.incrMotorCmdId(" & motor & ")"
            ssh(ComputerNo).WriteLine(CMD)
            System.Threading.Thread.Sleep(100)
            Startup = ssh(ComputerNo).Expect(">>>")
            retval = "incrMotorCmdId OK"
            Return retval
        End Function

        ''' <summary>
        ''' Negative step counts are sent as 0. Example: motor 3 with 500 steps sends
        ''' "txt.setMotorDistance(2, 500)".
        ''' </summary>
        Public Shared Function setMotorDistance(ByVal ComputerNo As Int16, ByVal motor As Int16, ByVal encoderSteps As Int16) As String
            Dim CMD As String
            Dim Startup As String
            Dim retval As String = "setMotorDistance error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            If motor < 1 Then motor = 1
            If motor > 4 Then motor = 4
            If encoderSteps < 0 Then encoderSteps = 0
            If encoderSteps > 32767 Then encoderSteps = 32767
            motor = motor - 1 ' das ist ein bug in der lib ftrobopy.py
            CMD = "txt.setMotorDistance(" & motor & ", " & encoderSteps & ")"
            ssh(ComputerNo).WriteLine(CMD)
            System.Threading.Thread.Sleep(100)
            Startup = ssh(ComputerNo).Expect(">>>")
            retval = "setMotorDistance OK"
            Return retval
        End Function

        ''' <summary>
        ''' Returns the text between the echo and the prompt, or the error string for a bad slot;
        ''' both are plain strings, so callers cannot tell them apart by type.
        ''' </summary>
        Public Shared Function getHost(ByVal ComputerNo As Int16) As String
            Dim i As Int16
            Dim j As Int16
            Dim Startup
            Dim retval As String = "getHost error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            ssh(ComputerNo).WriteLine("txt.getHost()")
            System.Threading.Thread.Sleep(100)
            Startup = ssh(ComputerNo).Expect(">>>")

            i = InStr(Startup, "txt.getHost()")
            j = InStr(Startup, ">>>")
            ' Starts 16 characters after the start of the 13-character echo and ends 3 characters
            ' before the prompt. For "txt.getHost()", CR, LF, "'host'", CR, LF, ">>>" with i = 1
            ' and j = 24, the start is 17 and the length 24 - 1 - 19 = 4, giving host.
            retval = Mid(Startup, i + 16, j - i - 19)
            Return retval
        End Function


        ''' <summary>
        ''' Input numbers 1..4 (clamped) become indexes 0..3.
        ''' </summary>
        Public Shared Function incrCounterCmdId(ByVal ComputerNo As Int16, ByVal InputID As Int16) As String
            Dim CMD As String
            Dim Startup As String
            Dim retval As String = "incrCounterCmdId error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            If InputID < 1 Then InputID = 1
            If InputID > 4 Then InputID = 4
            InputID = InputID - 1 ' das ist ein bug in der lib ftrobopy.py
            CMD = "txt.incrCounterCmdId(" & InputID & ")"
            ssh(ComputerNo).WriteLine(CMD)
            System.Threading.Thread.Sleep(100)
            Startup = ssh(ComputerNo).Expect(">>>")
            retval = "incrCounterCmdId OK"
            Return retval
        End Function

        ''' <summary>
        ''' Filled only by the all-counters form of getCurrentCounterValue; Shared, so one set of
        ''' values for all slots.
        ''' </summary>
        Class getCurrentCounterValueResult
            Public Shared Counter1 As Int16
            Public Shared Counter2 As Int16
            Public Shared Counter3 As Int16
            Public Shared Counter4 As Int16
        End Class

        ''' <summary>
        ''' InputID 0 queries all four counters and stores them in getCurrentCounterValueResult,
        ''' returning a status text; 1 to 4 query one counter at index 0 to 3 and return the reply
        ''' text itself. Values below 0 act as 0 and above 4 as 4.
        ''' </summary>
        Public Shared Function getCurrentCounterValue(ByVal ComputerNo As Int16, ByVal InputID As Int16) As String
            Dim CMD As String
            Dim Startup As String
            Dim retval As String = "getCurrentCounterValue error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            If InputID < 0 Then InputID = 0
            If InputID > 4 Then InputID = 4

            InputID = InputID - 1 ' das ist ein bug in der lib ftrobopy.py
            If InputID = -1 Then
                CMD = "txt.getCurrentCounterValue()"
            Else
                CMD = "txt.getCurrentCounterValue(" & InputID & ")"
            End If
            ssh(ComputerNo).WriteLine(CMD)
            System.Threading.Thread.Sleep(100)
            ' Waits for the prompt, so the reply and ">>>" are in the returned text for the parsing
            ' below.
            Startup = ssh(ComputerNo).Expect(">>>")
            Dim i As Int16
            Dim j As Int16

            If InputID = -1 Then
                retval = "getCurrentCounterValue OK, results are in getCurrentCounterValueResult"


                i = InStr(Startup, "txt.getCurrentCounterValue()")
                j = InStr(Startup, ",")
                ' Same slicing as in getCurrentIr, with the 28-character echo length taken from
                ' Len(CMD) plus 3 for line break and opening bracket.
                getCurrentCounterValueResult.Counter1 = Val(Mid(Startup, i + Len(CMD) + 3, j - i - Len(CMD) - 3))


                i = InStr(j, Startup, ",")
                j = InStr(i + 1, Startup, ",")
                getCurrentCounterValueResult.Counter2 = Val(Mid(Startup, i + 2, j - i - 2))

                i = InStr(j, Startup, ",")
                j = InStr(i + 1, Startup, ",")
                getCurrentCounterValueResult.Counter3 = Val(Mid(Startup, i + 2, j - i - 2))

                i = InStr(j, Startup, ",")
                j = InStr(i + 1, Startup, ">>>")
                ' Last value ends at the prompt, 5 characters after the comma-space and value, as
                ' in getCurrentIr.
                getCurrentCounterValueResult.Counter4 = Val(Mid(Startup, i + 2, j - i - 5))

            Else
                i = InStr(Startup, CMD)
                j = InStr(Startup, ">>>")
                ' Skips the echo and its line break and stops 2 characters before the prompt. For
                ' the 29-character "txt.getCurrentCounterValue(0)", CR, LF, "5", CR, LF, ">>>"
                ' with i = 1 and j = 35, the start is 32 and the length 35 - 1 - 29 - 4 = 1,
                ' giving "5".
                retval = Mid(Startup, i + Len(CMD) + 2, j - i - Len(CMD) - 4)
            End If
            Return retval

        End Function


        ''' <summary>
        ''' The repeat count is passed to Python without clamping.
        ''' </summary>
        Public Shared Function setSoundRepeat(ByVal ComputerNo As Int16, ByVal repeat As Int16) As String
            Dim Startup As String
            Dim retval As String = "setSoundRepeat error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            ssh(ComputerNo).WriteLine("txt.setSoundRepeat(" & repeat & ")")
            System.Threading.Thread.Sleep(100)
            Startup = ssh(ComputerNo).Expect(">>>")
            retval = "setSoundRepeat OK"
            Return retval
        End Function

        ''' <summary>
        ''' The sound number is passed without clamping or index shift, unlike the motor and input
        ''' wrappers.
        ''' </summary>
        Public Shared Function setSoundIndex(ByVal ComputerNo As Int16, ByVal SoundNo As Int16) As String
            Dim Startup As String
            Dim retval As String = "setSoundIndex error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            ssh(ComputerNo).WriteLine("txt.setSoundIndex(" & SoundNo & ")")
            System.Threading.Thread.Sleep(100)
            Startup = ssh(ComputerNo).Expect(">>>")
            retval = "setSoundIndex OK"
            Return retval
        End Function

        ''' <summary>
        ''' Filled only by the all-inputs form of getCurrentInput; Shared across slots.
        ''' </summary>
        Class getCurrentInputResult
            Public Shared In1 As Int16
            Public Shared In2 As Int16
            Public Shared In3 As Int16
            Public Shared In4 As Int16
            Public Shared In5 As Int16
            Public Shared In6 As Int16
            Public Shared In7 As Int16
            Public Shared In8 As Int16
        End Class


        ''' <summary>
        ''' InputID 0 reads all eight inputs into getCurrentInputResult; 1 to 8 read one input at
        ''' index 0 to 7 and return the reply text. Values are clamped to 0..8 first.
        ''' </summary>
        Public Shared Function getCurrentInput(ByVal ComputerNo As Int16, ByVal InputID As Int16) As String
            Dim CMD As String
            Dim Startup As String
            Dim retval As String = "getCurrentInput error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            If InputID < 0 Then InputID = 0
            If InputID > 8 Then InputID = 8

            InputID = InputID - 1 ' das ist ein bug in der lib ftrobopy.py
            If InputID = -1 Then
                CMD = "txt.getCurrentInput()"
            Else
                CMD = "txt.getCurrentInput(" & InputID & ")"
            End If
            ssh(ComputerNo).WriteLine(CMD)
            System.Threading.Thread.Sleep(100)
            Startup = ssh(ComputerNo).Expect(">>>")
            Dim i As Int16
            Dim j As Int16

            If InputID = -1 Then
                retval = "getCurrentInput OK, results are in getCurrentInputResult"


                i = InStr(Startup, "txt.getCurrentInput()")
                j = InStr(Startup, ",")
                ' The no-argument echo is 21 characters; 3 more skip the line break and opening
                ' bracket before the first value.
                getCurrentInputResult.In1 = Val(Mid(Startup, i + Len(CMD) + 3, j - i - Len(CMD) - 3))


                i = InStr(j, Startup, ",")
                j = InStr(i + 1, Startup, ",")
                getCurrentInputResult.In2 = Val(Mid(Startup, i + 2, j - i - 2))

                i = InStr(j, Startup, ",")
                j = InStr(i + 1, Startup, ",")
                getCurrentInputResult.In3 = Val(Mid(Startup, i + 2, j - i - 2))

                i = InStr(j, Startup, ",")
                j = InStr(i + 1, Startup, ",")
                getCurrentInputResult.In4 = Val(Mid(Startup, i + 2, j - i - 2))

                i = InStr(j, Startup, ",")
                j = InStr(i + 1, Startup, ",")
                getCurrentInputResult.In5 = Val(Mid(Startup, i + 2, j - i - 2))

                i = InStr(j, Startup, ",")
                j = InStr(i + 1, Startup, ",")
                getCurrentInputResult.In6 = Val(Mid(Startup, i + 2, j - i - 2))

                i = InStr(j, Startup, ",")
                j = InStr(i + 1, Startup, ",")
                getCurrentInputResult.In7 = Val(Mid(Startup, i + 2, j - i - 2))

                i = InStr(j, Startup, ",")
                j = InStr(i + 1, Startup, ">>>")
                getCurrentInputResult.In8 = Val(Mid(Startup, i + 2, j - i - 5))

            Else
                ' Same single-value slicing as getCurrentCounterValue: echo plus line break
                ' skipped, two characters before the prompt dropped.
                i = InStr(Startup, CMD)
                j = InStr(Startup, ">>>")
                retval = Mid(Startup, i + Len(CMD) + 2, j - i - Len(CMD) - 4)
            End If
            Return retval

        End Function


        ''' <summary>
        ''' Sends the call exactly as written and reports OK once the prompt returns.
        ''' </summary>
        Public Shared Function stopAll(ByVal ComputerNo As Int16) As String
            Dim Startup As String
            Dim retval As String = "stopAll error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            ssh(ComputerNo).WriteLine("txt.StopAll()")
            System.Threading.Thread.Sleep(100)
            Startup = ssh(ComputerNo).Expect(">>>")
            retval = "stopAll OK"
            Return retval
        End Function

        Public Shared Function incrSoundCmdId(ByVal ComputerNo As Int16) As String
            Dim Startup As String
            Dim retval As String = "incrSoundCmdId error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            ssh(ComputerNo).WriteLine("txt.incrSoundCmdId()")
            System.Threading.Thread.Sleep(100)
            Startup = ssh(ComputerNo).Expect(">>>")
            retval = "incrSoundCmdId OK"
            Return retval
        End Function

        ''' <summary>
        ''' Skips the 24-character echo plus 20 further characters and ends 3 characters before the
        ''' prompt, so the returned text is the part of the reply between those fixed margins.
        ''' </summary>
        Public Shared Function getFirmwareVersion(ByVal ComputerNo As Int16) As String
            Dim Startup As String
            Dim i As Int16
            Dim j As Int16
            Dim retval As String = "getFirmwareVersion error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            ssh(ComputerNo).WriteLine("txt.getFirmwareVersion()")
            System.Threading.Thread.Sleep(100)
            Startup = ssh(ComputerNo).Expect(">>>")

            i = InStr(Startup, "txt.getFirmwareVersion()")
            j = InStr(Startup, ">>>")
            retval = Mid(Startup, i + 20 + 24, j - i - 23 - 24)
            Return retval
        End Function

        ''' <summary>
        ''' Prints the number in hex, so the echo is the print wrapper; the search text is its last
        ''' 24 characters. The slice starts 26 characters after that match (echo tail plus line
        ''' break) and ends 4 characters before the prompt: for j = i + 39 it returns the 9
        ''' characters from i + 26.
        ''' </summary>
        Public Shared Function getVersionNumber(ByVal ComputerNo As Int16) As String
            Dim Startup As String
            Dim i As Int16
            Dim j As Int16
            Dim retval As String = "getVersionNumber error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            ssh(ComputerNo).WriteLine("print(hex(txt.getVersionNumber()))")
            System.Threading.Thread.Sleep(100)
            Startup = ssh(ComputerNo).Expect(">>>")

            i = InStr(Startup, "txt.getVersionNumber()))")
            j = InStr(Startup, ">>>")
            retval = Mid(Startup, i + 2 + 24, j - i - 6 - 24)
            Return retval
        End Function


        ''' <summary>
        ''' Starts 23 characters after the start of the 19-character echo and ends 3 characters
        ''' before the prompt: for j = i + 30 it returns the 4 characters from i + 23.
        ''' </summary>
        Public Shared Function getDevicename(ByVal ComputerNo As Int16) As String
            Dim Startup As String
            Dim i As Int16
            Dim j As Int16
            Dim retval As String = "getDevicename error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            ssh(ComputerNo).WriteLine("txt.getDevicename()")
            System.Threading.Thread.Sleep(100)
            Startup = ssh(ComputerNo).Expect(">>>")

            i = InStr(Startup, "txt.getDevicename()")
            j = InStr(Startup, ">>>")
            retval = Mid(Startup, i + 3 + 20, j - i - 6 - 20)
            Return retval
        End Function


        ''' <summary>
        ''' Stores the two returned values in the Python variables name and version inside the
        ''' remote session; nothing is parsed here.
        ''' </summary>
        Public Shared Function queryStatus(ByVal ComputerNo As Int16) As String
            Dim Startup As String
            Dim retval As String = "queryStatus error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            ssh(ComputerNo).WriteLine("name, version = txt.queryStatus()")
            System.Threading.Thread.Sleep(100)
            Startup = ssh(ComputerNo).Expect(">>>")
            retval = "queryStatus OK"
            Return retval
        End Function

        ''' <summary>
        ''' Defines the Python list M of four motor settings in the remote session; setConfig reads
        ''' it, so M must be called before setConfig in the same session.
        ''' </summary>
        Public Shared Function M(ByVal ComputerNo As Int16, ByVal Motor1 As Int16, ByVal Motor2 As Int16, ByVal Motor3 As Int16, ByVal Motor4 As Int16) As String
            Dim Startup As String
            Dim retval As String = "DefineM error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            ssh(ComputerNo).WriteLine("M = [" & Motor1 & ", " & Motor2 & ", " & Motor3 & ", " & Motor4 & "]")
            System.Threading.Thread.Sleep(100)
            Startup = ssh(ComputerNo).Expect(">>>")
            retval = "DefineM OK"
            Return retval
        End Function

        Public Shared Function I(ByVal ComputerNo As Int16,
            ByVal Input1Type As Int16, ByVal Input1Mode As Int16,
            ByVal Input2Type As Int16, ByVal Input2Mode As Int16,
            ByVal Input3Type As Int16, ByVal Input3Mode As Int16,
            ByVal Input4Type As Int16, ByVal Input4Mode As Int16,
            ByVal Input5Type As Int16, ByVal Input5Mode As Int16,
            ByVal Input6Type As Int16, ByVal Input6Mode As Int16,
            ByVal Input7Type As Int16, ByVal Input7Mode As Int16,
            ByVal Input8Type As Int16, ByVal Input8Mode As Int16) As String
            Dim Startup As String
            Dim retval As String = "DefineI error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            ssh(ComputerNo).WriteLine("I = [(" & Input1Type & ", " & Input1Mode & "),(" & Input2Type & ", " & Input2Mode & "),(" & Input3Type & ", " & Input3Mode & "),(" & Input4Type & ", " & Input4Mode & "),(" & Input5Type & ", " & Input5Mode & "),(" & Input6Type & ", " & Input6Mode & "),(" & Input7Type & ", " & Input7Mode & "),(" & Input8Type & ", " & Input8Mode & ")]")
            System.Threading.Thread.Sleep(100)
            Startup = ssh(ComputerNo).Expect(">>>")
            retval = "DefineI OK"
            Return retval
        End Function

        Public Shared Function setConfig(ByVal ComputerNo As Int16) As String
            Dim Startup As String
            Dim retval As String = "setConfig error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            ssh(ComputerNo).WriteLine("txt.setConfig(M, I)")
            System.Threading.Thread.Sleep(200)
            Startup = ssh(ComputerNo).Expect(">>>")
            retval = "setConfig OK"
            Return retval
        End Function


        ''' <summary>
        ''' Sends the configuration update with a 200 ms pause before waiting for the prompt.
        ''' </summary>
        Public Shared Function updateConfig(ByVal ComputerNo As Int16) As String
            Dim Startup As String
            Dim retval As String = "updateConfig error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            ssh(ComputerNo).WriteLine("txt.updateConfig()")
            System.Threading.Thread.Sleep(200)
            Startup = ssh(ComputerNo).Expect(">>>")
            retval = "updateConfig OK"
            Return retval
        End Function


        ''' <summary>
        ''' Clamps the output to 1..8 and the value to 0..512, then shifts the output to index 0..7.
        ''' Example: output 3, value 600 sends "txt.setPwm(2,512)".
        ''' </summary>
        Public Shared Function setPwm(ByVal ComputerNo As Int16, ByVal Out As Int16, ByVal Value As Int16) As String
            Dim Startup As String
            Dim retval As String = "setPwm error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            If Out < 1 Then Out = 1
            If Out > 8 Then Out = 8
            If Value < 0 Then Value = 0
            If Value > 512 Then Value = 512

            Out = Out - 1 '<<<< NOTE | BUG !!!! in der Bibliothek
            ssh(ComputerNo).WriteLine("txt.setPwm(" & Out & "," & Value & ")")
            System.Threading.Thread.Sleep(100)
            Startup = ssh(ComputerNo).Expect(">>>")
            retval = "setPwm OK"
            Return retval
        End Function

        ''' <summary>
        ''' Steps the PWM value from ValueBegin toward ValueEnd, one setPwm per step with a 100 ms
        ''' pause each, and finally sets ValueEnd exactly. The duration is clamped to 0..60 and
        ''' gives 10 steps per unit.
        ''' </summary>
        Public Shared Function setPwmRamp(ByVal ComputerNo As Int16, ByVal Out As Int16, ByVal ValueBegin As Int16, ByVal ValueEnd As Int16, ByVal Duration As Int16) As String
            Dim Startup As String
            Dim retval As String = "setPwmRamp error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            If Out < 1 Then Out = 1
            If Out > 8 Then Out = 8
            Out = Out - 1 '<<< BUG !!!! in der Bibliothek

            If ValueBegin < 0 Then ValueBegin = 0
            If ValueBegin > 512 Then ValueBegin = 512
            If ValueEnd < 0 Then ValueEnd = 0
            If ValueEnd > 512 Then ValueEnd = 512
            If Duration < 0 Then Duration = 0
            If Duration > 60 Then Duration = 60
            Dim TimeSteps As Int16
            ' Example: 0 to 512 over 2 gives 20 steps and Int(25.6) = 25, so the loop sends 0, 25,
            ' ..., 500 and the final call sends 512.
            TimeSteps = Duration * 10
            ' A zero duration jumps in one step.
            If TimeSteps = 0 Then TimeSteps = 1
            Dim ValueStep As Int16
            ' Int rounds down, so a falling ramp gets a larger negative step: 512 to 0 over 2
            ' gives Int(-25.6) = -26, sending 512, 486, ..., 18, then 0.
            ValueStep = Int((ValueEnd - ValueBegin) / TimeSteps)
            ' A zero step only arises for a rise smaller than TimeSteps or equal begin and end;
            ' step 1 then keeps the loop finite, and for equal values it runs once with
            ' ValueBegin.
            If ValueStep = 0 Then ValueStep = 1
            For i As Int16 = ValueBegin To ValueEnd Step ValueStep
                ssh(ComputerNo).WriteLine("txt.setPwm(" & Out & "," & i & ")")
                System.Threading.Thread.Sleep(100)
                Startup = ssh(ComputerNo).Expect(">>>")
            Next
            ssh(ComputerNo).WriteLine("txt.setPwm(" & Out & "," & ValueEnd & ")")
            System.Threading.Thread.Sleep(100)
            Startup = ssh(ComputerNo).Expect(">>>")
            retval = "setPwmRamp OK"
            Return retval
        End Function

        ''' <summary>
        ''' Prints the online state and returns the printed text, or "error" for a bad slot. On
        ''' Error Resume Next skips a failing Mid, leaving "error" in retval.
        ''' </summary>
        Public Shared Function isOnline(ByVal ComputerNo As Int16) As String
            Dim Startup As String
            Dim i As Int16
            Dim j As Int16
            Dim retval As String = "error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            ssh(ComputerNo).WriteLine("print(txt.isOnline())")
            System.Threading.Thread.Sleep(200)
            Startup = ssh(ComputerNo).Expect(">>>")

            i = InStr(Startup, "print(txt.isOnline())")
            j = InStr(i + 1, Startup, ">>>")
            On Error Resume Next
            ' Skips the 21-character echo plus line break and drops the line break before the
            ' prompt. For echo, CR, LF, "True", CR, LF, ">>>" with i = 1 and j = 30, the start is
            ' 24 and the length 30 - 1 - 25 = 4.
            retval = Mid(Startup, i + 23, j - i - 25)
            Return retval
        End Function

    End Class

    ''' <summary>
    ''' Calls made on the ftrobopy module itself instead of on the txt object.
    ''' </summary>
    Class ftrobopy
        Shared Function version(ByVal ComputerNo As Int16) As String
            ' Any runtime error below, including a slot that was never connected, jumps to Err and
            ' is returned as "error " plus the message.
            On Error GoTo Err
            Dim Startup As String
            Dim i As Int16
            Dim j As Int16
            Dim retval As String = "error"
            If (ComputerNo < 1) Or (ComputerNo > MaxConnect) Then Return retval
            ssh(ComputerNo).WriteLine("ftrobopy.version()")
            System.Threading.Thread.Sleep(100)
            ' The echoed command contains no quote, so the first quote comes from the reply. The
            ' result is the text between the first two quotes, both in by the prompt.
            Startup = ssh(ComputerNo).Expect(">>>")
            i = InStr(Startup, "'")
            j = InStr(i + 1, Startup, "'")
            ' For quotes at positions 20 and 24 this returns the 3 characters at 21 to 23. With no
            ' quote in the reply, i and j are 0, Mid gets length -1 and raises, so the handler's
            ' text is returned.
            Return Mid(Startup, i + 1, j - i - 1)
Err:
            Return "error " & Err.Description
        End Function

    End Class


End Class
