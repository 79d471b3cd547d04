' Stand-in for Microsoft Excel, the host program the code drives late bound through
' CreateObject("Excel.Application"). Excel itself is not rebuilt: this keeps workbooks, sheets and
' cell values (formatting is accepted and ignored), and when the application is made visible it
' writes each sheet's used cells as tab-separated text to excel\<sheet name>.txt beside Shelf.exe
' (sheets with no values are not written).
' Also the typed Excel constants the code names (XlHAlign, XlBordersIndex, XlLineStyle, Constants).
Option Strict On
Option Explicit On

Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports Microsoft.VisualBasic

Namespace Global.Microsoft.Office.Interop.Excel

    Public Enum XlHAlign
        xlHAlignCenter = -4108
    End Enum

    Public Enum XlBordersIndex
        xlEdgeTop = 8
        xlEdgeBottom = 9
    End Enum

    Public Enum XlLineStyle
        xlContinuous = 1
    End Enum

    ' The real Constants enum has xlCenter (-4108) but no xlHAlignCenter; the code names the latter.
    Public Enum Constants
        xlHAlignCenter = -4108
    End Enum

End Namespace

Namespace Global.ExcelStandIn

    <ComVisible(True), ProgId("Excel.Application")>
    Public Class Application
        Friend ReadOnly Books As New List(Of Workbook)
        Private mVisible As Boolean

        Public Property DisplayAlerts As Boolean = True

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return New Workbooks(Me)
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return OpenBook().Worksheets
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return OpenBook().ActiveSheet
            End Get
        End Property

        ' Showing the workbooks hands them to the user: that is when their contents are written out.
        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                If value Then WriteSheets()
            End Set
        End Property

        ' The workbook added last is the active one.
        Private Function OpenBook() As Workbook
            If Books.Count = 0 Then Throw New InvalidOperationException("No workbook is open.")
            Return Books(Books.Count - 1)
        End Function

        Private Sub WriteSheets()
            Dim asm = Reflection.Assembly.GetEntryAssembly()
            Dim baseDir = If(asm Is Nothing, AppDomain.CurrentDomain.BaseDirectory, Path.GetDirectoryName(asm.Location))
            Dim dir = Path.Combine(baseDir, "excel")
            Directory.CreateDirectory(dir)
            For Each book In Books
                For Each sheet In book.SheetList.FindAll(Function(s) s.Values.Count > 0)
                    File.WriteAllText(Path.Combine(dir, sheet.Name & ".txt"), sheet.ToText(), New UTF8Encoding(False))
                Next
            Next
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly App As Application

        Friend Sub New(app As Application)
            Me.App = app
        End Sub

        ' A new workbook has Excel's classic three sheets, Sheet1 to Sheet3.
        Public Function Add() As Workbook
            Dim book As New Workbook
            ' Always three sheets; Excel takes the number from its SheetsInNewWorkbook setting.
            For i = 1 To 3
                book.SheetList.Add(New Worksheet(book, "Sheet" & i))
            Next
            book.LastNumber = 3
            book.ActiveSheet = book.SheetList(0)
            App.Books.Add(book)
            Return book
        End Function
    End Class

    Public Class Workbook
        Friend ReadOnly SheetList As New List(Of Worksheet)
        Friend LastNumber As Integer

        Friend ActiveSheet As Worksheet

        Friend ReadOnly Property Worksheets As Sheets
            Get
                Return New Sheets(Me)
            End Get
        End Property
    End Class

    Public Class Sheets
        Implements IEnumerable

        Private ReadOnly Book As Workbook

        Friend Sub New(book As Workbook)
            Me.Book = book
        End Sub

        ' Worksheets(1) by position, Worksheets("Sheet1") by name (names compare case-insensitively).
        Default Public ReadOnly Property Item(index As Object) As Worksheet
            Get
                If TypeOf index Is String Then
                    Dim found = Book.SheetList.Find(Function(s) String.Equals(s.Name, CStr(index), StringComparison.OrdinalIgnoreCase))
                    If found Is Nothing Then Throw New ArgumentException("No sheet named " & CStr(index) & ".")
                    Return found
                End If
                Dim i = Convert.ToInt32(index)
                If i < 1 OrElse i > Book.SheetList.Count Then Throw New ArgumentOutOfRangeException(NameOf(index))
                Return Book.SheetList(i - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Book.SheetList.Count
            End Get
        End Property

        ' As in Excel, the new sheet goes before the active sheet unless Before or After is given,
        ' is named Sheet<n> with the workbook's next number, and becomes the active sheet.
        Public Function Add(Optional before As Object = Nothing, Optional after As Object = Nothing) As Worksheet
            Book.LastNumber += 1
            Dim sheet As New Worksheet(Book, "Sheet" & Book.LastNumber)
            Dim pos As Integer
            If after IsNot Nothing Then
                pos = Book.SheetList.IndexOf(DirectCast(after, Worksheet)) + 1
            ElseIf before IsNot Nothing Then
                pos = Book.SheetList.IndexOf(DirectCast(before, Worksheet))
            Else
                pos = Book.SheetList.IndexOf(Book.ActiveSheet)
            End If
            Book.SheetList.Insert(pos, sheet)
            Book.ActiveSheet = sheet
            Return sheet
        End Function

        ' Enumerates a copy, so sheets can be deleted inside the loop.
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Book.SheetList.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class Worksheet
        Friend Const MaxRow As Integer = 1048576
        Friend Const MaxCol As Integer = 16384

        Friend ReadOnly Book As Workbook
        Friend ReadOnly Values As New Dictionary(Of Long, Object)
        Friend ReadOnly Merged As New List(Of Range)
        Private mName As String

        Friend Sub New(book As Workbook, name As String)
            Me.Book = book
            mName = name
        End Sub

        ' Excel refuses names that are empty, longer than 31 characters, contain : \ / ? * [ ]
        ' or are already used by another sheet of the workbook.
        Public Property Name As String
            Get
                Return mName
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) OrElse value.Length > 31 OrElse value.IndexOfAny(":\/?*[]".ToCharArray()) >= 0 _
                   OrElse value.StartsWith("'") OrElse value.EndsWith("'") Then
                    Throw New ArgumentException("Invalid sheet name: " & value)
                End If
                If Book.SheetList.Exists(Function(s) s IsNot Me AndAlso String.Equals(s.Name, value, StringComparison.OrdinalIgnoreCase)) Then
                    Throw New ArgumentException("A sheet named " & value & " already exists.")
                End If
                mName = value
            End Set
        End Property

        Public ReadOnly Property PageSetup As New PageSetup

        Public ReadOnly Property Cells(row As Integer, column As Integer) As Range
            Get
                Return New Range(Me, row, column, row, column)
            End Get
        End Property

        ' Range(Cells(r1, c1), Cells(r2, c2)).
        Public ReadOnly Property Range(cell1 As Object, Optional cell2 As Object = Nothing) As Range
            Get
                ' Only Range objects are taken; an address string such as "A1:B2", which Excel
                ' accepts, fails the cast.
                Dim a = DirectCast(cell1, Range)
                Dim b = If(cell2 Is Nothing, a, DirectCast(cell2, Range))
                Return New Range(Me, Math.Min(a.Row1, b.Row1), Math.Min(a.Col1, b.Col1), Math.Max(a.Row2, b.Row2), Math.Max(a.Col2, b.Col2))
            End Get
        End Property

        ' Columns("A") or Columns(1).
        Public ReadOnly Property Columns(index As Object) As Range
            Get
                ' Takes one column only: "A:C" fails in ColumnNumber, though Excel reads it as a
                ' span of columns.
                Dim c = If(TypeOf index Is String, ColumnNumber(CStr(index)), Convert.ToInt32(index))
                Return New Range(Me, 1, c, MaxRow, c)
            End Get
        End Property

        Public ReadOnly Property Rows(index As Object) As Range
            Get
                ' Only a row number; a string such as "1:3", which Excel accepts, fails the
                ' conversion.
                Dim r = Convert.ToInt32(index)
                Return New Range(Me, r, 1, r, MaxCol)
            End Get
        End Property

        ' The smallest block holding every non-empty cell (A1 on an empty sheet).
        Public ReadOnly Property UsedRange As Range
            Get
                ' Counts only cells that hold values; Excel's used range also takes in cells that
                ' were only formatted, and formatting is not kept here.
                If Values.Count = 0 Then Return New Range(Me, 1, 1, 1, 1)
                Dim r1 = MaxRow, c1 = MaxCol, r2 = 1, c2 = 1
                For Each k In Values.Keys
                    Dim r = CInt(k \ (MaxCol + 1)), c = CInt(k Mod (MaxCol + 1))
                    r1 = Math.Min(r1, r) : r2 = Math.Max(r2, r)
                    c1 = Math.Min(c1, c) : c2 = Math.Max(c2, c)
                Next
                Return New Range(Me, r1, c1, r2, c2)
            End Get
        End Property

        Public Sub [Select]()
            Book.ActiveSheet = Me
        End Sub

        Public Sub Activate()
            Book.ActiveSheet = Me
        End Sub

        ' Excel cannot delete the last sheet of a workbook.
        Public Sub Delete()
            ' No prompt is shown before deleting, even with DisplayAlerts True, where Excel asks
            ' the user to confirm.
            If Book.SheetList.Count = 1 Then Throw New InvalidOperationException("A workbook must contain at least one visible worksheet.")
            Dim i = Book.SheetList.IndexOf(Me)
            Book.SheetList.RemoveAt(i)
            If Book.ActiveSheet Is Me Then Book.ActiveSheet = Book.SheetList(Math.Min(i, Book.SheetList.Count - 1))
        End Sub

        Friend Shared Function Key(row As Integer, column As Integer) As Long
            Return CLng(row) * (MaxCol + 1) + column
        End Function

        Friend Function ValueAt(row As Integer, column As Integer) As Object
            Dim v As Object = Nothing
            Values.TryGetValue(Key(row, column), v)
            Return v
        End Function

        ' A cell inside a merged area other than its top-left one shows nothing and keeps nothing.
        Friend Function Hidden(row As Integer, column As Integer) As Boolean
            For Each m In Merged
                If m.Contains(row, column) AndAlso Not (row = m.Row1 AndAlso column = m.Col1) Then Return True
            Next
            Return False
        End Function

        Friend Shared Function ColumnNumber(letters As String) As Integer
            Dim n = 0
            For Each ch In letters.ToUpperInvariant()
                If ch < "A"c OrElse ch > "Z"c Then Throw New ArgumentException("Bad column: " & letters)
                n = n * 26 + (AscW(ch) - AscW("A"c) + 1)
            Next
            Return n
        End Function

        Friend Shared Function ColumnLetters(column As Integer) As String
            Dim s = ""
            While column > 0
                Dim d = (column - 1) Mod 26
                s = ChrW(AscW("A"c) + d) & s
                column = (column - 1) \ 26
            End While
            Return s
        End Function

        ' Rows 1 to the last used row, each row's cells from column A to its last used cell,
        ' separated by tabs.
        Friend Function ToText() As String
            Dim sb As New StringBuilder
            If Values.Count = 0 Then Return ""
            Dim used = UsedRange
            For r = 1 To used.Row2
                Dim last = 0
                For c = used.Col2 To 1 Step -1
                    If Values.ContainsKey(Key(r, c)) Then last = c : Exit For
                Next
                For c = 1 To last
                    If c > 1 Then sb.Append(ControlChars.Tab)
                    sb.Append(Shown(ValueAt(r, c)))
                Next
                sb.Append(ControlChars.CrLf)
            Next
            Return sb.ToString()
        End Function

        Private Shared Function Shown(v As Object) As String
            If v Is Nothing Then Return ""
            Dim s As String
            If TypeOf v Is Date Then
                Dim d = DirectCast(v, Date)
                s = If(d.TimeOfDay = TimeSpan.Zero, d.ToShortDateString(), d.ToString())
            ElseIf TypeOf v Is Boolean Then
                s = If(DirectCast(v, Boolean), "TRUE", "FALSE")
            Else
                s = Convert.ToString(v)
            End If
            Return s.Replace(ControlChars.CrLf, " ").Replace(ControlChars.Cr, " ").Replace(ControlChars.Lf, " ").Replace(ControlChars.Tab, " ")
        End Function
    End Class

    Public Class Range
        Friend ReadOnly Sheet As Worksheet
        Friend ReadOnly Row1, Col1, Row2, Col2 As Integer

        Friend Sub New(sheet As Worksheet, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
            If row1 < 1 OrElse col1 < 1 OrElse row2 > Worksheet.MaxRow OrElse col2 > Worksheet.MaxCol OrElse row1 > row2 OrElse col1 > col2 Then
                Throw New ArgumentOutOfRangeException("Range", String.Format("R{0}C{1}:R{2}C{3} is outside the sheet.", row1, col1, row2, col2))
            End If
            Me.Sheet = sheet
            Me.Row1 = row1 : Me.Col1 = col1 : Me.Row2 = row2 : Me.Col2 = col2
        End Sub

        Friend Function Contains(row As Integer, column As Integer) As Boolean
            Return row >= Row1 AndAlso row <= Row2 AndAlso column >= Col1 AndAlso column <= Col2
        End Function

        ' One cell gives its value; a block gives a 1-based two-dimensional array, as Excel does.
        ' Setting a value sets every cell of the block; an empty string or Nothing empties them.
        Public Property Value As Object
            Get
                If Row1 = Row2 AndAlso Col1 = Col2 Then Return Sheet.ValueAt(Row1, Col1)
                Dim a = Array.CreateInstance(GetType(Object), New Integer() {Row2 - Row1 + 1, Col2 - Col1 + 1}, New Integer() {1, 1})
                For r = Row1 To Row2
                    For c = Col1 To Col2
                        a.SetValue(Sheet.ValueAt(r, c), r - Row1 + 1, c - Col1 + 1)
                    Next
                Next
                Return a
            End Get
            Set(v As Object)
                For r = Row1 To Row2
                    For c = Col1 To Col2
                        If v Is Nothing OrElse (TypeOf v Is String AndAlso CStr(v) = "") OrElse Sheet.Hidden(r, c) Then
                            Sheet.Values.Remove(Worksheet.Key(r, c))
                        Else
                            ' An array is stored whole in every cell; Excel spreads an array's
                            ' elements over the cells of the block.
                            Sheet.Values(Worksheet.Key(r, c)) = v
                        End If
                    Next
                Next
            End Set
        End Property

        ' Merging keeps only the top-left value, as Excel does.
        Public Property MergeCells As Boolean
            Get
                ' True only when one merged area covers the whole range; Excel gives Null for a
                ' range that mixes merged and unmerged cells.
                Return Sheet.Merged.Exists(Function(m) m.Row1 <= Row1 AndAlso m.Col1 <= Col1 AndAlso m.Row2 >= Row2 AndAlso m.Col2 >= Col2)
            End Get
            Set(v As Boolean)
                Sheet.Merged.RemoveAll(Function(m) m.Row1 <= Row2 AndAlso m.Row2 >= Row1 AndAlso m.Col1 <= Col2 AndAlso m.Col2 >= Col1)
                If v Then
                    Sheet.Merged.Add(Me)
                    For r = Row1 To Row2
                        For c = Col1 To Col2
                            ' Other values are dropped without the warning Excel shows while
                            ' DisplayAlerts is True.
                            If Not (r = Row1 AndAlso c = Col1) Then Sheet.Values.Remove(Worksheet.Key(r, c))
                        Next
                    Next
                End If
            End Set
        End Property

        ' Formatting: accepted and ignored.
        Public Property NumberFormat As Object
        Public Property HorizontalAlignment As Object
        Public Property ColumnWidth As Object
        Public Property PageBreak As Object
        Public ReadOnly Property Font As New Font

        Public ReadOnly Property Borders(index As Integer) As Border
            Get
                Return New Border
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                ' Gives the range itself, which cannot be indexed, so Columns(n) cannot pick one
                ' column from it as Excel's Columns collection can.
                Return Me
            End Get
        End Property

        Public ReadOnly Property EntireColumn As Range
            Get
                Return New Range(Sheet, 1, Col1, Worksheet.MaxRow, Col2)
            End Get
        End Property

        ''' <summary>
        ''' Does nothing, so columns are not sized to their contents as Excel sizes them.
        ''' </summary>
        Public Sub AutoFit()
        End Sub

        Public Sub [Select]()
            ' Only makes the range's sheet active; Excel changes the selection and raises an error
            ' when the sheet is not already the active one.
            Sheet.Book.ActiveSheet = Sheet
        End Sub

        ' Absolute A1 address: $A$1 or $A$1:$I$20.
        Public ReadOnly Property Address As String
            Get
                Dim a = "$" & Worksheet.ColumnLetters(Col1) & "$" & Row1
                If Row1 = Row2 AndAlso Col1 = Col2 Then Return a
                Return a & ":$" & Worksheet.ColumnLetters(Col2) & "$" & Row2
            End Get
        End Property
    End Class

    Public Class Font
        Public Property Size As Object
        Public Property ColorIndex As Object
    End Class

    Public Class Border
        Public Property LineStyle As Object
    End Class

    Public Class PageSetup
        Public Property PrintArea As String
        Public Property Orientation As Object
        Public Property Zoom As Object
        Public Property FitToPagesTall As Object
        Public Property FitToPagesWide As Object
        Public Property PrintTitleRows As String
        Public Property PrintTitleColumns As String
        Public Property CenterFooter As String
    End Class

End Namespace
