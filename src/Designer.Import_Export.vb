Imports System.Drawing
Imports System.IO
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Toolbar
Imports DataDynamics.ActiveReports.Design
Imports DataDynamics.ActiveReports.Design.Explorer
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Math

Partial Public Class Designer
    Inherits System.Windows.Forms.Form

#Region "Enums"
    Protected Enum toolbarModes
        singleControl
        twoControls
        multiControls
        noControls
    End Enum
#End Region

    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents ReportExplorer1 As DataDynamics.ActiveReports.Design.ReportExplorer

    
    ''' <summary>
    ''' Copies each control of the template into the section of the designer report that has the
    ''' same name, and adds it to the selection. Clearing the selection first means only the
    ''' imported controls end up selected.
    ''' </summary>
    Private Sub get_template_controls(ByVal temp As ActiveReport)
        Designer1.Selection.Clear()
        Dim sec As Section
        Dim cont As ARControl
        For Each sec In temp.Sections
            For Each cont In sec.Controls
                Designer1.Report.Sections.Item(sec.Name).Controls.Add(cont)
                Designer1.Selection.Select(cont, True)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Loads the file into a separate report first, so patch_oledb can replace its connection and
    ''' sample query before the designer sees it. The patched layout then goes through a memory
    ''' stream into the designer.
    ''' </summary>
    Private Sub import_formular()

        Try

            OFD.InitialDirectory = WSS.report_path

            If OFD.ShowDialog = DialogResult.OK Then

                ' Clearing first sets f_id to 0, so a later save stores the imported layout as a
                ' new form instead of overwriting the form that was open.
                clear_formular()

                Dim temp As New ActiveReport
                Dim ms As MemoryStream

                temp.LoadLayout(OFD.FileName)
                patch_oledb(temp)

                ms = New MemoryStream
                temp.SaveLayout(ms)
                ' LoadReport must read from the start of the stream, not from where SaveLayout
                ' stopped writing.
                ms.Position = 0
                Designer1.LoadReport(ms)
                ms.Close()

                ' Marks the import as an unsaved change, so closing the designer asks whether to
                ' save it.
                Designer1.Report.IsDirty = True
                set_default_tag()

            End If
        Catch ex As Exception
            ' Any failure while loading, patching or copying the layout ends here, showing the
            ' file name, message and stack trace.
            MsgBox(OFD.FileName & vbCr & ex.Message & vbCr & ex.StackTrace & vbCr & "Diese Datei hat ein ungültiges Format", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Designer - Import Formular")
        End Try
    End Sub

    ''' <summary>
    ''' Resets the designer to an empty, unsaved form. An f_id of 0 makes the save menu take the
    ''' save-as path. Every section is kept, but all its controls are removed.
    ''' </summary>
    Private Sub clear_formular()

        Dim sec As Section

        WSS.WSF.f_id = 0
        rep_file = ""

        Designer1.Report.Document.Name = "Jalretec Document"
        Designer1.Report.UserData = ""

        With Designer1.Report
            For Each sec In .Sections
                sec.Controls.Clear()
            Next
        End With

    End Sub

    ''' <summary>
    ''' Asks only when the report is marked dirty. Yes saves before closing, No closes and discards
    ''' the changes, and Cancel sets e.Cancel so the window stays open.
    ''' </summary>
    Private Sub Designer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Designer1.Report.IsDirty Then
            Select Case MsgBox("Möchten Sie die Anderungen im Formular " & WSS.WSF.title & " speichern ?", MsgBoxStyle.YesNoCancel, "Formular Designer")

                Case MsgBoxResult.Yes
                    save_report()
                Case MsgBoxResult.No
                    'don't save
                Case MsgBoxResult.Cancel
                    e.Cancel = True
            End Select
        End If
    End Sub

    Private Sub mnu_export_formular_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_export_formular.Click
        export_formular()
    End Sub

    Private Sub export_formular()
        Try
            ' Export is allowed for a changed report or for any report that still holds controls.
            ' An untouched empty layout only gets the warning.
            If Designer1.Report.IsDirty OrElse has_controls() Then
                SFD.InitialDirectory = WSS.report_path

                If SFD.ShowDialog = DialogResult.OK Then
                    If SFD.FileName <> "" Then
                        Designer1.SaveReport(SFD.FileName)
                        MsgBox("Formular erfolgreich exportiert", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                    End If
                End If
            Else
                MsgBox("Es gibt kein Formular für den Export ausgewählt !", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Fehler: Designer - Export Formular")
        End Try
    End Sub

    ''' <summary>
    ''' Stops at the first section with any control. A report with only empty sections returns
    ''' False.
    ''' </summary>
    Private Function has_controls() As Boolean
        Dim sec As Section
        For Each sec In Designer1.Report.Sections
            If sec.Controls.Count > 0 Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Runs before each save and template export. Every "Arzt" in a bound DataField is replaced, so
    ''' "Arzt_Name" becomes "Empfänger_Name". Unbound controls are left unchanged.
    ''' </summary>
    Private Sub Patch_Arzt_Empfänger()
        Try

            'Patch: Report Template: "Arzt" Feld -> "Empfänger Feld"
            Dim s As Section
            Dim c As ARControl
            Dim t As DataDynamics.ActiveReports.TextBox

            For Each s In Designer1.Report.Sections
                For Each c In s.Controls
                    If c.DataField <> "" Then
                        c.DataField = Replace(c.DataField, "Arzt", "Empfänger")
                        If TypeOf c Is DataDynamics.ActiveReports.TextBox Then
                            t = c
                            ' The displayed text is taken from the DataField that was already
                            ' renamed, so the text box shows the new field name.
                            t.Text = Replace(t.DataField, "Arzt", "Empfänger")
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Fehler: Designer - Arzt -> Empfänger anderung")
        End Try
    End Sub

    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        Dim t As New test
        t.ShowDialog()
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' Toggles the panel and the second report section together, then walks the explorer's
        ' child controls.
        Panel4.Visible = Not Panel4.Visible
        Designer1.Report.Sections(1).Visible = Not Designer1.Report.Sections(1).Visible

        Dim c As Control
        For Each c In ReportExplorer1.Controls
            debug_control(c)
        Next
    End Sub

    ''' <summary>
    ''' Walks every nested child of c. It hides children by name or caption, and shows the caption
    ''' "fields" as "Felder". Both the name and the caption checks ignore case.
    ''' </summary>
    Sub debug_control(ByVal c As Control)
        Dim tmp As Control
        Dim str1 As String
        Dim str2 As String

        For Each tmp In c.Controls

            str2 = LCase(tmp.Name)

            If str2 = "objecttree" Or str2 = "label2" Or str2 = "xmltree" Or str2 = "fieldlistbox" Or str2 = "label1" Or str2 = "panel2" Then
                tmp.Visible = False
            End If

            str1 = LCase(tmp.Text)

            If str1 = "fields" Then
                tmp.Text = "Felder"
            ElseIf str1 = "report contents" Then
                tmp.Visible = False
            End If
            ' Recursing after the checks also reaches children that were just hidden, so their own
            ' children are processed too.
            debug_control(tmp)
        Next
    End Sub


End Class    
