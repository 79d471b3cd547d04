' A settings dialog that shows and saves the Shelf options kept in shelf_sys.ini. On load it finds
' the zk.mdb database from the PATH key, shows its properties through propertySet, and sets the
' three checkboxes and two combo boxes from their saved keys. Each checkbox writes its key as soon
' as it is toggled. The two combo choices are written only when the form closes or the end button
' is pressed. errProc reports any failure, so the handlers never throw.
Option Strict Off
Option Explicit On

Partial Public Class frmProperty

	''' <summary>
	''' The controls must exist here, because the Load handler reads and fills them.
	''' </summary>
	Public Sub New()
		MyBase.New()
		'この呼び出しは、Windowsフォーム デザイナで必要です。
		InitializeComponent()
    End Sub

    ''' <summary>
    ''' The combo texts are saved here as well as in btnEnd_Click, so closing the window by any
    ''' route keeps the chosen tab and return target.
    ''' </summary>
    Private Sub frmProperty_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            '開くタブを更新
            Call IniFileWrite("Shelf", "OPENTAB", cmbKensaku.Text, GetAppPath() & "\shelf_sys.ini")
            '戻る先を更新
            Call IniFileWrite("Shelf", "BACKADR", cmbBack.Text, GetAppPath() & "\shelf_sys.ini")
            Me.Dispose()
        Catch ex As Exception
            Call errProc("frmProperty-FormClosing", ex.ToString)
        End Try
    End Sub
    '******************************************************************************************
    '大メニュー「その他」-「プロパティ」クリック時に表示 
    '
    '********************************************************************************************
    Private Sub frmProperty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim okResult As String
        ' PATH holds the database folder, with or without a trailing backslash.
        Dim Loc As String = IniFileRead("Shelf", "PATH", "", filePathName(GetAppPath(), "shelf_sys.ini"))
        Dim toolTip1 As New ToolTip()
        okResult = Nothing

        Dim setArray As String() = {"コード順", "カナ順", "分類順", "取引先順"}
        Dim setDataB As String = Nothing
        Dim setArrayBack As String() = {"商品コード", "取引先コード"}
        Dim setDataBack As String = Nothing
        Dim i As Integer = 0
        Try
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
            linkErr.Enabled = False
            toolTip1.SetToolTip(linkErr, "システムエラー情報を表示します")
            ' The file name is appended without doubling the separator, so both "C:\db\" and
            ' "C:\db" become "C:\db\zk.mdb".
            If Strings.Right(Loc, 1) = "\" Then
                Loc = Loc & "zk.mdb"
            Else
                Loc = Loc & "\zk.mdb"
            End If
            ' If the database is missing, only the title changes, and the option settings below
            ' still load.
            If System.IO.File.Exists(Loc) = True Then
                If propertySet(Loc) = False Then
                    Call errProc("frmProperty_Load", "プロパティ表示に失敗しました")
                End If
            Else
                Me.Text = Me.Text & "(DB未作成)"
            End If

            '確認メッセージ設定読込 and 初期表示
            okResult = IniFileRead("Shelf", "Confirm", "", filePathName(GetAppPath(), "shelf_sys.ini"))
            ' Only the exact text "On" checks the box, and an absent or empty key unchecks it.
            ' Setting Checked to a new value raises CheckedChanged, which writes the key back, and
            ' for chkMenu also shows or disposes the menu during load.
            If okResult = "On" Then
                chkMsg.Checked = True
            Else
                chkMsg.Checked = False
            End If

            '入力時直接書込を行わない設定の読込 and 初期表示
            okResult = IniFileRead("Shelf", "Save", "", filePathName(GetAppPath(), "shelf_sys.ini"))
            If okResult = "On" Then
                chkSave.Checked = True
            Else
                chkSave.Checked = False
            End If

            '業務NAVIを表示する設定の読込 and 初期表示
            okResult = IniFileRead("Shelf", "NAVI", "", filePathName(GetAppPath(), "shelf_sys.ini"))
            If okResult = "On" Then
                chkMenu.Checked = True
            Else
                chkMenu.Checked = False
            End If

            'unyoについては一旦テーブルを持たず固定値で設定
            '商品の検索設定 and 初期表示
            setDataB = IniFileRead("Shelf", "OPENTAB", "", filePathName(GetAppPath(), "shelf_sys.ini"))
            With cmbKensaku
                .Items.Clear()
                ' VB treats an empty string as equal to Nothing, so a missing key adds no blank
                ' entry.
                If setDataB <> Nothing Then
                    .Items.Add(setDataB)
                End If
                For i = 0 To 3
                    ' The saved value is listed first and left out of the fixed list, so it never
                    ' appears twice. For example, "カナ順" gives カナ順, コード順, 分類順, 取引先順. A saved value
                    ' outside the list gives five entries.
                    If setDataB <> setArray(i) Then
                        .Items.Add(setArray(i))
                    End If
                Next
                ' Index 0 is the saved value when one exists, otherwise コード順.
                .SelectedIndex = 0
            End With

            '戻る設定取得 and 初期表示
            setDataBack = IniFileRead("Shelf", "BACKADR", "", filePathName(GetAppPath(), "shelf_sys.ini"))
            With cmbBack
                .Items.Clear()
                ' This follows the same ordering as cmbKensaku. With nothing saved, 商品コード is
                ' selected.
                If setDataBack <> Nothing Then
                    .Items.Add(setDataBack)
                End If
                For i = 0 To 1
                    If setDataBack <> setArrayBack(i) Then
                        .Items.Add(setArrayBack(i))
                    End If
                Next
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            Call errProc("frmProperty-Load", ex.ToString)
        End Try
    End Sub
    '******************************************************************************************
    '「伝票書込み時確認メツセージを表示する」切り替え時
    '
    '********************************************************************************************
    Private Sub chkMsg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMsg.CheckedChanged
        Dim i As String = Nothing
        Try
            ' The setting is stored as the text "On" or "Off", the values the Load handler
            ' compares against.
            If chkMsg.Checked = True Then
                i = "On"
            Else
                i = "Off"
            End If
            '確認メッセージ設定を更新
            Call IniFileWrite("Shelf", "Confirm", i, GetAppPath() & "\shelf_sys.ini")
        Catch ex As Exception
            Call errProc("frmProperty-chkMsg_CheckedChanged", ex.ToString)
        End Try
    End Sub
    '******************************************************************************************
    '「直接入力時書込みを行わない」チェック切替時
    '
    '********************************************************************************************
    Private Sub chkSave_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSave.CheckedChanged
        Dim i As String = Nothing
        Try
            If chkSave.Checked = True Then
                i = "On"
            Else
                i = "Off"
            End If
            '保存設定を更新
            Call IniFileWrite("Shelf", "Save", i, GetAppPath() & "\shelf_sys.ini")
        Catch ex As Exception
            Call errProc("frmProperty-chkSave_CheckedChanged", ex.ToString)
        End Try
    End Sub
    '******************************************************************************************
    '「起動時業務NAVIを表示する」チェック切替時
    '
    '********************************************************************************************
    Private Sub chkMenu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMenu.CheckedChanged
        Dim i As String = Nothing
        Try
            If chkMenu.Checked = True Then
                i = "On"
                ' The navigation menu opens at once as an MDI child of ShelfNeo, so the change is
                ' seen without a restart.
                With frmMenu
                    .MdiParent = ShelfNeo
                    .Show()
                End With
            Else
                i = "Off"
                ' frmMenu is the default instance, so showing it again later uses a new form.
                frmMenu.Dispose()
            End If
            'ナビの表示を更新
            Call IniFileWrite("Shelf", "NAVI", i, GetAppPath() & "\shelf_sys.ini")
        Catch ex As Exception
            Call errProc("frmProperty-chkMenu_CheckedChanged", ex.ToString)
        End Try
    End Sub

    Private Sub linkErr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkErr.Click
        Try
            With frmSysErr
                .Owner = Me
                ' A form must stop being top-level before it can be added to another control's
                ' Controls collection. Otherwise Add throws.
                .TopLevel = False
                .Location = New Point(280, 150)
                ' The error form is placed inside ShelfNeo at a fixed point, not opened as a
                ' separate window.
                ShelfNeo.Controls.Add(frmSysErr)
                .Show()
                .BringToFront()
            End With
        Catch ex As Exception
            Call errProc("frmProperty-linkErr_Click", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' This saves the same two keys as FormClosing, then disposes the form.
    ''' </summary>
    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        Try
            '開くタブを更新
            Call IniFileWrite("Shelf", "OPENTAB", cmbKensaku.Text, GetAppPath() & "\shelf_sys.ini")
            '戻る先を更新
            Call IniFileWrite("Shelf", "BACKADR", cmbBack.Text, GetAppPath() & "\shelf_sys.ini")
            Me.Dispose()
        Catch ex As Exception
            Call errProc("frmProperty-btnEnd_Click", ex.ToString)
        End Try
    End Sub
End Class
