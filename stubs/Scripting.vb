' Stand-in for the Scripting runtime (scrrun.dll: Scripting.FileSystemObject, TextStream, IOMode,
' Tristate), over System.IO. ANSI text (TristateFalse, and TristateUseDefault) is code page 932 as on
' a Japanese Windows; TristateTrue is UTF-16. "\" in paths is taken as "/".
Option Strict On
Option Explicit On

Imports System
Imports System.IO
Imports System.Text
Imports Microsoft.VisualBasic

Namespace Global.Scripting

    Public Enum IOMode
        ForReading = 1
        ForWriting = 2
        ForAppending = 8
    End Enum

    Public Enum Tristate
        TristateTrue = -1
        TristateFalse = 0
        TristateUseDefault = -2
        TristateMixed = -2
    End Enum

    Public Class FileSystemObject

        Public Function FileExists(FileSpec As String) As Boolean
            Return File.Exists(LocalPath(FileSpec))
        End Function

        ' Fails when the file exists and Overwrite is False.
        Public Function CreateTextFile(FileName As String, Optional Overwrite As Boolean = True, Optional Unicode As Boolean = False) As TextStream
            Dim mode = If(Overwrite, FileMode.Create, FileMode.CreateNew)
            Return New TextStream(New FileStream(LocalPath(FileName), mode, FileAccess.Write), IOMode.ForWriting, TextEncoding(If(Unicode, Tristate.TristateTrue, Tristate.TristateFalse)))
        End Function

        ' A missing file is an error unless Create is True.
        Public Function OpenTextFile(FileName As String, Optional mode As IOMode = IOMode.ForReading, Optional Create As Boolean = False,
                                     Optional Format As Tristate = Tristate.TristateFalse) As TextStream
            Dim path = LocalPath(FileName)
            If Not Create AndAlso Not File.Exists(path) Then Throw New FileNotFoundException("File not found", path)
            Dim stream As FileStream
            Select Case mode
                Case IOMode.ForReading
                    ' With Create True and a file that does not exist, ForReading still fails here
                    ' because FileMode.Open needs an existing file, unlike the Scripting runtime,
                    ' which creates an empty file and reads it at its end.
                    stream = New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Case IOMode.ForWriting
                    stream = New FileStream(path, FileMode.Create, FileAccess.Write)
                Case IOMode.ForAppending
                    stream = New FileStream(path, FileMode.Append, FileAccess.Write)
                Case Else
                    Throw New ArgumentException("Bad IOMode", NameOf(mode))
            End Select
            Return New TextStream(stream, mode, TextEncoding(Format))
        End Function

        Friend Shared Function LocalPath(p As String) As String
            Return p.Replace("\"c, "/"c)
        End Function

        Private Shared Function TextEncoding(format As Tristate) As Encoding
            If format = Tristate.TristateTrue Then Return New UnicodeEncoding(False, True)
            Return Encoding.GetEncoding(932)
        End Function
    End Class

    Public Class TextStream
        Private ReadOnly Reader As StreamReader
        Private ReadOnly Writer As StreamWriter

        Friend Sub New(stream As Stream, mode As IOMode, enc As Encoding)
            If mode = IOMode.ForReading Then
                Reader = New StreamReader(stream, enc, enc.CodePage = 1200)
            Else
                Writer = New StreamWriter(stream, enc)
            End If
        End Sub

        ' True at the end of the stream or just before a line break.
        Public ReadOnly Property AtEndOfLine As Boolean
            Get
                Dim c = ForReading().Peek()
                Return c = -1 OrElse c = 13 OrElse c = 10
            End Get
        End Property

        Public ReadOnly Property AtEndOfStream As Boolean
            Get
                Return ForReading().Peek() = -1
            End Get
        End Property

        ' The line without its CR, LF or CR LF; reading past the end is an error.
        Public Function ReadLine() As String
            Dim line = ForReading().ReadLine()
            If line Is Nothing Then Throw New EndOfStreamException("Input past end of file")
            Return line
        End Function

        Public Sub WriteLine(Optional Text As String = "")
            ForWriting().Write(Text & vbCrLf)
        End Sub

        Public Sub Close()
            If Reader IsNot Nothing Then Reader.Dispose()
            If Writer IsNot Nothing Then Writer.Dispose()
        End Sub

        Private Function ForReading() As StreamReader
            If Reader Is Nothing Then Throw New IOException("Bad file mode")
            Return Reader
        End Function

        Private Function ForWriting() As StreamWriter
            If Writer Is Nothing Then Throw New IOException("Bad file mode")
            Return Writer
        End Function
    End Class

End Namespace
