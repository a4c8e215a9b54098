Imports RichTextBoxPrintCtrl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so handlers can bind to these controls with Handles clauses; assigning a
    ''' new instance to any such field moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents menuOpenMemo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmenuOpenMemo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuMyHP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lvStateImageList As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuSaveAsMemo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuAddCateg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuRenameCateg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuDelCateg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuDelMemo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSetPrintPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    ''' <summary>
    ''' Typed by its fully qualified name from the imported RichTextBoxPrintCtrl namespace rather
    ''' than as a standard RichTextBox.
    ''' </summary>
    Friend WithEvents rtboxMain As RichTextBoxPrintCtrl.RichTextBoxPrintCtrl.RichTextBoxPrintCtrl
    Friend WithEvents menuLicense As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuEncryptMemo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chUpdate As System.Windows.Forms.ColumnHeader
    Friend WithEvents chCreate As System.Windows.Forms.ColumnHeader
    Friend WithEvents ExitTimer As System.Windows.Forms.Timer

    ''' <summary>
    ''' These arrays are declared without a size, so they are Nothing until assigned, and any code
    ''' that indexes them must run after they are filled.
    ''' </summary>
    Public tabPages() As TabPage
    Public listViews() As ListView
    Public ColumnHeaders() As ColumnHeader
    ''' <summary>
    ''' These String fields start as Nothing, and the Boolean flags below start as False until
    ''' something sets them.
    ''' </summary>
    Private memoFileName As String
    Private openFileName As String
    Private saveFileName As String
    Private openFileFolder As String
    Private saveFileFolder As String
    Private Title As String
    ''' <summary>
    ''' Starts at -1, which no zero-based index can equal, unlike the other Integer fields here that
    ''' start at 0.
    ''' </summary>
    Private DragStartIdx As Integer = -1
    Private MemoEditted As Boolean
    Private WaitForTimerUp As Boolean
    Private frmLoaded As Boolean
    Private FirstTaskDone As Boolean
    Private colSort As Boolean
    Private curCateg As String
    Private curFilePath As String

    Private onDragDrop As Boolean
    Private AbortDragDrop As Boolean
    Private doneDragDrop As Boolean
    Private SrcDragLV As ListView
    Private SrcDragLVItem As ListViewItem
    Private listViewItemSorter As ListViewItemComparer
    Private DesItemIndex As Integer
    Private DesItemAfter As Boolean
    Private DesItemLast As Boolean
    Private bcontKey As Boolean
    Private openMainMemoName As String
    Private printFrom As Integer
    Private Abort As Boolean
    Private bTimeOut As Boolean

    ''' <summary>
    ''' Code added to this constructor belongs after InitializeComponent, so the designer-created
    ''' controls exist before it uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the component container
        ' throws.
        Try
            ' When disposing is False the call comes from the finalizer, so managed objects such
            ' as components are left alone; the Nothing check guards against a container that was
            ' never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs on every path so the base Form always releases its own resources.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
