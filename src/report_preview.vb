' Previews an ActiveReports report in Viewer1 and prints it. A caller passes the report to
' SetReport before the form loads. On Load the report gets a watermark in demo mode, is run, its
' document is shown, and the toolbar is trimmed. Toolbar tool 2 is given id 99, so its clicks
' reach myprint, which may first show a Drucken dialog and then prints using the printer settings
' in WSS.stampante.
Option Strict Off
Option Explicit On
Imports System.drawing.Printing
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Toolbar
Public Class Report_Preview
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This starts as an empty report, so the Nothing check in Load only fires if SetReport was
    ''' given Nothing.
    ''' </summary>
    Dim m_rpt As New ActiveReport
    Dim retval As Integer
    Public show_toolbar As Boolean = True
    Public designer As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub SetReport(ByRef report As ActiveReport)
        Try
            m_rpt = report
        Catch ex As Exception
            MessageBox.Show("Error: " + ex.Message + vbCrLf + _
            "Stack:" + vbCrLf + ex.StackTrace + vbCrLf + ex.StackTrace, _
                "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ' private showReport
    ' uses shared document to build the preview based on
    ' a document.
    Private Sub showReport(ByRef rpt As ActiveReport)
        Try
            set_extra_field(rpt)
            rpt.Document.Printer.PrinterName = ""
            patch_oledb(rpt)
            rpt.Run(False)
            ' The viewer takes the document that Run produced, so Run must finish first.
            Viewer1.Document = rpt.Document
        Catch ex As Exception

            MessageBox.Show("Error:" + vbCrLf + " " + ex.Message + vbCrLf + "Stack:" + vbCrLf _
                 + ex.StackTrace + vbCrLf + "Source:" + vbCrLf + ex.Source, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try
    End Sub

    'private handle_toolbar
    'this routine will handle all the toolbars on Report_Preview
    Public Sub handle_toolbar()
        Dim sender As Object
        sender = Viewer1.Toolbar.Tools(20)
        sender.Visible = False 'Export-Button aus Viewer 

        'Drucken Button 
        sender = Viewer1.Toolbar.Tools(0)
        sender.Visible = False

        'Seite einrichten Button 
        sender = Viewer1.Toolbar.Tools(1)
        sender.Visible = False

        'E-Mail button 
        sender = Viewer1.Toolbar.Tools(21)
        sender.Visible = False

        ' Tool 2 becomes the form's own print button, and its id 99 is what Viewer1_ToolClick
        ' matches. When show_toolbar is False it is hidden, and the toolbar then offers no
        ' printing.
        sender = Viewer1.Toolbar.Tools(2)
        If show_toolbar Then
            sender.Caption = "Drucken"
            sender.ToolTip = "Dokument drucken"
            sender.Id = 99
        Else
            sender = Viewer1.Toolbar.Tools(2)
            sender.Visible = False
        End If

    End Sub

    Public Sub myprint()
        If Not designer Then
            If Not WSS.WSC Is Nothing Then
                Select Case WSS.WSC.status
                    ' For status 1, 2 or 4, retval is reset to 0 before the modal dialog. Printing
                    ' goes on only if the dialog leaves a nonzero value.
                    Case 1, 2, 4
                        Dim aa As New Drucken
                        WSS.WSC.retval = 0
                        aa.ShowDialog()
                        aa.Dispose()
                        If WSS.WSC.retval = 0 Then Exit Sub
                End Select
            End If
        End If

        ' The shared printer settings are applied again on every print, just before printing.
        m_rpt.Document.Printer.PrinterSettings = WSS.stampante

        m_rpt.Document.Print(True, True)

    End Sub

    Private Sub Report_Preview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If m_rpt Is Nothing Then
            MsgBox("Das Dokument ist leer !", MsgBoxStyle.Exclamation)
            Me.Close()
            Exit Sub
        End If

        ' The watermark is set before the report runs, so the rendered pages include it.
        If WSS.demo_version Then show_watermark()
        showReport(m_rpt)
        handle_toolbar()
    End Sub

    Private Sub show_watermark()
        m_rpt.Watermark = pic_watermark.Image
    End Sub

    Public Sub Viewer1_ToolClick(ByVal sender As Object, ByVal e As _
           DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs) _
           Handles Viewer1.ToolClick
        Dim toolId As Long
        ' Get tool instance clicked.

        toolId = e.Tool.Id

        ' Print report.
        If toolId = 99 Then
            myprint()
        End If

    End Sub


End Class
