''' <summary>
''' Maximized form that loads a rich text file from the application startup folder and takes its
''' title from the language pack.
''' </summary>
Public Class frmCopyright

    Private Sub frmCopyright_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Maximized
        Me.Cursor = Cursors.Default

        ' Language
        LanguageRefesh()

        Me.rtbCopyright.LoadFile(Application.StartupPath & "\ftPmtrCopyright.rtf")
    End Sub

    Public Sub LanguageRefesh()
        ' The caption comes from entry 48 of the language pack.
        Me.Text = LanguagePack.Item(48)
    End Sub

End Class
