''' <summary>
''' Shows report previews in Viewer1 from .rpx layout files found under the application's reports
''' folder and named after WSF.f_id. show_preview unbinds rpt and then either runs the plain layout
''' (show_formular, then run_report) or loads stored values and a query for WSC before running
''' (show_berichte). The rpt field holds the working layout. show_report_from_f_definition and
''' show_berichte_from_editor copy rpt's layout through a memory stream into rpt2 and run that copy,
''' so rpt itself is not run there. draw_rect and remove_rect share myshape and mylabel, so only one
''' control is marked at a time.
''' </summary>
Public Class pan_preview


    ''' <summary>
    ''' Captured when the form is created; every layout path is built as
    ''' path\reports\AR_&lt;WSF.f_id&gt;.rpx.
    ''' </summary>
    Dim path As String = AppPath
    ''' <summary>
    ''' The working report, filled by set_report, show_formular or show_berichte, and read again by
    ''' the editor-driven preview methods.
    ''' </summary>
    Public rpt As New DataDynamics.ActiveReports.ActiveReport
    ''' <summary>
    ''' The throwaway run copy; it is replaced by a new instance before each copy is loaded into it.
    ''' </summary>
    Public rpt2 As New DataDynamics.ActiveReports.ActiveReport

    Private Sub pan_preview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Hides toolbar tools by their position, so these indices depend on the viewer's toolbar
        ' order.
        Viewer1.Toolbar.Tools(0).Visible = False
        Viewer1.Toolbar.Tools(1).Visible = False
        Viewer1.Toolbar.Tools(2).Visible = False
        Viewer1.Toolbar.Tools(20).Visible = False
        Viewer1.Toolbar.Tools(21).Visible = False
    End Sub

    Public Sub show_preview(ByVal berichte As Boolean)

        ' Drops any earlier binding before either path loads a layout into rpt.
        rpt.DataSource = Nothing 'unbind
        If berichte Then
            show_berichte()
        Else
            show_formular()
        End If
    End Sub

    Private Sub show_formular()
        Dim report_name As String
        Try
            report_name = path & "\reports\AR_" & WSF.f_id & ".rpx"


            ' Dir returns an empty string when the file is missing; then nothing loads and the
            ' viewer keeps its previous document.
            If Dir(report_name) <> "" Then
                ' Disabled during load and run; it is enabled again after the Try block, whether
                ' or not an error was shown.
                Viewer1.Enabled = False
                rpt.LoadLayout(report_name)
                run_report(rpt)
            End If
        Catch ex As Exception
            MsgBox(report_name & Chr(13) & ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.Exclamation, "show_formular")
        End Try
        Viewer1.Enabled = True

    End Sub
    Private Sub show_berichte()
        ' Both objects must exist; otherwise the method returns without changing the viewer.
        If WSF Is Nothing Then Exit Sub
        If WSC Is Nothing Then Exit Sub

        Dim report_name As String = path & "\reports\AR_" & WSF.f_id & ".rpx"
        If Dir(report_name) = "" Then Exit Sub

        ' For example, WSC.f_id = 7 gives "BERICHT_7", which is passed to
        ' load_rpt_values_from_database.
        Dim rptName As String = "BERICHT_" & CStr(WSC.f_id)

        ' A report still running is stopped, disposed and replaced before a new layout is loaded
        ' into rpt.
        If rpt.State = DataDynamics.ActiveReports.ActiveReport.ReportState.ejRunning Then
            rpt.Stop()
            rpt.Dispose()
            rpt = Nothing
            rpt = New DataDynamics.ActiveReports.ActiveReport
        End If
        rpt.LoadLayout(report_name)

        ' A layout left at Default orientation is forced to Portrait, as in every run path of this
        ' form.
        If rpt.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Default Then rpt.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait

        ' These four calls run in this order on the freshly loaded layout, all before Run.
        load_rpt_values_from_database(rptName, WSC, rpt)
        patch_oledb(rpt)
        set_rpt_query(WSC, rpt)
        set_extra_field(rpt)

        Me.rpt.Document.Printer.PrinterName = ""
        Me.rpt.Run(False)
        Viewer1.Document = Me.rpt.Document

    End Sub

    Public Sub set_report(ByVal report As DataDynamics.ActiveReports.ActiveReport)

        ' Copies by saving report's layout to memory and loading it into rpt; the stream is
        ' rewound so LoadLayout reads from its start.
        Dim ms As New System.IO.MemoryStream 'sets the rpt (xml structure) back to the original
        report.SaveLayout(ms)
        ms.Position = 0
        rpt.LoadLayout(ms)
        ms.Close()
    End Sub

    ''' <summary>
    ''' The parameter shadows the rpt field, so whichever instance the caller passes is the one that
    ''' is run and shown.
    ''' </summary>
    Public Sub run_report(ByVal rpt As DataDynamics.ActiveReports.ActiveReport)
        Try
            If rpt.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Default Then rpt.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
            patch_oledb(rpt)
            rpt.Document.Printer.PrinterName = ""
            set_extra_field(rpt)
            rpt.Run(False)
            Viewer1.Document = rpt.Document
        Catch ex As Exception
            MsgBox(ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.Exclamation, "run_report")
        End Try
    End Sub

    Public Sub show_report_from_f_definition()
        Try
            If rpt.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Default Then rpt.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
            patch_oledb(rpt)
            rpt.Document.Printer.PrinterName = ""
            set_extra_field(rpt)

            ' rpt is prepared first, so the copy carries the orientation and the changes made by
            ' patch_oledb and set_extra_field.
            Dim ms As New System.IO.MemoryStream
            rpt.SaveLayout(ms)
            ms.Position = 0
            ' The previous instance is released and a fresh one is used, so one already run is not reused.
            rpt2.Dispose()
            rpt2 = New DataDynamics.ActiveReports.ActiveReport
            rpt2.LoadLayout(ms)
            ms.Close()
            rpt2.Document.Printer.PrinterName = ""
            rpt2.Run(False)
            Viewer1.Document = rpt2.Document
        Catch ex As Exception
            MsgBox(ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.Exclamation, "run_report")
        End Try
    End Sub

    Public Sub show_berichte_from_editor()
        If WSF Is Nothing Then Exit Sub
        If WSC Is Nothing Then Exit Sub

        Try
            ' Applied to rpt before its layout is saved, so whatever it changes in the layout
            ' reaches rpt2.
            set_rpt_query(WSC, rpt)

            Dim ms As New System.IO.MemoryStream
            rpt.SaveLayout(ms)
            ms.Position = 0

            If Not rpt2 Is Nothing Then 'must be disposed, or memory leak...
                rpt2.Dispose()
                rpt2 = New DataDynamics.ActiveReports.ActiveReport
            End If

            rpt2.LoadLayout(ms)
            ms.Close()


            set_extra_field(rpt2)

            ' Applied only to the copy, so rpt keeps its Berichtdatum binding for the next
            ' preview.
            set_berichtdatum(rpt2)


            Me.rpt2.Document.Printer.PrinterName = ""
            Me.rpt2.Run(False)
            Viewer1.Document = Me.rpt2.Document
        Catch ex As DataDynamics.ActiveReports.ReportException
            MsgBox(ex.Message & Chr(13) & ex.StackTrace)
            If rpt2.State = DataDynamics.ActiveReports.ActiveReport.ReportState.ejRunning Then
                rpt2.Stop()
                rpt2 = Nothing
                rpt2 = New DataDynamics.ActiveReports.ActiveReport
            End If

        Catch ex As Exception
            ' Any other failure also replaces rpt2; a failure while creating it is reported in a
            ' separate message.
            MsgBox(ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.Exclamation, "show_berichte_from_editor")
            Try
                rpt2 = New DataDynamics.ActiveReports.ActiveReport
            Catch ex2 As Exception
                MsgBox(ex2.Message & Chr(13) & ex2.StackTrace, MsgBoxStyle.Exclamation, "show_berichte_from_editor - new rpt2")
            End Try


        End Try
    End Sub


    ''' <summary>
    ''' Visits every control in every section; each one bound to "Berichtdatum" gets WSC.datum as
    ''' fixed text when that value is not empty, and loses its binding even when the value is empty.
    ''' </summary>
    Public Sub set_berichtdatum(ByVal rpt As DataDynamics.ActiveReports.ActiveReport)
        For Each section As DataDynamics.ActiveReports.Section In rpt.Sections
            For Each ctl As DataDynamics.ActiveReports.ARControl In section.Controls
                If ctl.DataField = "Berichtdatum" Then
                    Dim txt As DataDynamics.ActiveReports.TextBox = ctl
                    If WSC.datum <> "" Then txt.Text = WSC.datum.ToString
                    ctl.DataField = ""
                End If
            Next
        Next
    End Sub


    Public Sub thread_completed()
    End Sub
    Private Sub pan_preview_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
    End Sub

    Private myshape As DataDynamics.ActiveReports.Shape
    Private mylabel As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Any earlier marker is removed first. The name label goes at the control's top and one unit
    ''' left of it; for example, a control at Left 2.5, Top 0.3 gives a 0.1 by 0.1 label at Left
    ''' 1.5, Top 0.3. A red shape is then laid over the control's own bounds.
    ''' </summary>
    Public Sub draw_rect(ByRef obj As DataDynamics.ActiveReports.ARControl)
        If obj Is Nothing Then Exit Sub
        Dim sec As DataDynamics.ActiveReports.Section = CType(obj.Parent, DataDynamics.ActiveReports.Section)
        If Not myshape Is Nothing Then
            remove_rect(obj)
        End If

        mylabel = New DataDynamics.ActiveReports.Label
        mylabel.Text = obj.Name
        mylabel.Top = obj.Top
        mylabel.Width = 0.1
        mylabel.Height = 0.1
        mylabel.Left = obj.Left - 1
        mylabel.SendToBack()
        mylabel.ForeColor = System.Drawing.Color.White
        sec.Controls.Add(mylabel)

        myshape = New DataDynamics.ActiveReports.Shape
        sec.Controls.Add(myshape)
        myshape.LineColor = Color.Red
        myshape.Top = obj.Top
        myshape.Left = obj.Left
        myshape.Width = obj.Width
        myshape.Height = obj.Height
        myshape.Visible = True
        Dim rect As System.Drawing.RectangleF = myshape.GetBounds()
    End Sub
    Public Sub remove_rect(ByRef obj As DataDynamics.ActiveReports.ARControl)
        If obj Is Nothing Then Exit Sub
        Dim sec As DataDynamics.ActiveReports.Section = obj.Parent
        ' The marker's own section is preferred over obj's, so a marker left in another section is
        ' still removed; both fields are then cleared.
        If Not myshape Is Nothing Then sec = CType(myshape.Parent, DataDynamics.ActiveReports.Section)
        sec.Controls.Remove(myshape)
        myshape = Nothing
        sec.Controls.Remove(mylabel)
        mylabel = Nothing
    End Sub

    ''' <summary>
    ''' Shows rpt's current document without running it.
    ''' </summary>
    Public Sub init()
        Me.rpt.Document.Printer.PrinterName = ""
        Viewer1.Document = Me.rpt.Document
    End Sub

    Private Sub page_up()
        ' Moves forward only while pages remain; with 3 pages and page 3 showing, nothing changes.
        If Viewer1.Document.Pages.Count > Viewer1.ReportViewer.CurrentPage Then Viewer1.ReportViewer.CurrentPage += 1
    End Sub
    Private Sub page_down()
        ' Stops at page 1.
        If Viewer1.ReportViewer.CurrentPage > 1 Then Viewer1.ReportViewer.CurrentPage -= 1
    End Sub

    Private Sub btn_page_up_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        page_up()
    End Sub

    Private Sub btn_page_down_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        page_down()
    End Sub
End Class
