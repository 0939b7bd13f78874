' Defines the program's entry point and the main window's fields, constructor and cleanup. Main
' runs a new FrmMain on a single-threaded apartment thread, and the constructor builds its
' controls through InitializeComponent. The fields hold the menus, toolbar, tree view and status
' bar, the report and form datasets with an OleDb data adapter, three panels with two splitters,
' and the report status state. Dispose frees the component container before the base form cleans
' up.
Imports System.Timers
Imports System.xml
Imports Microsoft.Win32

Imports Janus.Windows.Common
Imports Janus.Windows.ButtonBar

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form
    Friend WithEvents mnu_Ordnerliste As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_Schnellzugriffleiste As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents mnu_infotext As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents mnu_Symbolleiste As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_statusleiste As System.Windows.Forms.MenuItem
    Friend WithEvents ButtonBar1 As ButtonBarBase
    Friend WithEvents mnu_txb_editor As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnu_schnittstellen As System.Windows.Forms.MenuItem
    Friend WithEvents tb1_btn_edit As DotNetWidgets.DotNetToolbarButtonItem
    Friend WithEvents DotNetMenuProvider1 As DotNetWidgets.DotNetMenuProvider
    Friend WithEvents tb1_btn_open As DotNetWidgets.DotNetToolbarButtonItem
    Friend WithEvents tree_imagelist As System.Windows.Forms.ImageList
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tb1 As DotNetWidgets.DotNetToolbar
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    '**********************************************************************************************
    '**********************************************************************************************
    Private components As System.ComponentModel.IContainer

    Private loaded_layout As New System.Text.StringBuilder 'Holds the GridEXLayoutdata saved with the XML
    Private loading As Boolean = True           'Holds the Loadsate, until the form is initialized
    Private als_vorlage As Boolean              'holds the save_as_tempalte condition
    Private da As New OleDb.OleDbDataAdapter
    Private ds_berichte As New DataSet
    Private ds_formular As New DataSet
    Private splitter1 As New Splitter()
    Private splitter2 As New Splitter()
    Private pan_berichte As New pan_berichte
    Private pan_formular As New pan_formular
    Private pan_preview As New pan_preview
    ''' <summary>
    ''' Equals the highest index of ber_status, whose five entries run from 0 to 4.
    ''' </summary>
    Private Const ber_status_max As Integer = 4
    Private butbar As ButtonBarItem
    Private butbar_changed As Boolean
    Private lot As list_of_tables = New list_of_tables
    ''' <summary>
    ''' Index 0 holds "Zero", so the four real status labels sit at indices 1 to 4.
    ''' </summary>
    Private ber_status() As String = {"Zero", "In Bearbeitung", "Fertig zu Korrektur", "Freigegeben", "Archiviert"}
    Private status As stat
    ''' <summary>
    ''' The previous status starts as stat.doctor, while status starts at the enum's default value.
    ''' </summary>
    Private old_status As stat = stat.doctor
    ''' <summary>
    ''' VB array sizes give the upper bound, so this makes six slots, indices 0 to 5, all Nothing
    ''' until they are filled.
    ''' </summary>
    Private rowstyle As Janus.Windows.GridEX.GridEXFormatStyle() = New Janus.Windows.GridEX.GridEXFormatStyle(5) {}
    Private flag As Boolean

    '**********************************************************************************************
    '**********************************************************************************************

    <STAThread()> _
    Public Shared Sub Main()
        ' Application.Run blocks until this form closes, and STAThread gives the Windows Forms
        ' controls the apartment they need.
        Application.Run(New FrmMain)
    End Sub

    Public Sub New()
        ' Until InitializeComponent runs, the WithEvents control fields are Nothing.
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing if the form owns no container components, and it is only freed
        ' when disposing is True, not from a finalizer.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
