Imports System.Collections.Generic
Imports System.IO
Imports System.Reflection
Imports System.Threading

''' <summary>
''' Starts the program as its own start does, on one UI thread, and runs each test step there,
''' answering the message boxes that a step shows as a user would.
''' </summary>
Friend Module Ui
    Friend Const TxtHome As String = "/home/ROBOPro"
    Private ReadOnly Program As New Lazy(Of Form)(AddressOf StartProgram)
    ''' <summary>The status bar's connection and operation texts and the File menu's text right after the start.</summary>
    Friend StartStatus As String()

    Friend ReadOnly Property Forms As Global.ftPhotometer.My.MyProject.MyForms
        Get
            Return Global.ftPhotometer.My.MyProject.Forms
        End Get
    End Property

    Private Function StartProgram() As Form
        Dim uiThread As New Thread(Sub() Global.ftPhotometer.My.MyProject.Application.Run(New String() {}))
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
        Dim deadline As DateTime = DateTime.Now.AddSeconds(60)
        Do
            Thread.Sleep(200)
            If DateTime.Now > deadline OrElse Not uiThread.IsAlive Then Throw New TimeoutException("the main window did not show")
            Try
                For Each f As Form In Application.OpenForms
                    ' The start has run once Load has replaced the designer's status text.
                    If f.IsHandleCreated AndAlso f.Visible Then
                        f.Invoke(Sub() StartStatus = {Forms.frmParent.ToolStripStatusLabel2.Text, Forms.frmParent.ToolStripStatusLabel3.Text, Forms.frmParent.FileMenu.Text})
                        If StartStatus(1) <> "ToolStripStatusLabel3" Then Return f
                    End If
                Next
            Catch ex As InvalidOperationException
            End Try
        Loop
    End Function

    ''' <summary>
    ''' Runs action on the UI thread; each message box or dialog it shows is answered with the next
    ''' of answers: a button's text, or for a file dialog the file's path; once they run out, with
    ''' No, Cancel or OK. Returns the captions of the boxes and dialogs.
    ''' </summary>
    Friend Function [Do](action As Action, ParamArray answers As String()) As List(Of String)
        Dim main As Form = Program.Value
        Dim captions As New List(Of String)
        Dim pending As New Queue(Of String)(answers)
        Dim answered As New List(Of Form)
        Dim failure As Exception = Nothing
        Dim result As IAsyncResult = main.BeginInvoke(CType(Sub()
                                                               Try
                                                                   action()
                                                               Catch ex As Exception
                                                                   failure = ex
                                                               End Try
                                                           End Sub, Action))
        Do Until result.IsCompleted
            Thread.Sleep(100)
            Dim box As Form = main.Invoke(Function() OpenDialog(answered))
            If box IsNot Nothing Then
                answered.Add(box)
                captions.Add(main.Invoke(Function() box.Text))
                Dim answer As String = If(pending.Count > 0, pending.Dequeue(), Nothing)
                main.BeginInvoke(CType(Sub() Press(box, answer), Action))
            End If
        Loop
        If failure IsNot Nothing Then Throw New Exception("step failed: " & failure.Message, failure)
        Return captions
    End Function

    Friend Sub Shutdown()
        If Program.IsValueCreated Then Program.Value.Invoke(CType(Sub() Program.Value.Dispose(), Action))
    End Sub

    Friend Function Ask(Of T)(question As Func(Of T)) As T
        Dim answer As T
        [Do](Sub() answer = question())
        Return answer
    End Function

    ''' <summary>Waits, with the program running, until condition holds on the UI thread.</summary>
    Friend Sub WaitFor(condition As Func(Of Boolean), seconds As Integer)
        Dim deadline As DateTime = DateTime.Now.AddSeconds(seconds)
        Do Until Ask(condition)
            If DateTime.Now > deadline Then Throw New TimeoutException("condition not met in " & seconds & " s")
            Thread.Sleep(200)
        Loop
    End Sub

    Private Function OpenDialog(answered As List(Of Form)) As Form
        For Each f As Form In Application.OpenForms
            Dim kind As String = f.GetType().Name
            If (kind = "MessageBoxForm" OrElse kind = "DialogForm") AndAlso f.Visible AndAlso Not answered.Contains(f) Then Return f
        Next
        Return Nothing
    End Function

    Private Sub Press(box As Form, answer As String)
        Dim buttons As New List(Of Button)
        Dim choices As String() = If(answer Is Nothing, {"No", "Cancel", "OK"}, {answer})
        For Each c As Control In box.Controls
            If TypeOf c Is Button Then buttons.Add(c)
            If answer IsNot Nothing AndAlso answer.Contains("/") AndAlso TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then
                c.Text = answer
                choices = {"Save", "Open"}
            End If
        Next
        For Each wanted As String In choices
            For Each b As Button In buttons
                If b.Text.Replace("&", "") = wanted Then b.PerformClick() : Return
            Next
        Next
        Throw New InvalidOperationException("no button " & answer)
    End Sub

    ''' <summary>Runs steps as on a machine set to the culture name: the culture flows with each step into the UI thread.</summary>
    Friend Sub InCulture(name As String, steps As Action)
        Dim original As Globalization.CultureInfo = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(name)
        Try
            steps()
        Finally
            Thread.CurrentThread.CurrentCulture = original
        End Try
    End Sub

    ''' <summary>Types text into a grid cell and leaves it, as a user does.</summary>
    Friend Sub TypeCell(grid As DataGridView, row As Integer, column As String, text As String)
        grid.CurrentCell = grid.Rows(row).Cells(column)
        grid.BeginEdit(True)
        grid.EditingControl.Text = text
        grid.NotifyCurrentCellDirty(True)
        grid.EndEdit()
    End Sub

    ''' <summary>Clicks a grid cell.</summary>
    Friend Sub ClickCell(grid As DataGridView, row As Integer, column As String)
        grid.CurrentCell = grid.Rows(row).Cells(column)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grid, {EventArgs.Empty})
    End Sub

    ''' <summary>Closes every window but the main one, discarding unsaved changes.</summary>
    Friend Sub CloseChildForms()
        [Do](Sub()
                 For Each f As Form In Forms.frmParent.MdiChildren
                     f.Close()
                 Next
             End Sub)
    End Sub

    ''' <summary>Disconnects the TXT through Basic System Setup when the program is online.</summary>
    Friend Sub GoOffline()
        If Ask(Function() ActiveHostName) <> "OFFLINE" Then
            [Do](Sub() Forms.frmParent.BasicSystemSetupMenuItem.PerformClick())
            [Do](Sub() Forms.frmParamHardware.cmdDisconnect.PerformClick())
        End If
        CloseChildForms()
    End Sub

    Friend Sub SetCuvette(holder As String, value As Integer)
        File.WriteAllText(Path.Combine(TxtHome, holder), value.ToString())
    End Sub

    Friend Sub RemoveTxtFiles()
        For Each name As String In {"holder1", "holder2", "ir"}
            File.Delete(Path.Combine(TxtHome, name))
        Next
    End Sub
End Module

''' <summary>Disposes the program's windows on its UI thread once every test has run.</summary>
<CollectionDefinition("program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramCollection), IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Shutdown()
    End Sub
End Class
