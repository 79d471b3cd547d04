Imports System.IO
Imports System.Threading

''' <summary>
''' Runs the program on one UI thread, as its own start does, and answers its modal dialogs
''' (message boxes, folder and file dialogs) from a script, recording their texts.
''' </summary>
Public Module Ui
    Private uiThread As Thread
    Private invoker As Control
    Private ReadOnly answers As New Queue(Of String)
    Public ReadOnly Messages As New List(Of String)

    Public ReadOnly Property AppPath As String
        Get
            Return Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly.Location)
        End Get
    End Property

    ''' <summary>Runs the action on the UI thread; modal dialogs it opens are answered in turn.</summary>
    Public Sub Run(ByVal action As Action, ByVal ParamArray buttons() As String)
        If uiThread Is Nothing Then Start()
        SyncLock answers
            For Each b In buttons
                answers.Enqueue(b)
            Next
        End SyncLock
        Dim err As Exception = Nothing
        invoker.Invoke(Sub()
                           Try
                               action()
                           Catch ex As Exception
                               err = ex
                           End Try
                       End Sub)
        If err IsNot Nothing Then Throw New Exception(err.ToString)
        Assert.Empty(answers)
    End Sub

    '''<summary>Clicks a menu item of the main form by the start of each level's text.</summary>
    Public Sub Menu(ByVal ParamArray path() As String)
        Dim items As ToolStripItemCollection = Shelf.My.MyProject.Forms.ShelfNeo.MenuStrip.Items
        Dim item As ToolStripMenuItem = Nothing
        For Each p In path
            item = items.OfType(Of ToolStripMenuItem).First(Function(i) i.Text.StartsWith(p))
            items = item.DropDownItems
        Next
        item.PerformClick()
    End Sub

    Public Function Last(ByVal count As Integer) As List(Of String)
        Return Messages.Skip(Math.Max(0, Messages.Count - count)).ToList
    End Function

    Private Sub Start()
        Dim ready As New ManualResetEvent(False)
        uiThread = New Thread(Sub()
                                  invoker = New Control
                                  invoker.CreateControl()
                                  Dim h = invoker.Handle
                                  Dim timer As New Windows.Forms.Timer With {.Interval = 200}
                                  AddHandler timer.Tick, AddressOf Answer
                                  timer.Start()
                                  ready.Set()
                                  Application.Run()
                              End Sub)
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
        ready.WaitOne()
    End Sub

    ''' <summary>Presses the next scripted button on an open modal dialog.</summary>
    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        ' The topmost modal form: the last opened.
        For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse.ToList
            If Not f.Modal OrElse Not f.Visible Then Continue For
            Dim text = DialogText(f)
            Dim wanted As String = Nothing
            SyncLock answers
                If answers.Count > 0 Then wanted = answers.Dequeue
            End SyncLock
            ' "Open:<path>" types the path into a file dialog, then presses Open.
            If wanted IsNot Nothing AndAlso wanted.StartsWith("Open:") Then
                Dim owner = f.GetType.GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
                CType(GetType(FileDialog).GetField("fileNameComboBox", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(owner), ComboBox).Text = wanted.Substring(5)
                wanted = "Open"
            End If
            Dim btn = Buttons(f).FirstOrDefault(Function(b) wanted IsNot Nothing AndAlso b.Text.Replace("&", "").StartsWith(wanted, StringComparison.OrdinalIgnoreCase))
            ' An unscripted dialog, or one without the scripted button, is recorded and closed.
            Messages.Add(If(btn Is Nothing, "UNEXPECTED " & wanted & ": ", "") & text)
            If btn Is Nothing Then
                f.Close()
            Else
                btn.PerformClick()
            End If
            Return
        Next
    End Sub

    Private Function DialogText(ByVal f As Form) As String
        Dim field = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If field IsNot Nothing Then Return f.Text & ": " & CStr(field.GetValue(f))
        Return f.Text
    End Function

    Private Iterator Function Buttons(ByVal c As Control) As IEnumerable(Of Button)
        For Each child As Control In c.Controls
            If TypeOf child Is Button Then Yield DirectCast(child, Button)
            For Each b In Buttons(child)
                Yield b
            Next
        Next
    End Function
End Module
