' Declares the controls, list buffers, printing objects and toolbar items that a Windows Forms
' form keeps as fields, and releases its component container on disposal. The constructor calls
' InitializeComponent first, and Dispose frees the container before the base Form cleans up.
Imports System.Runtime.InteropServices
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTana
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a different control to
    ''' a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtTanka1 As System.Windows.Forms.TextBox
    Friend WithEvents txtSu1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCho1 As System.Windows.Forms.TextBox
    Friend WithEvents txtTana1 As System.Windows.Forms.TextBox
    Friend WithEvents txtSyName1 As System.Windows.Forms.TextBox
    Friend WithEvents txtSyCode1 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents tanaView As System.Windows.Forms.ListView
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbEnd As System.Windows.Forms.ComboBox
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents cmbStart As System.Windows.Forms.ComboBox
    Friend WithEvents chkTanaSet As System.Windows.Forms.CheckBox

    '******** 2016/05/17 CHANGE START.※指摘事項番号:626
    Private FZ60ArrayList As New ArrayList
    ''' <summary>
    ''' ArrayList stores untyped Object items, so code reading these buffers must cast each element
    ''' back to its real type.
    ''' </summary>
    Private zaikoArrayList As New ArrayList
    Private FS40ArrayList As New ArrayList
    Private ix As Long = 0
    '******** 2016/05/17 CHANGE   END.

    '******** 2015/03/26 CHANGE START
    Private bln更新Flag As Boolean

    '******** add 2015/07/08
    Private blnTanaExist As Boolean

    '印刷用変数
    Private prtDoc As System.Drawing.Printing.PrintDocument
    Private prtFont As Font
    Private prtObj As Graphics
    Private prtView As PrintPreviewDialog

    ''' <summary>
    ''' These field initializers run when the instance is constructed, before the constructor body
    ''' calls InitializeComponent, so the toolbar items already exist when that call runs.
    ''' </summary>
    Private toolStripItemSearch As New System.Windows.Forms.ToolStripButton()
    Private toolStripDropDownPrint As New System.Windows.Forms.ToolStripDropDownButton()
    Private toolStripItemPrint As New System.Windows.Forms.ToolStripMenuItem()
    Private toolStripItemPrintPreView As New System.Windows.Forms.ToolStripMenuItem()
    Private toolStripItemExcel As New System.Windows.Forms.ToolStripButton()
    Private toolStripSepLeft As New System.Windows.Forms.ToolStripSeparator()
    Private toolStripItemBack As New System.Windows.Forms.ToolStripButton()
    Private toolStripItemNext As New System.Windows.Forms.ToolStripButton()
    Private toolStripSepMid As New System.Windows.Forms.ToolStripSeparator()
    Private toolStripItemUpd As New System.Windows.Forms.ToolStripButton()
    Private toolStripSepRight As New System.Windows.Forms.ToolStripSeparator()
    Private toolStripItemEnd As New System.Windows.Forms.ToolStripButton()

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base Form is disposed even if disposing the container throws.
        Try
            ' disposing is False on the finalizer path, where managed objects must not be touched,
            ' and the Nothing check skips the call when no container was assigned.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
