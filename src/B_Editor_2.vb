' Declares one part of a Windows Forms form class: the designer constructor, the Dispose override,
' the control fields and the form-level state. Construction runs the base Form constructor, then
' InitializeComponent, and field initializers such as the report paths and the pan_fertig instance
' run as part of that construction. Dispose releases the designer's component container before the
' base form cleans up.
Option Strict Off
Option Explicit On
Partial Public Class B_Editor_2
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
	Public Sub New()
		' The base Form is constructed first, so InitializeComponent can add controls to an
		' existing form.
		MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		' The component container is released only when disposing is True; with False, only the
		' base cleanup below runs.
		If disposing Then
			' components can be Nothing when the designer created no container-owned components,
			' so this check avoids a null reference.
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		' The base Dispose runs last in both cases, after the child components are released.
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	''' <summary>
	''' WithEvents lets methods in this class attach to these controls' events with Handles clauses.
	''' </summary>
	Friend WithEvents cmb_patient As MyMultiColumnCombo
	Friend WithEvents cmb_date As Janus.Windows.CalendarCombo.CalendarCombo
	Friend WithEvents pan_left_top As System.Windows.Forms.Panel
	Friend WithEvents cmb_autor As MyMultiColumnCombo
	Friend WithEvents pan_left As System.Windows.Forms.Panel
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents cmb_fachbereich As MyMultiColumnCombo
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
	Friend WithEvents btn_new_doctor As System.Windows.Forms.Button
	Friend WithEvents mnu_next_field As System.Windows.Forms.MenuItem
	Friend WithEvents mnu_previous_field As System.Windows.Forms.MenuItem
	Friend WithEvents btn_list_doctor As System.Windows.Forms.Button
	Friend WithEvents btn_new_patient As System.Windows.Forms.Button
	Friend WithEvents mnu_field As System.Windows.Forms.MenuItem
	Friend WithEvents lbl_patient As System.Windows.Forms.Label
	Friend WithEvents mnu_text As System.Windows.Forms.MenuItem
	Friend WithEvents btn_list_patient As System.Windows.Forms.Button
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents mnu_text_korrektur As System.Windows.Forms.MenuItem
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents lbl_benutzer As System.Windows.Forms.Label
	Friend WithEvents lbl_ben As System.Windows.Forms.Label
	Friend WithEvents MyPanel2 As System.Windows.Forms.Panel
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents lbl_date As System.Windows.Forms.Label
	Friend WithEvents lbl_autor As System.Windows.Forms.Label
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents txt_title As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents cmb_doctor As MyMultiColumnCombo
	Friend WithEvents lbl_doctor As System.Windows.Forms.Label
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents cmb_formular As MyMultiColumnCombo
#End Region

#Region "Declarations"


    Dim status As Integer

    Dim force_close As Boolean
    Dim data_changed As Boolean

	Dim lot As New list_of_tables
	Dim rpt As DataDynamics.ActiveReports.ActiveReport
    Dim initialized As Boolean
    Dim num_of_fields As Integer
    Dim current_field As Integer
	''' <summary>
	''' full starts True; the other flags and counters start at False, 0 or Nothing.
	''' </summary>
	Dim full As Boolean = True
    Public form_closed As Boolean
    Public form_title As String
    Public current_usercontrol As UserControl1
    Public current_arcontrol As DataDynamics.ActiveReports.ARControl
    Public neue_bericht As Boolean
    Public als_vorlage As Boolean

    Public fachbereit As Integer
    ''' <summary>
    ''' Both paths end in a backslash, so a file name can be appended directly, as in rpt_path &amp;
    ''' rpt_file.
    ''' </summary>
    Dim db_path As String = WSS.AppPath & "\DB\"
    Dim rpt_path As String = WSS.AppPath & "\REPORTS\"
    Dim rpt_file As String
    Dim rpt_table As String
    Dim rpt_fach_desc As String


    ''' <summary>
    ''' The three labels are held in index order 0 to 2, so an Integer from 0 to 2 selects one of
    ''' them.
    ''' </summary>
    Dim arr_beh() As String = New String() {"Frei", "Opzional", "Pflicht"}
    Dim rpt_fields As New Hashtable
    Dim SplitterPosition As Integer = 0

    ''' <summary>
    ''' One pan_fertig instance is created with each form and lives as long as the form.
    ''' </summary>
    Dim pan_fertig As New pan_fertig


#End Region
End Class
