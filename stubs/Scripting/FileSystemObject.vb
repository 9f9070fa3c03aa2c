' Stand-in for Scripting.FileSystemObject of the Windows script runtime, which is not to be had
' here. CreateObject("Scripting.FileSystemObject") finds this class by its ProgId. Only the members
' that Extract calls are here, each doing the real file work through System.IO.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Scripting

    <ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject

        Public Function FileExists(ByVal FileSpec As String) As Boolean
            Return File.Exists(FileSpec)
        End Function

        Public Sub DeleteFile(ByVal FileSpec As String)
            If Not File.Exists(FileSpec) Then Throw New FileNotFoundException("File not found", FileSpec)
            File.Delete(FileSpec)
        End Sub

        Public Function CreateTextFile(ByVal FileName As String, Optional ByVal Overwrite As Boolean = True) As TextStream
            If Not Overwrite AndAlso File.Exists(FileName) Then Throw New IOException("File already exists: " & FileName)
            Return New TextStream(New StreamWriter(FileName, False))
        End Function

        Public Function OpenTextFile(ByVal FileName As String) As TextStream
            Return New TextStream(New StreamReader(FileName, System.Text.Encoding.Default))
        End Function

    End Class

    Public Class TextStream

        Private ReadOnly Reader As StreamReader
        Private ReadOnly Writer As StreamWriter

        Friend Sub New(ByVal r As StreamReader)
            Reader = r
        End Sub

        Friend Sub New(ByVal w As StreamWriter)
            Writer = w
        End Sub

        Public ReadOnly Property AtEndOfStream As Boolean
            Get
                Return Reader.Peek() < 0
            End Get
        End Property

        Public Function ReadLine() As String
            Return Reader.ReadLine()
        End Function

        Public Sub Close()
            If Reader IsNot Nothing Then Reader.Dispose()
            If Writer IsNot Nothing Then Writer.Dispose()
        End Sub

    End Class

End Namespace
