' Defines part of a Windows Forms designer window: its constructor, its disposal, the fields
' holding its menus, toolbars, panels and image lists, and the undo and redo menu handlers. The
' constructor builds the controls through InitializeComponent and only then creates the property
' grid. The controls are declared WithEvents so that Handles clauses can attach event procedures
' to them. The undo and redo menu items do no work themselves. Each one passes a command name to
' executeLayoutAction.
Imports System.Drawing
Imports System.ComponentModel
Imports Microsoft.Win32
Imports Microsoft.VisualBasic

Partial Public Class Designer
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Builds the form in a fixed order: the base Form first, then the designer-built controls, and
    ''' only after that a new PropertyGrid for pgrid. Code that runs inside InitializeComponent
    ''' therefore cannot rely on pgrid holding this new grid.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        pgrid = New PropertyGrid
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' A true value means Dispose was called explicitly, so the managed components in the
        ' container are released. On the finalizer path (false), only the base cleanup below runs.
        If disposing Then
            ' The container stays Nothing when the designer never needed one, so it is checked
            ' before use.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Form cleanup runs on both paths, whatever the value of disposing.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Private cnt As Integer
    ''' <summary>
    ''' Image lists hold the icons used by the layout, toolbox and report views.
    ''' </summary>
    Friend WithEvents ImgLayout As System.Windows.Forms.ImageList
    Friend WithEvents Imgtoolbox As System.Windows.Forms.ImageList
    Friend WithEvents ImgReport As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter

    ''' <summary>
    ''' Menu items for loading, saving, exporting, page setup, view and exit are declared WithEvents
    ''' so handler procedures can bind to their Click events with Handles clauses.
    ''' </summary>
    Friend WithEvents mnuLoadLayout As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_export_formular As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents Field_Definition As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_save_and_exit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_view As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPageSetup As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A toolbar from the DotNetWidgets library, with button items that match the save, save-as,
    ''' properties, page setup, preview and import/export template commands.
    ''' </summary>
    Friend WithEvents tb1 As DotNetWidgets.DotNetToolbar
    Friend WithEvents imagelist_tb1 As System.Windows.Forms.ImageList
    Friend WithEvents tb_save_and_exit As DotNetWidgets.DotNetToolbarButtonItem
    Friend WithEvents tb1_save As DotNetWidgets.DotNetToolbarButtonItem
    Friend WithEvents tb1_save_as As DotNetWidgets.DotNetToolbarButtonItem
    Friend WithEvents tb1_properties As DotNetWidgets.DotNetToolbarButtonItem
    Friend WithEvents tb1_page_setup As DotNetWidgets.DotNetToolbarButtonItem
    Friend WithEvents tb1_preview As DotNetWidgets.DotNetToolbarButtonItem
    ''' <summary>
    ''' A context menu whose entries refer to the button bar's position and formatting.
    ''' </summary>
    Friend WithEvents cm_tb1 As System.Windows.Forms.ContextMenu
    Friend WithEvents cnt_butbar_position As System.Windows.Forms.MenuItem
    Friend WithEvents cnt_butbar_formatting As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A standard Windows Forms toolbar with grid, group reordering, script, text formatting,
    ''' alignment, bullets, indent and undo/redo buttons. These fields are Private, unlike the
    ''' Friend toolbar items above.
    ''' </summary>
    Private WithEvents tlbReport As System.Windows.Forms.ToolBar
    Private WithEvents tbbViewGrid As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbReorderGroups As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbEditScript As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbBold As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbItalic As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbUnderline As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbAlignLeft As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbCenter As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbAlignRight As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbJustify As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbBullets As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbDecreaseIndent As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbIncreaseIndent As System.Windows.Forms.ToolBarButton
    Friend WithEvents tb1_import As DotNetWidgets.DotNetToolbarButtonItem
    Friend WithEvents mnu_import_template As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_templates As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_export_templates As System.Windows.Forms.MenuItem
    Friend WithEvents tb1_export_template As DotNetWidgets.DotNetToolbarButtonItem
    Friend WithEvents tb1_import_template As DotNetWidgets.DotNetToolbarButtonItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_undo As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_redo As System.Windows.Forms.MenuItem
    Friend WithEvents tbbundo As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbredo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
#End Region

    ''' <summary>
    ''' Menu Undo handler; it delegates the whole action to executeLayoutAction, passing the string
    ''' "Undo" as the command name.
    ''' </summary>
    Private Sub mnu_undo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_undo.Click
        executeLayoutAction("Undo")
    End Sub

    ''' <summary>
    ''' Menu Redo handler, which works the same way as the Undo handler but passes "Redo" instead.
    ''' </summary>
    Private Sub mnu_redo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_redo.Click
        executeLayoutAction("Redo")
    End Sub

End Class
