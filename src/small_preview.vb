''' <summary>
''' Shows an ActiveReports report in a viewer and, on a click, finds the report control under the
''' pointer and reruns the report with a temporary red frame around it. Click positions are mapped
''' to report coordinates using the offset and zoom values from three track bars, which are mirrored
''' into labels. rpt must be assigned before the viewer is clicked. draw_rect adds the frame to the
''' control's section, renders through show_report, then removes the frame, so it appears only in
''' that rendering.
''' </summary>
Public Class small_preview

    Public rpt As DataDynamics.ActiveReports.ActiveReport
    ''' <summary>
    ''' Hold the click position, which mouse_on_field overwrites in place with report coordinates.
    ''' </summary>
    Dim x, y As Double
    Dim zoom As Integer
    Dim xof, yof As Integer

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        init()
    End Sub

    Sub init()
        zoom = tr_z.Value
        Lz.Text = zoom
        xof = tr_x.Value
        Lx.Text = xof
        yof = tr_y.Value
        Ly.Text = yof

    End Sub
    Sub draw_rect(ByRef obj As DataDynamics.ActiveReports.ARControl, ByVal rpt As DataDynamics.ActiveReports.ActiveReport)


        Dim rect As New DataDynamics.ActiveReports.Shape
        With CType(obj.Parent, DataDynamics.ActiveReports.Section)
            .Controls.Add(rect)
            rect.LineColor = Drawing.Color.Red
            System.Windows.Forms.Application.DoEvents()
            rect.Top = obj.Top
            rect.Left = obj.Left
            rect.Width = obj.Width
            rect.Height = obj.Height
            rect.Visible = True
            Dim pos As Drawing.RectangleF = rect.GetBounds
            show_report(rpt)
            .Controls.Remove(rect)
            rect = Nothing
        End With
    End Sub

    Public Sub show_report(ByVal rpt As DataDynamics.ActiveReports.ActiveReport)
        rpt.Document.Printer.PrinterName = ""
        rpt.Run()
        Me.Viewer1.Document = rpt.Document
        System.Windows.Forms.Application.DoEvents()
    End Sub
    Private Sub mouse_on_field()
        Dim sec As DataDynamics.ActiveReports.Section
        Dim obj As DataDynamics.ActiveReports.ARControl
        ' Example: click at 250 with offset 50 and zoom 100 gives (250-50)/100-1 = 1.
        x = (x - xof) / zoom - 1
        y = (y - yof) / zoom - 1
        ' Sections and controls are scanned in order and the first control whose bounds contain
        ' the point is framed.
        For Each sec In rpt.Sections
            For Each obj In sec.Controls
                If (x >= obj.Left And x <= obj.Left + obj.Width) AndAlso (y >= obj.Top And y <= obj.Top + obj.Height) Then
                    Me.draw_rect(obj, rpt)
                    Return
                End If
            Next
        Next
        ' With no hit, the report is rerun without a frame, which clears any frame from an earlier
        ' click.
        show_report(rpt)
    End Sub
    Private Sub Viewer1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Viewer1.MouseDown
        x = e.X
        y = e.Y
        mouse_on_field()
    End Sub

    Private Sub tr_x_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tr_x.Scroll
        xof = (tr_x.Value)
        Lx.Text = xof
    End Sub

    Private Sub tr_y_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tr_y.Scroll
        yof = (tr_y.Value)
        Ly.Text = yof
    End Sub

    Private Sub tr_z_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tr_z.Scroll
        zoom = (tr_z.Value)
        Lz.Text = zoom
        ' The same value scales the viewer as a percentage and divides click positions in
        ' mouse_on_field.
        Viewer1.ReportViewer.Zoom = zoom / 100
    End Sub
End Class
