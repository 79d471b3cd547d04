' Declares the controls, working fields and toolbar items of a Windows Forms window, and its
' designer constructor and Dispose. The fields include date combo boxes, a tab control with pages
' and list views, and paired grids of text boxes. Field initializers create the working lists and
' toolbar buttons before the constructor body runs. The printing objects start as Nothing and must
' be assigned before any use.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports Shelf.Biz
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmNpShiire
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    ''' <summary>
    ''' InitializeComponent creates the controls and assigns the WithEvents fields below, so any
    ''' code that touches those controls must run after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base class release its resources even if disposing the
        ' components throws.
        Try
            ' disposing is False when the call comes from the finalizer, and then managed
            ' components are left alone; components stays Nothing if the form holds no
            ' container-tracked component.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form Dispose releases the window handle and the child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, any Handles clause bound to one attaches when
    ''' the field is assigned and detaches from the old control if the field is reassigned.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbtoDay As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbDay As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbNen As System.Windows.Forms.ComboBox
    Friend WithEvents NpPage As System.Windows.Forms.TabControl
    Friend WithEvents GkPage As System.Windows.Forms.TabPage
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    ''' <summary>
    ''' txtMph1 to txtMph10 and txtNph1 to txtNph10 make two sets of ten boxes with matching number
    ''' suffixes.
    ''' </summary>
    Friend WithEvents txtMph10 As System.Windows.Forms.TextBox
    Friend WithEvents txtMph9 As System.Windows.Forms.TextBox
    Friend WithEvents txtMph8 As System.Windows.Forms.TextBox
    Friend WithEvents txtMph7 As System.Windows.Forms.TextBox
    Friend WithEvents txtMph6 As System.Windows.Forms.TextBox
    Friend WithEvents txtMph5 As System.Windows.Forms.TextBox
    Friend WithEvents txtMph4 As System.Windows.Forms.TextBox
    Friend WithEvents txtMph3 As System.Windows.Forms.TextBox
    Friend WithEvents txtMph2 As System.Windows.Forms.TextBox
    Friend WithEvents txtNph10 As System.Windows.Forms.TextBox
    Friend WithEvents txtNph9 As System.Windows.Forms.TextBox
    Friend WithEvents txtNph8 As System.Windows.Forms.TextBox
    Friend WithEvents txtNph7 As System.Windows.Forms.TextBox
    Friend WithEvents txtNph6 As System.Windows.Forms.TextBox
    Friend WithEvents txtNph5 As System.Windows.Forms.TextBox
    Friend WithEvents txtNph4 As System.Windows.Forms.TextBox
    Friend WithEvents txtNph3 As System.Windows.Forms.TextBox
    Friend WithEvents txtNph2 As System.Windows.Forms.TextBox
    Friend WithEvents txtMph1 As System.Windows.Forms.TextBox
    Friend WithEvents txtNph1 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    ''' <summary>
    ''' txtMps1 to txtMps9 and txtNps1 to txtNps9 make two sets of nine boxes, numbered like the
    ''' ten-box sets above.
    ''' </summary>
    Friend WithEvents txtMps9 As System.Windows.Forms.TextBox
    Friend WithEvents txtMps8 As System.Windows.Forms.TextBox
    Friend WithEvents txtMps7 As System.Windows.Forms.TextBox
    Friend WithEvents txtNps9 As System.Windows.Forms.TextBox
    Friend WithEvents txtNps8 As System.Windows.Forms.TextBox
    Friend WithEvents txtNps7 As System.Windows.Forms.TextBox
    Friend WithEvents txtMps6 As System.Windows.Forms.TextBox
    Friend WithEvents txtMps5 As System.Windows.Forms.TextBox
    Friend WithEvents txtMps4 As System.Windows.Forms.TextBox
    Friend WithEvents txtMps3 As System.Windows.Forms.TextBox
    Friend WithEvents txtMps2 As System.Windows.Forms.TextBox
    Friend WithEvents txtNps6 As System.Windows.Forms.TextBox
    Friend WithEvents txtNps5 As System.Windows.Forms.TextBox
    Friend WithEvents txtNps4 As System.Windows.Forms.TextBox
    Friend WithEvents txtNps3 As System.Windows.Forms.TextBox
    Friend WithEvents txtNps2 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtMps1 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtNps1 As System.Windows.Forms.TextBox
    Friend WithEvents shiPage As System.Windows.Forms.TabPage
    Friend WithEvents shiView As System.Windows.Forms.ListView
    Friend WithEvents harPage As System.Windows.Forms.TabPage
    Friend WithEvents harView As System.Windows.Forms.ListView
    Friend WithEvents syuPage As System.Windows.Forms.TabPage
    Friend WithEvents NpShiPage As System.Windows.Forms.TabPage
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cmbToNen As System.Windows.Forms.ComboBox
    Friend WithEvents cmbToMonth As System.Windows.Forms.ComboBox
    Friend WithEvents harGp As System.Windows.Forms.GroupBox
    Friend WithEvents shiGp As System.Windows.Forms.GroupBox
    Friend WithEvents NpSyShiPage As System.Windows.Forms.TabPage
    Friend WithEvents NpShiView As System.Windows.Forms.ListView
    Friend WithEvents NpSyShiView As System.Windows.Forms.ListView
    Friend WithEvents syuView As System.Windows.Forms.ListView

#End Region

    ''' <summary>
    ''' In Visual Basic the bound is the upper index, so (4) gives five Long elements at indexes 0
    ''' to 4, all starting at zero.
    ''' </summary>
    Dim in1Dtb(4) As Long
    Dim in1Mtb(4) As Long
    ''' <summary>
    ''' A bound of 8 gives nine elements, indexes 0 to 8.
    ''' </summary>
    Dim in2Dtb(8) As Long
    Dim in2Mtb(8) As Long
    ''' <summary>
    ''' ArrayList stores items as Object, and with Option Strict Off, members read from them bind
    ''' late, so a type mismatch only shows up at run time.
    ''' </summary>
    Dim FZ50ArrayList As New ArrayList()
    Dim FZ50Edit As New ArrayList()
    ''' <summary>
    ''' These lists are created with the form, so they are not Nothing unless code reassigns them.
    ''' </summary>
    Private npViewSy As New ArrayList
    Private npViewSh As New ArrayList

#Region "印刷機能変数宣言"
    ''' <summary>
    ''' These printing fields are declared without New, so each one stays Nothing until code assigns
    ''' it.
    ''' </summary>
    Private prtDoc As Printing.PrintDocument  'PrintDocumetオブジェクトを宣言します
    Private prtFont As Font                   'Font       オブジェクトを宣言します
    Private prtObj As Graphics                'Graphics   オブジェクトを宣言します
    Private prtView As PrintPreviewDialog     'PrintPreviewDialogオブジェクトを宣言します
    '######################################################

#End Region

    ''' <summary>
    ''' The toolbar items are created by field initializers, which run before the constructor body,
    ''' but they only appear on the form once they are added to ToolStrip.Items.
    ''' </summary>
    Private toolStripItemSearch As New ToolStripButton()
    Private toolStripDropDownPrint As New ToolStripDropDownButton()
    Private toolStripItemPrint As New ToolStripMenuItem()
    Private toolStripItemPrintPreView As New ToolStripMenuItem()
    Private toolStripItemExcel As New ToolStripButton()
    Private toolStripSep As New ToolStripSeparator()
    ''' <summary>
    ''' ToolStripButton raises Click on its own, so no menu wiring is needed for it, unlike the two
    ''' menu items under the print drop-down.
    ''' </summary>
    Private toolStripItemEnd As New ToolStripButton()

End Class
