' Holds the state and controls of a Windows Forms window built around a TreeView, and builds and
' tears down that window. The fields keep node counters, a base folder path, selection colours,
' several hashtables (including three for undo), clipboard lists, a spell checker, a print frame
' and a worker thread reference. The constructor must run InitializeComponent first, since the
' tree and other controls only exist after it. It then sets the tree font, window size and start
' position. Dispose frees the designer's component container before handing off to the base form.
Option Strict Off
#Region " Imports "

Imports System.IO
Imports System.Threading
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Drawing.Color
Imports System.Windows.Forms
#End Region

''' <summary>
''' Zusammenfassung für testxml.
''' </summary>
Partial Public Class testxml
    Inherits System.Windows.Forms.Form

#Region " Deklarationen "
    Private tot_nodes, content_nodes, structure_nodes As Int32
    ''' <summary>
    ''' The path is AppPath plus a "TB" subfolder and ends in a backslash, so a file name can be
    ''' appended directly. It is evaluated when the instance is created, before the constructor body
    ''' runs.
    ''' </summary>
    Private path As String = WSS.AppPath & "\TB\"
    ''' <summary>
    ''' With "As New" on a list of names, Visual Basic creates a separate TreeNode for each
    ''' variable, so sn and tn never start as the same object.
    ''' </summary>
    Private sn, tn As New TreeNode
    Private testo, testo_replace As String
    ''' <summary>
    ''' Integer fields start at zero until assigned, so conta and found begin at 0 for every new
    ''' form.
    ''' </summary>
    Private conta, found As Integer
    Private quit As Boolean
    Private ttip As New ToolTip
    Public ht As New Hashtable
    Private multiple, singolo As Boolean
    Private startnode, endnode, oldnode As TreeNode
    Private colora As Boolean
    ''' <summary>
    ''' Both colours are fixed at construction: SkyBlue for sel_col and White for uns_col.
    ''' </summary>
    Private sel_col As Color = Color.SkyBlue
    Private uns_col As Color = Color.White
    ''' <summary>
    ''' As with sn and tn, each of the three undo tables gets its own empty Hashtable rather than
    ''' sharing one.
    ''' </summary>
    Private undo_node, undo_ht, undo_exp As New Hashtable
    Private sel_ar As New ArrayList
    ''' <summary>
    ''' Both start at 0, so any comparison of undo_count against undo_max sees equal values until
    ''' one is set.
    ''' </summary>
    Private undo_count, undo_max As Integer
    ''' <summary>
    ''' Boolean fields start False, so modified, touched and undo_empty all begin cleared.
    ''' </summary>
    Private modified, touched, undo_empty As Boolean
    Private rtb As New RichTextBoxEx
    Private selh As New Hashtable
    Private copy_ar As New ArrayList
    Private all_nodes As Boolean
    Private HN As New Hashtable
    Private HA As New Hashtable
    Private myRSP As New RSP
    ''' <summary>
    ''' No thread is created here; mythread stays Nothing until a Thread is assigned to it.
    ''' </summary>
    Private mythread As Thread
    Private spell As spell_check
    Private printform As SampleFrame
    ''' <summary>
    ''' Unlike the other integer fields, status starts at 1 rather than 0.
    ''' </summary>
    Private status As Integer = 1
#End Region

#Region " Steuerelemente "
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents SFD As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OFD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents node_text As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents DotNetMenuProvider1 As DotNetWidgets.DotNetMenuProvider
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_status_bearbeitung As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_paste As System.Windows.Forms.MenuItem
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents tb1 As DotNetWidgets.DotNetToolbar
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents mnu_copy As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_status_freigegeben As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents mnu_undo As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_redo As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_cut As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_bold_normal As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_new_item As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_insert_file As System.Windows.Forms.MenuItem
    Friend WithEvents cm_paste As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_spell_check_single_text As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_status_options_subnodes As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_new_tree As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_export As System.Windows.Forms.MenuItem
    Friend WithEvents Tool1 As search_tool
    Friend WithEvents cm_copy As System.Windows.Forms.MenuItem
    Friend WithEvents tool2 As search_tool
    Friend WithEvents menu_help As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_edit As System.Windows.Forms.MenuItem
    Friend WithEvents tb1_btn_open As DotNetWidgets.DotNetToolbarButtonItem
    Friend WithEvents Tool_Expand As System.Windows.Forms.MenuItem
    Friend WithEvents cm_reset As System.Windows.Forms.MenuItem
    Friend WithEvents Tool_collapse As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_import As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_expand_status As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_properties As System.Windows.Forms.MenuItem
    Friend WithEvents TXBSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_exp_bearbeitung As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_delete As System.Windows.Forms.MenuItem
    Friend WithEvents btn_code_search As System.Windows.Forms.Button
    Friend WithEvents check_structure As System.Windows.Forms.CheckBox
    Friend WithEvents txt_code As System.Windows.Forms.TextBox
    Friend WithEvents TXBSave As System.Windows.Forms.MenuItem
    Friend WithEvents tb1_btn_add As DotNetWidgets.DotNetToolbarButtonItem
    Friend WithEvents tb1_btn_copy As DotNetWidgets.DotNetToolbarButtonItem
    Friend WithEvents cm_cut As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_exp_frei As System.Windows.Forms.MenuItem
    Friend WithEvents tb1_btn_paste As DotNetWidgets.DotNetToolbarButtonItem
    Friend WithEvents TXBMenu As System.Windows.Forms.MenuItem
    Friend WithEvents tb1_btn_new As DotNetWidgets.DotNetToolbarButtonItem
    Friend WithEvents tb1_btn_save As DotNetWidgets.DotNetToolbarButtonItem
    Friend WithEvents tb1_btn_cut As DotNetWidgets.DotNetToolbarButtonItem
    Friend WithEvents tb1_btn_undo As DotNetWidgets.DotNetToolbarButtonItem
    Friend WithEvents Cmenu As System.Windows.Forms.ContextMenu
    Friend WithEvents tb1_btn_redo As DotNetWidgets.DotNetToolbarButtonItem
    Friend WithEvents tb1_btn_delete As DotNetWidgets.DotNetToolbarButtonItem
    Friend WithEvents TXBLoad As System.Windows.Forms.MenuItem
#End Region

#Region " Windows Form Designer generierter Code "

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        ' The current size is read from the font that InitializeComponent gave the tree, so only
        ' the family (Arial) and style (bold) change. This line must come after
        ' InitializeComponent, or TreeView1 is still Nothing.
        TreeView1.Font = New Font("Arial", TreeView1.Font.Size, FontStyle.Bold)
        ' Set after the designer code, these values override any size the designer gave, so the
        ' form opens at 750 by 600 pixels.
        Me.Width = 750
        Me.Height = 600
        ' StartPosition only takes effect if it is set before the form is first shown, which is
        ' why it is set in the constructor.
        Me.StartPosition = FormStartPosition.CenterScreen


    End Sub

    'Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call; on the finalizer path the managed
        ' components are left alone.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed in both cases, so its own resources are released whether or
        ' not components existed.
        MyBase.Dispose(disposing)
    End Sub

    'Erforderlich für den Windows Form-Designer
    Private components As System.ComponentModel.IContainer

#End Region

End Class
