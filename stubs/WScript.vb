' Stand-in for Windows Script Host's shell object (ProgId WScript.Shell, type library
' IWshRuntimeLibrary), used to put a shortcut to Shelf on the desktop. CreateShortcut(path) gives a
' shortcut whose Save writes its target and settings to that path as plain text ("\" taken as "/").
Option Strict On
Option Explicit On

Imports System
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports Microsoft.VisualBasic

Namespace Global.IWshRuntimeLibrary

    <ComVisible(True), ProgId("WScript.Shell")>
    Public Class WshShell
        ' As in WSH, a shortcut's name must end in .lnk or .url.
        Public Function CreateShortcut(PathLink As String) As WshShortcut
            Dim ext = Path.GetExtension(PathLink).ToLowerInvariant()
            If ext <> ".lnk" AndAlso ext <> ".url" Then Throw New ArgumentException("Shortcut path must end with .lnk or .url: " & PathLink)
            Return New WshShortcut(PathLink)
        End Function
    End Class

    Public Class WshShortcut
        Private ReadOnly mFullName As String

        Friend Sub New(fullName As String)
            mFullName = fullName
        End Sub

        Public Property TargetPath As String = ""
        Public Property Description As String = ""
        Public Property IconLocation As String = ""
        Public Property WorkingDirectory As String = ""

        Public Sub Save()
            Dim local = mFullName.Replace("\"c, "/"c)
            Dim dir = Path.GetDirectoryName(local)
            If dir <> "" Then Directory.CreateDirectory(dir)
            Dim text = "TargetPath=" & TargetPath & vbCrLf &
                       "Description=" & Description & vbCrLf &
                       "IconLocation=" & IconLocation & vbCrLf &
                       "WorkingDirectory=" & WorkingDirectory & vbCrLf
            File.WriteAllText(local, text, New UTF8Encoding(False))
        End Sub
    End Class

End Namespace
