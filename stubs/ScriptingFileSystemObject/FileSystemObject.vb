' Stands in for the Windows Scripting Runtime's FileSystemObject (ProgId
' "Scripting.FileSystemObject"), which CreateObject makes on Windows through COM: only the members
' the data logger calls when it saves a file (GetFile().Delete, CreateTextFile, Write, Close).
' CreateObject finds this class by its ProgId attribute.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Scripting

    <ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject

        Public Function GetFile(ByVal FilePath As String) As File
            If Not System.IO.File.Exists(FilePath) Then Throw New FileNotFoundException("File not found", FilePath)
            Return New File(FilePath)
        End Function

        Public Function CreateTextFile(ByVal FileName As String, Optional ByVal Overwrite As Boolean = True) As TextStream
            If Not Overwrite AndAlso System.IO.File.Exists(FileName) Then Throw New IOException("File already exists: " & FileName)
            Return New TextStream(New StreamWriter(FileName, False))
        End Function

    End Class

    Public Class File
        Private ReadOnly path As String

        Friend Sub New(ByVal filePath As String)
            path = filePath
        End Sub

        Public Sub Delete(Optional ByVal Force As Boolean = False)
            If Force Then System.IO.File.SetAttributes(path, FileAttributes.Normal)
            System.IO.File.Delete(path)
        End Sub
    End Class

    Public Class TextStream
        Private ReadOnly writer As StreamWriter

        Friend Sub New(ByVal w As StreamWriter)
            writer = w
        End Sub

        Public Sub Write(ByVal Text As String)
            writer.Write(Text)
        End Sub

        Public Sub Close()
            writer.Close()
        End Sub
    End Class

End Namespace
