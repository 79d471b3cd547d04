' Stand-in for the FBR report control (ActiveX wrapper AxFBR.AxFBRX and the FBR.FbReports object it
' hands out). The real control renders .fbd report layouts; this one needs no layout file: it records
' each page's setFieldText / setFieldLines values, and Print or Preview writes the pages as text to
' <FileName's base name>.txt beside Shelf.exe (FileName ...\FBD\KAIKAKE.fbd gives KAIKAKE.txt).
Option Strict On
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.IO
Imports System.Text
Imports Microsoft.VisualBasic

Namespace Global.AxFBR

    Public Class AxFBRX
        Inherits System.Windows.Forms.Control
        Implements System.ComponentModel.ISupportInitialize

        Private ReadOnly mReports As New ReportRecorder

        ' The designer assigns the saved ActiveX state; there is none to apply.
        Public Property OcxState As System.Windows.Forms.AxHost.State

        Public ReadOnly Property FbReports As FBR.FbReports
            Get
                Return mReports
            End Get
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class ReportRecorder
        Implements FBR.FbReports

        Private Class Page
            Public ReadOnly Fields As New List(Of KeyValuePair(Of String, String))
            Public ReadOnly Lines As New SortedDictionary(Of Integer, List(Of KeyValuePair(Of String, String)))
        End Class

        Private ReadOnly Pages As New List(Of Page)
        Private mFont As stdole.StdFont

        Public Property FileName As String Implements FBR.FbReports.FileName
        Public Property Title As String Implements FBR.FbReports.Title
        Public Property PaperName As String Implements FBR.FbReports.PaperName

        Public Function BeginDoc() As Integer Implements FBR.IFbReports.BeginDoc
            Pages.Clear()
            Return 0
        End Function

        Public Function NewPage() As Integer Implements FBR.IFbReports.NewPage
            Pages.Add(New Page)
            Return 0
        End Function

        Public Function DrawForm() As Integer Implements FBR.IFbReports.DrawForm
            Return 0
        End Function

        Public Function EndDoc() As Integer Implements FBR.IFbReports.EndDoc
            Return 0
        End Function

        Public Sub AbortDoc() Implements FBR.IFbReports.AbortDoc
            Pages.Clear()
        End Sub

        Public Function setFieldText(AName As String, Value As String) As Integer Implements FBR.IFbReports.setFieldText
            SetField(CurrentPage().Fields, AName, Value)
            Return 0
        End Function

        Public Function setFieldLines(Index As Integer, Name As String, Value As String) As Integer Implements FBR.IFbReports.setFieldLines
            Dim page = CurrentPage()
            Dim line As List(Of KeyValuePair(Of String, String)) = Nothing
            If Not page.Lines.TryGetValue(Index, line) Then
                line = New List(Of KeyValuePair(Of String, String))
                page.Lines.Add(Index, line)
            End If
            SetField(line, Name, Value)
            Return 0
        End Function

        Public Sub Preview() Implements FBR.IFbReports.Preview
            WritePages()
        End Sub

        Public Sub Print() Implements FBR.IFbReports.Print
            WritePages()
        End Sub

        ''' <summary>
        ''' The drawing calls have empty bodies, so no rectangle, ellipse, image, line or text drawn
        ''' through them reaches the page text that Print or Preview writes; only field values are
        ''' kept.
        ''' </summary>
        Public Sub DrawRectangle(Left As Double, Top As Double, Width As Double, Height As Double, RoundWidth As Double) Implements FBR.IFbReports.DrawRectangle
        End Sub

        Public Sub DrawEllipse(Left As Double, Top As Double, Width As Double, Height As Double) Implements FBR.IFbReports.DrawEllipse
        End Sub

        Public Sub DrawImage(Left As Double, Top As Double, Width As Double, Height As Double, ImagePath As String) Implements FBR.IFbReports.DrawImage
        End Sub

        Public Sub DrawLine(X1 As Double, Y1 As Double, X2 As Double, Y2 As Double) Implements FBR.IFbReports.DrawLine
        End Sub

        Public Sub DrawText(Left As Double, Top As Double, Value As String) Implements FBR.IFbReports.DrawText
        End Sub

        Public ReadOnly Property Font As stdole.StdFont Implements FBR.IFbReports.Font
            Get
                Return mFont
            End Get
        End Property

        Public Sub LetFont(Value As stdole.StdFont) Implements FBR.IFbReports.let_Font
            mFont = Value
        End Sub

        Public Sub SetFont(ByRef Value As stdole.StdFont) Implements FBR.IFbReports.set_Font
            mFont = Value
        End Sub

        ' Fields set before any NewPage go on a first page.
        Private Function CurrentPage() As Page
            If Pages.Count = 0 Then Pages.Add(New Page)
            Return Pages(Pages.Count - 1)
        End Function

        ' Setting a field again replaces its value and keeps its place.
        Private Shared Sub SetField(list As List(Of KeyValuePair(Of String, String)), name As String, value As String)
            Dim i = list.FindIndex(Function(p) p.Key = name)
            Dim item = New KeyValuePair(Of String, String)(name, value)
            If i >= 0 Then list(i) = item Else list.Add(item)
        End Sub

        Private Sub WritePages()
            Dim baseName = If(FileName, "").Replace("\"c, "/"c)
            baseName = Path.GetFileNameWithoutExtension(baseName.Substring(baseName.LastIndexOf("/"c) + 1))
            If baseName = "" Then baseName = "report"
            Dim sb As New StringBuilder
            sb.AppendLine("Title=" & Title)
            sb.AppendLine("PaperName=" & PaperName)
            sb.AppendLine("FileName=" & FileName)
            sb.AppendLine("Pages=" & Pages.Count)
            For p = 0 To Pages.Count - 1
                sb.AppendLine()
                sb.AppendLine("--- Page " & (p + 1) & " ---")
                For Each f In Pages(p).Fields
                    sb.AppendLine(f.Key & "=" & f.Value)
                Next
                For Each line In Pages(p).Lines
                    sb.Append("[" & line.Key & "]")
                    For Each f In line.Value
                        sb.Append(ControlChars.Tab & f.Key & "=" & f.Value)
                    Next
                    sb.AppendLine()
                Next
            Next
            Dim asm = Reflection.Assembly.GetEntryAssembly()
            Dim dir = If(asm Is Nothing, AppDomain.CurrentDomain.BaseDirectory, Path.GetDirectoryName(asm.Location))
            File.WriteAllText(Path.Combine(dir, baseName & ".txt"), sb.ToString(), New UTF8Encoding(False))
        End Sub
    End Class

End Namespace
