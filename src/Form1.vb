' Declares a Windows Forms window holding a toolbar, a tree view, tabs, rich text boxes, a status
' strip and a group of av_ prefixed search controls, together with path fields under the
' application's dat folder that include Lucene index directories. The path fields are filled from
' Application.StartupPath as each form instance is built, before the constructor body runs. The
' constructor builds the controls through InitializeComponent, and Dispose releases the components
' container before handing off to the base form.
Imports Lucene.Net
Imports Lucene.Net.Analysis
Imports Lucene.Net.Documents
Imports Lucene.Net.Search.Highlight
Imports Lucene.Net.Index
Imports Lucene.Net.QueryParsers
Imports Lucene.Net.Search
Imports Lucene.Net.Store
Imports Lucene.Net.Util

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, any Handles clause naming one is attached when the
    ''' field is assigned, and reassigning a field moves those handlers from the old control to the
    ''' new one.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents Opciones As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents busqueda_rapida1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BTNbusqueda_rapida As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents list_iconos1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents image_libros As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents av_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents av_check_EP As System.Windows.Forms.CheckBox
    Friend WithEvents av_check_CBA As System.Windows.Forms.CheckBox
    Friend WithEvents av_check_RV As System.Windows.Forms.CheckBox
    Friend WithEvents av_check_DBA As System.Windows.Forms.CheckBox
    Friend WithEvents av_busqueda As System.Windows.Forms.Button
    Friend WithEvents av_ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents av_limit As System.Windows.Forms.DomainUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents av_check_SEM As System.Windows.Forms.CheckBox
    Friend WithEvents menu_copiar1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents copiar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SeleccionarTodo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox

    ''' <summary>
    ''' Both start at -1, which no zero-based index can equal, so -1 can mark that no value has been
    ''' recorded yet.
    ''' </summary>
    Private focus_anterior As Integer = -1
    Private focus_actual As Integer = -1

    ''' <summary>
    ''' Only paths are built here and nothing is opened. The plain concatenation adds the backslash
    ''' itself, so a StartupPath of C:\App gives C:\App\dat\displayresults.dat.
    ''' </summary>
    Private path_displayresults As String = System.Windows.Forms.Application.StartupPath & "\dat\displayresults.dat"
    Private path_header1 As String = System.Windows.Forms.Application.StartupPath & "\dat\header1.dat"
    Private main_index As String = System.Windows.Forms.Application.StartupPath & "\dat\main_index.dat"

    ''' <summary>
    ''' These are folders rather than files because a Lucene file-system index lives in a directory.
    ''' Their EP, RV, DBA and CBA names match the av_check_ checkboxes.
    ''' </summary>
    Private lucenePath_EP As String = System.Windows.Forms.Application.StartupPath & "\dat\epXdata"
    Private lucenePath_RV As String = System.Windows.Forms.Application.StartupPath & "\dat\rvXdata"
    Private lucenePath_DBA As String = System.Windows.Forms.Application.StartupPath & "\dat\dbaXdata"
    Private lucenePath_CBA As String = System.Windows.Forms.Application.StartupPath & "\dat\cbaXdata"

    ''' <summary>
    ''' A second set uses the same four names with an ST suffix, so each of the four names has two
    ''' separate index folders.
    ''' </summary>
    Private lucenePath_EP_ST As String = System.Windows.Forms.Application.StartupPath & "\dat\epXdataST"
    Private lucenePath_RV_ST As String = System.Windows.Forms.Application.StartupPath & "\dat\rvXdataST"
    Private lucenePath_DBA_ST As String = System.Windows.Forms.Application.StartupPath & "\dat\dbaXdataST"
    Private lucenePath_CBA_ST As String = System.Windows.Forms.Application.StartupPath & "\dat\cbaXdataST"

    ''' <summary>
    ''' InitializeComponent has to run before any control field is used, because until then every
    ''' WithEvents field above is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Dispose still runs even if disposing the container
        ' throws.
        Try
            ' The container is disposed only on an explicit Dispose call, because when disposing
            ' is False other managed objects must not be touched. The Nothing check covers a form
            ' that never created the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base form then releases its own window handle and child controls, whether or not
            ' the container was disposed.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
