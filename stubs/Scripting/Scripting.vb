' Stand-in for the Scripting COM library: FileSystemObject (CreateTextFile, OpenTextFile) and the
' TextStream it returns (Write, WriteLine, Close), working on System.IO. The ProgId attribute lets
' VB's CreateObject("Scripting.FileSystemObject") find it.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Namespace Scripting
    <ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject
        ' Like the COM object: ANSI text (Windows-1252), an existing file is overwritten.
        Public Function CreateTextFile(ByVal FileName As String) As TextStream
            Return New TextStream(New StreamWriter(FileName, False, Encoding.GetEncoding(1252)))
        End Function

        ' IOMode 8 is ForAppending; with Create False a missing file is an error.
        Public Function OpenTextFile(ByVal FileName As String, ByVal IOMode As Integer, ByVal Create As Boolean) As TextStream
            If Not Create AndAlso Not File.Exists(FileName) Then Throw New FileNotFoundException(FileName)
            Return New TextStream(New StreamWriter(FileName, IOMode = 8, Encoding.GetEncoding(1252)))
        End Function
    End Class

    Public Class TextStream
        Private ReadOnly _w As StreamWriter

        Friend Sub New(ByVal Writer As StreamWriter)
            _w = Writer
        End Sub

        Public Sub Write(ByVal Text As String)
            _w.Write(Text)
        End Sub

        Public Sub WriteLine(Optional ByVal Text As String = "")
            _w.Write(Text & vbCrLf)
        End Sub

        Public Sub Close()
            _w.Close()
        End Sub
    End Class
End Namespace
