' Shows the unbound text boxes, labels and checkboxes of an ActiveReports report in a list so
' their definitions can be edited, with a preview that marks the selected one. scan_report_fields
' walks each section's controls and hands each qualifying one to add_control, which builds an
' F_DEF_1 panel on the right and an F_DEF_2 panel at the bottom. init needs rpt to be set first;
' it fills the list, selects the first entry and opens the form modally. Choosing a list entry
' brings that field's panels to the front and redraws the preview, and saving clears rpt.UserData
' and lets every panel write back.
Imports DataDynamics.ActiveReports
Public Class F_Definition

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Holds the panels keyed by their Name. The selection handler looks them up as "F_DEF_1_" or
    ''' "F_DEF_2_" followed by the list entry, so it expects keys in that form.
    ''' </summary>
    Dim ctrl_coll As New Collection
    ''' <summary>
    ''' Maps a report control's name to the control itself. Hashtable.Add throws on a duplicate key,
    ''' so two controls with the same name in different sections raise an error during the scan.
    ''' </summary>
    Dim ctrl_hash As New Hashtable    'hat pointer (adresse) fuer originales control
    Public rpt As ActiveReport

    Public Function init()
        scan_report_fields()
        Pan_preview.set_report(rpt)
        If ListBox1.Items.Count > 0 Then
            ListBox1.SelectedIndex = 0
        Else
            MsgBox("Es gibt kein feld zum bearbeiten !", 64)
            Me.Close()
            Exit Function
        End If
        ' Cleared before the form opens so the closing prompt only appears after later edits.
        g_modified = False
        Me.ShowDialog()
    End Function

    Public Sub scan_report_fields()
        Dim mysect As DataDynamics.ActiveReports.Section
        Dim myctrl As DataDynamics.ActiveReports.ARControl

        For Each mysect In rpt.Sections
            For Each myctrl In mysect.Controls
                Select Case get_datadynamics_type(myctrl)
                    Case DataDynamicsType.textbox
                        ' A text box is skipped if its Tag starts with "_". Only unbound text
                        ' boxes, those with an empty DataField, are added.
                        If Mid(myctrl.Tag, 1, 1) = "_" Then Exit Select
                        If myctrl.DataField = "" Then add_control(myctrl, 1)
                    Case DataDynamicsType.label
                        ' The "_" check only runs when the Tag is longer than one character. A
                        ' label tagged "_x" is skipped, but a label tagged just "_" is still
                        ' added.
                        If Len(myctrl.Tag) > 1 Then
                            If Mid(myctrl.Tag, 1, 1) = "_" Then Exit Select
                            add_control(myctrl, 3)
                        Else
                            add_control(myctrl, 3)
                        End If
                    ' Checkboxes are added whatever their Tag or binding.
                    Case DataDynamicsType.checkbox
                        add_control(myctrl, 2)
                End Select
            Next
        Next
    End Sub

    Public Sub add_control(ByVal ctrl As DataDynamics.ActiveReports.ARControl, ByVal typ As Integer)
        ' The list entry is the control name, which later becomes the key for both panels and for
        ' ctrl_hash.
        Me.ListBox1.Items.Add(ctrl.Name)

        'feldbeschreibung fuer report-felder
        Dim myF_DEF_1 As New F_DEF_1(ctrl, Me.F_DEF_1)
        Me.p_right.Controls.Add(myF_DEF_1)
        ctrl_coll.Add(myF_DEF_1, myF_DEF_1.Name, , )

        '(debug)feldbeschreibung fuer report-felder
        Dim myF_DEF_2 As New F_DEF_2(ctrl, Me.F_DEF_2)
        myF_DEF_2.rpt = rpt
        Me.p_bottom.Controls.Add(myF_DEF_2)
        ctrl_coll.Add(myF_DEF_2, myF_DEF_2.Name, , )
        ctrl_hash.Add(ctrl.Name, ctrl)


    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Dim myF_DEF_1 As F_DEF_1
        Dim o_ctrl As Control
        Dim myname As String

        myname = "F_DEF_1_" & ListBox1.SelectedItem
        o_ctrl = ctrl_coll(myname)
        o_ctrl.BringToFront()
        myF_DEF_1 = o_ctrl

        myname = "F_DEF_2_" & ListBox1.SelectedItem
        o_ctrl = ctrl_coll(myname)
        o_ctrl.BringToFront()

        rpt.Document.Printer.PrinterName = ""
        ' The frame is drawn, the report is rendered, and then the frame is removed, so the report
        ' does not keep the marker afterwards.
        Pan_preview.draw_rect(ctrl_hash.Item(myF_DEF_1.ctrl.Name))
        Pan_preview.set_report(rpt)
        Pan_preview.show_report_from_f_definition()
        Pan_preview.remove_rect(ctrl_hash.Item(myF_DEF_1.ctrl.Name))

        ' Gives focus back to the list so keyboard navigation keeps working after the preview
        ' refreshes.
        ListBox1.Select()

    End Sub

    Private Sub mnu_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_save.Click
        save_settings()
    End Sub

    Private Sub save_settings()
        ListBox1.Focus()

        ' UserData is emptied, and then every F_DEF_2 panel saves before any F_DEF_1 panel.
        rpt.UserData = ""
        For Each myctrl As Object In ctrl_coll
            If TypeOf myctrl Is F_DEF_2 Then myctrl.save()
        Next

        For Each myctrl As Object In ctrl_coll
            If TypeOf myctrl Is F_DEF_1 Then myctrl.save()
        Next
        g_modified = False
        g_saved = True
    End Sub


    Private Sub F_Definition_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Restores the splitter positions from shared variables that the SplitterMoved handlers
        ' keep updated, so the layout carries over between openings.
        sp1.SplitPosition = sp1_splitposition
        sp2.SplitPosition = sp2_splitposition
    End Sub

    Private Sub sp2_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles sp2.SplitterMoved
        sp2_splitposition = sp2.SplitPosition
    End Sub

    Private Sub sp1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles sp1.SplitterMoved
        sp1_splitposition = sp1.SplitPosition
    End Sub

    Private Sub mnu_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_cancel.Click
        Me.Close()
    End Sub

    Private Sub mnu_save_and_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_save_and_exit.Click
        save_settings()
        Me.Close()
    End Sub

    Private Sub F_Definition_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Answering No cancels any close, including Cancel. Saving resets g_modified, so closing
        ' after a save does not ask.
        If g_modified Then
            If MsgBox("Schließen ohne zu speichern ?", MsgBoxStyle.YesNo, "Formular Designer") = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If

    End Sub
End Class
