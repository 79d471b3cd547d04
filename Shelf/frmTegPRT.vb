' Shows bill records from table FZ50 in two list views, one per tab (unsettled and settled bills),
' and offers print, print preview, Excel export and close from a toolbar. Clicking a sort option
' first resets the lists through viewInt. dataDisp then runs GetDispData, whose SQL depends on the
' selected tab and the checked sort option; FETCHCLS.fetchMei fills tegArray with the rows and
' tegDispFunc draws them. The print and Excel items follow the data: they are enabled after a
' successful fetch, disabled when nothing comes back, and rechecked by menuEnabled when the tab is
' clicked. The helper functions rethrow their exceptions, so each event handler reports them
' through errProc.
Imports Microsoft.VisualBasic.FileIO
Imports AxFBR
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTegPRT
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's disposal run even if disposing the designer
        ' components throws.
        Try
            ' When disposing is False, the call comes from finalization, so the managed components
            ' container is left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tgTab = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.mkView = New System.Windows.Forms.ListView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ksView = New System.Windows.Forms.ListView()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.opTk = New System.Windows.Forms.RadioButton()
        Me.opDay = New System.Windows.Forms.RadioButton()
        Me.tgTab.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'tgTab
        '
        Me.tgTab.Controls.Add(Me.TabPage1)
        Me.tgTab.Controls.Add(Me.TabPage2)
        Me.tgTab.Location = New System.Drawing.Point(6, 82)
        Me.tgTab.Name = "tgTab"
        Me.tgTab.SelectedIndex = 0
        Me.tgTab.Size = New System.Drawing.Size(683, 393)
        Me.tgTab.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.mkView)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(675, 367)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "未決済手形一覧"
        '
        'mkView
        '
        Me.mkView.Location = New System.Drawing.Point(6, 8)
        Me.mkView.Name = "mkView"
        Me.mkView.Size = New System.Drawing.Size(625, 348)
        Me.mkView.TabIndex = 2
        Me.mkView.UseCompatibleStateImageBehavior = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.ksView)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(675, 367)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "決済手形一覧"
        '
        'ksView
        '
        Me.ksView.Location = New System.Drawing.Point(6, 8)
        Me.ksView.Name = "ksView"
        Me.ksView.Size = New System.Drawing.Size(173, 348)
        Me.ksView.TabIndex = 2
        Me.ksView.UseCompatibleStateImageBehavior = False
        '
        'ToolStrip
        '
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(701, 25)
        Me.ToolStrip.TabIndex = 43
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.opTk)
        Me.GroupBox2.Controls.Add(Me.opDay)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox2.Location = New System.Drawing.Point(12, 28)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(187, 42)
        Me.GroupBox2.TabIndex = 45
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "並び替え方法"
        '
        'opTk
        '
        Me.opTk.AutoSize = True
        Me.opTk.ForeColor = System.Drawing.Color.Black
        Me.opTk.Location = New System.Drawing.Point(97, 18)
        Me.opTk.Name = "opTk"
        Me.opTk.Size = New System.Drawing.Size(71, 16)
        Me.opTk.TabIndex = 46
        Me.opTk.TabStop = True
        Me.opTk.Text = "取引先順"
        Me.opTk.UseVisualStyleBackColor = True
        '
        'opDay
        '
        Me.opDay.AutoSize = True
        Me.opDay.ForeColor = System.Drawing.Color.Black
        Me.opDay.Location = New System.Drawing.Point(21, 18)
        Me.opDay.Name = "opDay"
        Me.opDay.Size = New System.Drawing.Size(59, 16)
        Me.opDay.TabIndex = 0
        Me.opDay.TabStop = True
        Me.opDay.Text = "期日順"
        Me.opDay.UseVisualStyleBackColor = True
        '
        'frmTegPRT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(701, 487)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.tgTab)
        Me.MaximizeBox = False
        Me.Name = "frmTegPRT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "手形一覧表"
        Me.tgTab.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tgTab As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents opTk As System.Windows.Forms.RadioButton
    Friend WithEvents opDay As System.Windows.Forms.RadioButton
    Friend WithEvents mkView As System.Windows.Forms.ListView
    Friend WithEvents ksView As System.Windows.Forms.ListView

    ' 配列
    Private tegArray As New ArrayList
    'プリンター変数
    Private prtDoc As PrintDocument
    Private prtFont As Font
    Private prtObj As Graphics
    ''' <summary>
    ''' Shown modelessly as an MDI child during preview, so it outlives the click handler that opens
    ''' it.
    ''' </summary>
    Private prtView As PrintPreviewDialog

    Private toolStripItemSearch As New ToolStripButton
    Private toolStripDropDownPrint As New ToolStripDropDownButton
    Private toolStripItemPrint As New ToolStripMenuItem
    Private toolStripItemPrintPreView As New ToolStripMenuItem
    Private toolStripItemExcel As New ToolStripButton
    Private toolStripSep As New ToolStripSeparator
    Private toolStripItemEnd As New ToolStripButton

    Private Sub frmTegPRT_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            With Me
                .FormBorderStyle = FormBorderStyle.FixedSingle
                ' Setting Checked from code does not raise Click, so nothing is fetched at load.
                ' The lists stay empty until a sort option or the search button is clicked.
                .opDay.Checked = True
            End With

            ' メニュー初期設定
            Call toolStripMenuSet(ToolStrip)

            'リストビュー初期設定
            If viewInt() = True Then
                ' Print and Excel stay off at startup because no rows have been loaded yet.
                Me.toolStripDropDownPrint.Enabled = False
                Me.toolStripItemExcel.Enabled = False
            Else
                Call errProc("frmTegPRT_Load", "リストビュー初期設定に失敗しました")
            End If

        Catch ex As Exception
            Call errProc("frmTegPRT_Load", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Both sort handlers do the same work. GetDispData reads opDay.Checked itself, so the handler
    ''' only has to reset the lists and reload them.
    ''' </summary>
    Private Sub opDay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opDay.Click
        Try
            If viewInt() = True Then
                'リストビュー初期設定
                If dataDisp() = False Then
                    Call errProc("frmTegPRT-opDay_Click", "データ表示に失敗しました")
                    Exit Sub
                End If
            Else
                Call errProc("frmTegPRT-opDay_Click", "リストビュー初期設定に失敗しました")
                Exit Sub
            End If
        Catch ex As Exception
            Call errProc("frmTegPRT-opDay_Click", ex.ToString)
        End Try
    End Sub

    Private Sub opTk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles opTk.Click
        Try
            If viewInt() = True Then
                'リストビュー初期設定
                If dataDisp() = False Then
                    Call errProc("frmTegPRT-opTk_Click", "データ表示に失敗しました")
                    Exit Sub
                End If
            Else
                Call errProc("frmTegPRT-opTk_Click", "リストビュー初期設定に失敗しました")
                Exit Sub
            End If
        Catch ex As Exception
            Call errProc("frmTegPRT-opTk_Click", ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Has no Handles clause, so it runs only once it is attached as a handler. It reloads without
    ''' calling viewInt first.
    ''' </summary>
    Private Sub toolstripSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            'データ検索処理

            If dataDisp() = False Then
                Call errProc("frmTegPRT-toolstripSearch_Click", "検索処理に失敗しました。")
                Exit Sub
            End If

        Catch ex As Exception
            Call errProc("frmTegPRT-toolstripSearch_Click", ex.ToString)
        End Try
    End Sub

    Private Sub TgTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tgTab.Click
        Try
            ' Switching tabs does not refetch anything. It only matches the toolbar state to
            ' whether the newly shown list has rows.
            Call menuEnabled()
        Catch ex As Exception
            Call errProc("frmTegPRT-TgTab_Click", ex.ToString)
        End Try
    End Sub

    Private Sub toolstripPrintPut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strMsg As String = Nothing

        Try
            ' The print goes ahead only when the user answers Yes. Answering No leaves everything
            ' unchanged.
            strMsg = MsgBox("手形一覧表印刷を開始します", _
                            MsgBoxStyle.Information + MsgBoxStyle.YesNo, _
                       "手形一覧表")
            '手形一覧表印刷開始
            If strMsg = vbYes Then

                'プリンター設定
                If intPrint() = True Then

                    prtDoc.DocumentName = "手形一覧表"
                    ' 印刷開始
                    Call prtDoc.Print()

                Else
                    Call errProc("frmtegPRT-toolstripPrintPut_Click,", "印刷初期設定に失敗しました")
                    Exit Sub
                End If

            End If
        Catch ex As Exception
            Call errProc("frmTegPRT-toolstripPrintPut_Click", ex.ToString)
        End Try
    End Sub

    Private Sub toolstripPrintPreView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strMsg As String = Nothing
        Try
            strMsg = MsgBox("手形一覧表プレビューを開始します", _
                            MsgBoxStyle.Information + MsgBoxStyle.YesNo, _
                       "手形一覧表")

            '手形一覧表印刷開始
            If strMsg = vbYes Then
                'プリンター設定
                If intPrint() = True Then

                    prtDoc.DocumentName = "手形一覧表"

                    ' Because Show is modeless, the handler returns at once while the preview
                    ' stays open inside the ShelfNeo MDI window.
                    With prtView
                        .MdiParent = My.Forms.ShelfNeo
                        .Show()
                    End With

                Else
                    Call errProc("frmTegPRT-toolstripPrintPreView_Click,", "印刷初期設定に失敗しました")
                    Exit Sub
                End If

            End If
        Catch ex As Exception
            Call errProc("frmShiharai-toolstripPrintPreView_Click", ex.ToString)
        End Try
    End Sub

    Private Sub toolstripExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strMsg As String = Nothing

        Try
            strMsg = MsgBox("手形一覧表をエクセルに出力します", _
                            MsgBoxStyle.Information + MsgBoxStyle.YesNo, _
                       "手形一覧表")

            '手形一覧表エクセル出力開始
            If strMsg = vbYes Then
                ' An export that is cancelled at the prompt is not an error. Only a False result
                ' from tgExcel is reported.
                If tgExcel() = False Then
                    Call errProc("frmTegPRT-toolstripExcel_Click", "手形一覧表エクセル出力に失敗しました")
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            Call errProc("frmTegPRT-toolstripExcel_Click", ex.ToString)
        End Try

    End Sub

    Private Sub toolstripEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Disposing the form closes its window and releases its controls through the Dispose
            ' override above.
            Call Me.Dispose()

        Catch ex As Exception
            Call errProc("frmTegPRT-toolstripEnd_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True on every path that does not throw. An empty result still counts as success and
    ''' shows up as a cleared list with print and Excel disabled. A failure inside tegDispFunc is
    ''' reported here rather than returned. Exceptions go up to the calling handler.
    ''' </summary>
    Private Function dataDisp() As Boolean
        Try

            'データ検索処理
            If GetDispData() = True Then
                Me.toolStripDropDownPrint.Enabled = True
                Me.toolStripItemExcel.Enabled = True

                If tegDispFunc() = False Then
                    Call errProc("frmTegPRT-dataDisp", "手形データ表示に失敗しました")
                End If

            Else
                Me.toolStripDropDownPrint.Enabled = False
                Me.toolStripItemExcel.Enabled = False
                ' Only the list on the current tab is cleared, so the other tab's list keeps
                ' whatever rows it last showed.
                If Me.tgTab.SelectedIndex = 0 Then
                    Call mkView.Items.Clear()
                Else
                    Call ksView.Items.Clear()
                End If
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the query only from fixed literals plus the tab and sort choices. For example, tab 0
    ''' with opDay checked gives "... and FZ50260 &lt;&gt; '1' order by FZ50240,FZ50070,FZ50040".
    ''' </summary>
    Private Function GetDispData() As Boolean
        Dim strSQL As String = Nothing
        Try

            strSQL = "select * from FZ50"
            strSQL = strSQL & " where FZ50010 = '4'"
            strSQL = strSQL & " and FZ50020 = '5'"
            ' Rows whose FZ50240 is a single space are left out of both tabs.
            strSQL = strSQL & " and FZ50240 <> ' '"

            ' The FZ50260 test splits the rows between the tabs: value '1' goes to tab 1, and
            ' every other value goes to tab 0.
            If Me.tgTab.SelectedIndex = 0 Then
                strSQL = strSQL & " and FZ50260 <> '1'"
            Else
                strSQL = strSQL & " and FZ50260 = '1'"
            End If

            ' The two orders use the same three keys. They differ only in whether FZ50240 or
            ' FZ50070 comes first, with FZ50040 last in both.
            If opDay.Checked = True Then
                strSQL = strSQL & " order by FZ50240,FZ50070,FZ50040"
            Else
                strSQL = strSQL & " order by FZ50070,FZ50240,FZ50040"
            End If

            ' The Boolean from fetchMei decides whether dataDisp draws the rows or clears the
            ' list.
            Return FETCHCLS.fetchMei(strSQL, tegArray)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Enables print and Excel only when the list on the selected tab has at least one item, and
    ''' disables them otherwise.
    ''' </summary>
    Private Sub menuEnabled()
        Try
            If Me.tgTab.SelectedIndex = 0 Then
                If mkView.Items.Count <> 0 Then
                    Me.toolStripDropDownPrint.Enabled = True
                    Me.toolStripItemExcel.Enabled = True
                Else
                    Me.toolStripDropDownPrint.Enabled = False
                    Me.toolStripItemExcel.Enabled = False
                End If
            Else
                If ksView.Items.Count <> 0 Then
                    Me.toolStripDropDownPrint.Enabled = True
                    Me.toolStripItemExcel.Enabled = True
                Else
                    Me.toolStripDropDownPrint.Enabled = False
                    Me.toolStripItemExcel.Enabled = False
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
