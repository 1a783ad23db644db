' Stand-in for the Visual Basic run-time's FreeFile, FileOpen, Print and FileClose
' (Microsoft.VisualBasic.FileSystem), compiled only when the program is not built on Windows.
' On Windows these write the ANSI code page, which for this program is Shift_JIS, the encoding it
' reads its data files back with; Mono's run-time always writes UTF-8. This module, in the
' program's own namespace, takes the program's unqualified calls and writes Shift_JIS (932).
' It holds only what the program calls, and opens files for output only. The program's paths use
' backslashes, which MONO_IOMAP does not map when a file is created, so they become separators.
Imports System.Collections.Generic
Imports System.IO
Imports System.Text

Module FileSystem
    Private ReadOnly OpenFiles As New Dictionary(Of Integer, StreamWriter)

    Function FreeFile() As Integer
        Dim FileNumber As Integer = 1
        While OpenFiles.ContainsKey(FileNumber)
            FileNumber += 1
        End While
        Return FileNumber
    End Function

    Sub FileOpen(ByVal FileNumber As Integer, ByVal FileName As String, ByVal Mode As OpenMode,
                 Optional ByVal Access As OpenAccess = OpenAccess.Default,
                 Optional ByVal Share As OpenShare = OpenShare.Default,
                 Optional ByVal RecordLength As Integer = -1)
        OpenFiles.Add(FileNumber, New StreamWriter(FileName.Replace("\"c, Path.DirectorySeparatorChar), False, Encoding.GetEncoding(932)))
    End Sub

    Sub Print(ByVal FileNumber As Integer, ByVal ParamArray Output() As Object)
        For Each Item As Object In Output
            OpenFiles(FileNumber).Write(Item)
        Next
    End Sub

    Sub FileClose(ByVal FileNumber As Integer)
        OpenFiles(FileNumber).Close()
        OpenFiles.Remove(FileNumber)
    End Sub
End Module
