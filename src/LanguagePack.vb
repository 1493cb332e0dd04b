' Finds the language files in the program's startup folder and loads the chosen one into shared
' string tables. LoadLanguages fills LanguageGrpName with the name part of each file named
' ftPmtrLanguageXXX.par. LoadLanguageItems builds that same file name from a language name, skips
' four header lines, and fills Item until it reaches an empty line or the end of the file.
Imports System.Runtime.InteropServices
Imports System.Windows
Imports System.IO

Public Class LanguagePack
    ' global strings for all forms
    Public Shared Item(500) As String
    ''' <summary>
    ''' Slot 0 holds the count of names found, as text, and slots 1 to 10 hold the names.
    ''' </summary>
    Public Shared LanguageGrpName(10) As String

    Public Sub New()

    End Sub

    Public Shared Sub LoadLanguages()
        ' Load languages pack
        ' ---------------------------------------------------------------------
        Dim FileLoop As String
        Dim Cnt As Short = 1
        For Each FileLoop In Directory.GetFiles(System.Windows.Forms.Application.StartupPath)
            FileLoop = Microsoft.VisualBasic.Right(FileLoop, Microsoft.VisualBasic.Len(FileLoop) - Microsoft.VisualBasic.Len(System.Windows.Forms.Application.StartupPath) - 1) 'PathName
            If Microsoft.VisualBasic.Left(FileLoop, 14) = "ftPmtrLanguage" Then
                ' Drops the 14-character prefix and the 4-character ending; for
                ' ftPmtrLanguageenglish.par (25 characters) it takes 7 characters from position
                ' 15, giving english.
                FileLoop = Microsoft.VisualBasic.Mid(FileLoop, 15, Microsoft.VisualBasic.Len(FileLoop) - 18)  'ftPmtrLanguageXXX.par   <- XXX
                LanguageGrpName(Cnt) = FileLoop
                ' If no file matches, slot 0 keeps its earlier value.
                LanguageGrpName(0) = CStr(Cnt)
                Cnt = Cnt + 1
            End If
        Next FileLoop
    End Sub
    Public Shared Sub LoadLanguageItems(ByVal LanguageName As String)
        Dim LanguageFileName As String
        Dim ItemLine As String
        Dim LineCnt As Short
        LanguageFileName = System.Windows.Forms.Application.StartupPath & "\ftPmtrLanguage" & LanguageName & ".par"
        Using LanguageStreamReader As StreamReader = New System.IO.StreamReader(LanguageFileName)   ' open actual active language file for reading
            For LineCnt = 1 To 4
                ItemLine = LanguageStreamReader.ReadLine 'header info
            Next
            Do
                ItemLine = LanguageStreamReader.ReadLine 'translation item
                If Microsoft.VisualBasic.Len(ItemLine) > 0 Then
                    ' A line such as 00012 Save sets Item(12) to Save: the first five characters
                    ' give the index, which must be 0 to 500, and one separator character is
                    ' skipped.
                    LanguagePack.Item(CInt(Microsoft.VisualBasic.Left(ItemLine, 5))) = Microsoft.VisualBasic.Right(ItemLine, Microsoft.VisualBasic.Len(ItemLine) - 6)
                End If
            Loop Until Microsoft.VisualBasic.Len(ItemLine) = 0  'until empty line
        End Using 'language file is automatically closed: streamreader disposed
    End Sub
    ' ---------------------------------------------------------------------
End Class
