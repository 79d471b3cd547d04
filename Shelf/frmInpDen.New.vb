' Part of a Windows Forms form that creates its toolbar buttons and separators as fields, keeps
' two Boolean flags with an index starting at zero, builds designer components in the constructor,
' and releases them on disposal.
Imports Microsoft.VisualBasic
Partial Public Class frmInpDen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Upper bound 1 gives two elements, indexes 0 and 1.
    ''' </summary>
    Dim tkDataExist(1) As Boolean
    Dim intExistIndex As Integer = 0

    ''' <summary>
    ''' Field initializers run before the constructor body, so these items already exist when
    ''' InitializeComponent runs.
    ''' </summary>
    Private toolStripItemBackAll As New ToolStripButton()
    Private toolStripItemBack As New ToolStripButton()
    Private toolStripItemNext As New ToolStripButton()
    Private toolStripItemNextAll As New ToolStripButton()
    Private toolStripItemSearch As New ToolStripButton()
    Private toolStripItemDel As New ToolStripButton()
    Private toolStripItemWr As New ToolStripButton()
    Private toolStripSepLeft As New ToolStripSeparator()
    Private toolStripItemCal As New ToolStripButton()
    Private toolStripSepRight As New ToolStripSeparator()
    Private toolStripItemEnd As New ToolStripButton()

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Skipped when called from finalization or when no component container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so the base form still disposes if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
