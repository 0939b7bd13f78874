' Connects an ActiveReports design surface (Designer1) to two toolbars, font and class-name combo
' boxes, a property grid and per-control property dialogs. Toolbar buttons carry an action name in
' their Tag, which is mapped by string comparison to a DesignerAction and run on the designer.
' When the designer's status changes, each tagged report-toolbar button re-queries its enabled and
' pushed state, and a selection change refreshes the report toolbar, the layout toolbar and the
' property grid in that order. load_layout fills the designer either from a file picked in a
' dialog or from the database, passing the layout through a memory stream. The class-level fields
' i and ctl are shared scratch state for several loops, and current_control/current_prop carry the
' item that a double-click edits.
Imports WSS.Global_Constants
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Design

Partial Public Class Designer
    Inherits System.Windows.Forms.Form

#Region " global variables"
    ''' <summary>
    ''' Set by load_layout from get_current_sequence once a layout is in the designer.
    ''' </summary>
    Private field_sequence As String
    ''' <summary>
    ''' Loop counter shared by setFont, setClassName and Designer1_StatusChanged; it stays correct
    ''' only while none of those loops runs inside another.
    ''' </summary>
    Private i As Integer
    ''' <summary>
    ''' Holds the full type name of the selection item being examined, e.g.
    ''' "DataDynamics.ActiveReports.Label", which the Select Case blocks compare exactly.
    ''' </summary>
    Private ctl As String
    ''' <summary>
    ''' The control a double-click edits; show_property_form opens no dialog when it is Nothing.
    ''' </summary>
    Private current_control As Object
    ''' <summary>
    ''' Passed with current_control to set_property after a dialog closes, then shown in
    ''' PropertyGrid1.
    ''' </summary>
    Private current_prop As Object
    ''' <summary>
    ''' Included in load_layout's error message.
    ''' </summary>
    Public rep_path As String
    ''' <summary>
    ''' An empty value makes load_layout ask for a layout file; any other value makes it load from
    ''' the database.
    ''' </summary>
    Public rep_file As String

    ''' <summary>
    ''' Design surface whose StatusChanged, SelectionChanged and DoubleClick events drive the rest
    ''' of this class.
    ''' </summary>
    Friend WithEvents Designer1 As DataDynamics.ActiveReports.Design.Designer
    Friend WithEvents PropertyGrid1 As System.Windows.Forms.PropertyGrid
#End Region

#Region " Report Toolbar Code"
    ''' <summary>
    ''' Maps a report-toolbar action name to the designer action it runs; an unlisted name runs
    ''' nothing. DecreaseIndent and IncreaseIndent map to Outdent and Indent, matching
    ''' getActionFromString. Any exception from the designer is shown with its stack trace instead
    ''' of propagating to the toolbar.
    ''' </summary>
    Private Sub executeReportAction(ByVal action As String, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)
        Try
            Select Case action
                Case "Bold"
                    Designer1.ExecuteAction(DesignerAction.Bold)
                Case "Italic"
                    Designer1.ExecuteAction(DesignerAction.Italic)
                Case "Underline"
                    Designer1.ExecuteAction(DesignerAction.Underline)
                Case "AlignRight"
                    Designer1.ExecuteAction(DesignerAction.AlignRight)
                Case "Center"
                    Designer1.ExecuteAction(DesignerAction.Center)
                Case "AlignLeft"
                    Designer1.ExecuteAction(DesignerAction.AlignLeft)
                Case "Justify"
                    Designer1.ExecuteAction(DesignerAction.Justify)
                Case "Bullets"
                    Designer1.ExecuteAction(DesignerAction.Bullets)
                Case "DecreaseIndent"
                    Designer1.ExecuteAction(DesignerAction.Outdent)
                Case "IncreaseIndent"
                    Designer1.ExecuteAction(DesignerAction.Indent)
                Case "EditScript"
                    Designer1.ExecuteAction(DesignerAction.EditScript)
                Case "ViewGrid"
                    Designer1.ExecuteAction(DesignerAction.ViewGrid)
            End Select
        Catch ex As Exception
            ' Chr(13) is a carriage return that puts the stack trace below the message.
            MessageBox.Show(Me, ex.Message & Chr(13) & ex.StackTrace, "Action Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' setFont reads both combos, so changing the name or the size reapplies name and size together
    ''' to the selection.
    ''' </summary>
    Private Sub cmbFonts_SelectedIndexChanged(ByVal sender As System.Object, _
 ByVal e As System.EventArgs) Handles cmbFonts.SelectedIndexChanged

        If (cmbFonts.Text = "") = False Then
            setFont()
        End If
    End Sub

    Private Sub cmbFontSize_SelectedIndexChanged(ByVal sender As System.Object, _
 ByVal e As System.EventArgs) Handles cmbFontSize.SelectedIndexChanged

        If (cmbFontSize.Text = "") = False Then
            setFont()
        End If
    End Sub
    ''' <summary>
    ''' An empty class name is never applied, so clearing the combo leaves the selected controls'
    ''' ClassName values unchanged.
    ''' </summary>
    Private Sub cmbClassName_SelectedIndexChanged(ByVal sender As System.Object, _
 ByVal e As System.EventArgs) Handles cmbClassName.SelectedIndexChanged

        If (cmbClassName.Text = "") = False Then
            setClassName()
        End If
    End Sub
    ''' <summary>
    ''' Applies the chosen font to every selected TextBox, Label or CheckBox; other selected items
    ''' are skipped. With "Arial" and "12" each gets New Font("Arial", 12); with an empty size it
    ''' gets the form's own font size. A size that Long.Parse rejects, such as "10.5", throws; the
    ''' Catch reports it and items after the failing one keep their old font.
    ''' </summary>
    Private Sub setFont()
        Try
            For i = 0 To (Designer1.Selection.Count - 1)

                ctl = Designer1.Selection(i).GetType.ToString
                ' Quick filter on the type name; a name is then applied only when it equals one of
                ' the three full names below, so a matching type from another namespace falls
                ' through every Case.
                If ctl.IndexOf("TextBox") > 0 Or ctl.IndexOf("CheckBox") > 0 Or ctl.IndexOf("Label") > 0 Then
                    Select Case ctl
                        Case "DataDynamics.ActiveReports.TextBox"
                            If (cmbFontSize.Text = "") = False Then
                                ' The Long from Long.Parse widens to the Single size the Font
                                ' constructor takes.
                                CType(Designer1.Selection(i), DataDynamics.ActiveReports.TextBox).Font = New Font(cmbFonts.Text, Long.Parse(cmbFontSize.Text))
                            Else
                                CType(Designer1.Selection(i), DataDynamics.ActiveReports.TextBox).Font = New Font(cmbFonts.Text, Me.Font.Size)
                            End If
                        Case "DataDynamics.ActiveReports.Label"
                            If (cmbFontSize.Text = "") = False Then
                                CType(Designer1.Selection(i), DataDynamics.ActiveReports.Label).Font = New Font(cmbFonts.Text, Long.Parse(cmbFontSize.Text))
                            Else
                                CType(Designer1.Selection(i), DataDynamics.ActiveReports.Label).Font = New Font(cmbFonts.Text, Me.Font.Size)
                            End If
                        Case "DataDynamics.ActiveReports.CheckBox"
                            If (cmbFontSize.Text = "") = False Then
                                CType(Designer1.Selection(i), DataDynamics.ActiveReports.CheckBox).Font = New Font(cmbFonts.Text, Long.Parse(cmbFontSize.Text))
                            Else
                                CType(Designer1.Selection(i), DataDynamics.ActiveReports.CheckBox).Font = New Font(cmbFonts.Text, Me.Font.Size)
                            End If
                    End Select
                End If
            Next i
        Catch ex As Exception
            MsgBox(ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Same selection filter as setFont, but with no Try, so an exception here reaches the combo's
    ''' SelectedIndexChanged handler.
    ''' </summary>
    Private Sub setClassName()

        For i = 0 To (Designer1.Selection.Count - 1)

            ctl = Designer1.Selection(i).GetType.ToString
            If ctl.IndexOf("TextBox") > 0 Or ctl.IndexOf("CheckBox") > 0 Or ctl.IndexOf("Label") > 0 Then
                Select Case ctl
                    Case "DataDynamics.ActiveReports.TextBox"
                        CType(Designer1.Selection(i), DataDynamics.ActiveReports.TextBox).ClassName = cmbClassName.Text
                    Case "DataDynamics.ActiveReports.Label"
                        CType(Designer1.Selection(i), DataDynamics.ActiveReports.Label).ClassName = cmbClassName.Text
                    Case "DataDynamics.ActiveReports.CheckBox"
                        CType(Designer1.Selection(i), DataDynamics.ActiveReports.CheckBox).ClassName = cmbClassName.Text
                End Select
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Refreshes the enabled and pushed state of every report-toolbar button after the designer
    ''' reports a status change; buttons whose Tag is Nothing are skipped.
    ''' </summary>
    Private Sub Designer1_StatusChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Designer1.StatusChanged
        For i = 0 To (tlbReport.Buttons.Count - 1)
            Dim toolbutton As New ToolBarButton
            toolbutton = tlbReport.Buttons(i)
            If toolbutton.Tag Is Nothing = False Then
                setStatus(CType(toolbutton.Tag, String), toolbutton)
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Both the enabled and the pushed state come from the designer for the same action, so a
    ''' toggle button like Bold shows pressed whenever the designer reports that action checked.
    ''' </summary>
    Private Sub setStatus(ByVal action As String, ByVal toolbutton As System.Windows.Forms.ToolBarButton)
        Dim da As New DesignerAction
        da = Me.getActionFromString(action)
        toolbutton.Enabled = Designer1.QueryActionEnabled(da)
        toolbutton.Pushed = Designer1.QueryActionChecked(da)
    End Sub
    ''' <summary>
    ''' Translates a toolbar Tag into a DesignerAction for status queries. It knows ReorderGroups,
    ''' which executeReportAction does not run. An unknown name returns the enum's default value, so
    ''' a new button's Tag must be added here and in executeReportAction to behave consistently.
    ''' </summary>
    Private Function getActionFromString(ByVal action As String) As DesignerAction
        Dim da As New DesignerAction
        Select Case action
            Case "Bold"
                da = DesignerAction.Bold
            Case "Italic"
                da = DesignerAction.Italic
            Case "Underline"
                da = DesignerAction.Underline
            Case "Bullets"
                da = DesignerAction.Bullets
            Case "IncreaseIndent"
                da = DesignerAction.Indent
            Case "DecreaseIndent"
                da = DesignerAction.Outdent
            Case "EditScript"
                da = DesignerAction.EditScript
            Case "ReorderGroups"
                da = DesignerAction.ReorderGroups
            Case "ViewGrid"
                da = DesignerAction.ViewGrid
            Case "AlignLeft"
                da = DesignerAction.AlignLeft
            Case "Center"
                da = DesignerAction.Center
            Case "AlignRight"
                da = DesignerAction.AlignRight
            Case "Justify"
                da = DesignerAction.Justify
        End Select
        Return da
    End Function
#End Region

#Region " Layout Toolbar Code"
    ''' <summary>
    ''' Enables layout-toolbar buttons according to how many controls are selected. Two controls
    ''' keep every align, size, centre, grid, order and remove-space button but lose the increase,
    ''' decrease and make-equal spacing buttons. Layout is suspended so the many Enabled changes
    ''' repaint once.
    ''' </summary>
    Private Sub setModes(ByVal tbModes As toolbarModes)
        Me.SuspendLayout()
        Select Case tbModes
            Case toolbarModes.multiControls
                Me.tbbAlignBottoms.Enabled = True
                Me.tbbAlignCenters.Enabled = True
                Me.tbbAlignLefts.Enabled = True
                Me.tbbAlignMiddles.Enabled = True
                Me.tbbAlignRights.Enabled = True
                Me.tbbAligntoGrid.Enabled = True
                Me.tbbAlignTops.Enabled = True
                Me.tbbBringToFront.Enabled = True
                Me.tbbCenterHoriz.Enabled = True
                Me.tbbCenterVert.Enabled = True
                Me.tbbDecreaseHorizSpace.Enabled = True
                Me.tbbDecreaseVertSpace.Enabled = True
                Me.tbbIncreaseHorizSpace.Enabled = True
                Me.tbbIncreaseVertSpace.Enabled = True
                Me.tbbMakeHorizSpaceEqual.Enabled = True
                Me.tbbMakeSameHeight.Enabled = True
                Me.tbbMakeSameSize.Enabled = True
                Me.tbbMakeSameWidth.Enabled = True
                Me.tbbMakeVertSpaceEqual.Enabled = True
                Me.tbbRemoveHorizSpace.Enabled = True
                Me.tbbRemoveVertSpace.Enabled = True
                Me.tbbSendToBack.Enabled = True
                Me.tbbSizeToGrid.Enabled = True
            Case toolbarModes.twoControls
                Me.tbbAlignBottoms.Enabled = True
                Me.tbbAlignCenters.Enabled = True
                Me.tbbAlignLefts.Enabled = True
                Me.tbbAlignMiddles.Enabled = True
                Me.tbbAlignRights.Enabled = True
                Me.tbbAligntoGrid.Enabled = True
                Me.tbbAlignTops.Enabled = True
                Me.tbbBringToFront.Enabled = True
                Me.tbbCenterHoriz.Enabled = True
                Me.tbbCenterVert.Enabled = True
                Me.tbbDecreaseHorizSpace.Enabled = False
                Me.tbbDecreaseVertSpace.Enabled = False
                Me.tbbIncreaseHorizSpace.Enabled = False
                Me.tbbIncreaseVertSpace.Enabled = False
                Me.tbbMakeHorizSpaceEqual.Enabled = False
                Me.tbbMakeSameHeight.Enabled = True
                Me.tbbMakeSameWidth.Enabled = True
                Me.tbbMakeSameSize.Enabled = True
                Me.tbbMakeVertSpaceEqual.Enabled = False
                Me.tbbRemoveHorizSpace.Enabled = True
                Me.tbbRemoveVertSpace.Enabled = True
                Me.tbbSendToBack.Enabled = True
                Me.tbbSizeToGrid.Enabled = True
            ' One control: only align-to-grid, size-to-grid, centring and z-order buttons stay
            ' enabled.
            Case toolbarModes.singleControl
                Me.tbbAlignBottoms.Enabled = False
                Me.tbbAlignCenters.Enabled = False
                Me.tbbAlignLefts.Enabled = False
                Me.tbbAlignMiddles.Enabled = False
                Me.tbbAlignRights.Enabled = False
                Me.tbbAligntoGrid.Enabled = True
                Me.tbbAlignTops.Enabled = False
                Me.tbbCenterHoriz.Enabled = True
                Me.tbbCenterVert.Enabled = True
                Me.tbbDecreaseVertSpace.Enabled = False
                Me.tbbIncreaseVertSpace.Enabled = False
                Me.tbbDecreaseHorizSpace.Enabled = False
                Me.tbbIncreaseHorizSpace.Enabled = False
                Me.tbbMakeHorizSpaceEqual.Enabled = False
                Me.tbbMakeSameHeight.Enabled = False
                Me.tbbMakeSameSize.Enabled = False
                Me.tbbMakeSameWidth.Enabled = False
                Me.tbbMakeVertSpaceEqual.Enabled = False
                Me.tbbRemoveHorizSpace.Enabled = False
                Me.tbbRemoveVertSpace.Enabled = False
                Me.tbbSendToBack.Enabled = True
                Me.tbbSizeToGrid.Enabled = True
                Me.tbbBringToFront.Enabled = True
            ' Nothing selected: every layout button is disabled.
            Case toolbarModes.noControls
                Me.tbbAlignBottoms.Enabled = False
                Me.tbbAlignCenters.Enabled = False
                Me.tbbAlignLefts.Enabled = False
                Me.tbbAlignMiddles.Enabled = False
                Me.tbbAlignRights.Enabled = False
                Me.tbbAligntoGrid.Enabled = False
                Me.tbbAlignTops.Enabled = False
                Me.tbbBringToFront.Enabled = False
                Me.tbbCenterHoriz.Enabled = False
                Me.tbbCenterVert.Enabled = False
                Me.tbbDecreaseHorizSpace.Enabled = False
                Me.tbbDecreaseVertSpace.Enabled = False
                Me.tbbIncreaseHorizSpace.Enabled = False
                Me.tbbIncreaseVertSpace.Enabled = False
                Me.tbbMakeHorizSpaceEqual.Enabled = False
                Me.tbbMakeSameHeight.Enabled = False
                Me.tbbMakeSameSize.Enabled = False
                Me.tbbMakeSameWidth.Enabled = False
                Me.tbbMakeVertSpaceEqual.Enabled = False
                Me.tbbRemoveHorizSpace.Enabled = False
                Me.tbbRemoveVertSpace.Enabled = False
                Me.tbbSendToBack.Enabled = False
                Me.tbbSizeToGrid.Enabled = False
        End Select
        Me.ResumeLayout()
    End Sub
    Private Sub tlbLayout_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbLayout.ButtonClick
        ' A click on the toolbar leaves the keyboard focus on the design surface, where the Undo and
        ' Redo keys act.
        Designer1.Select()
        ' Every layout-toolbar button needs a Tag; Tag.ToString on a button without one throws.
        Me.executeLayoutAction(e.Button.Tag.ToString)
    End Sub
    ''' <summary>
    ''' Runs the layout action named by a button Tag. Undo and Redo are not designer actions here:
    ''' SendKeys posts Ctrl+Z or Ctrl+Y to whichever control has focus, so they depend on the focus
    ''' set in tlbLayout_ButtonClick.
    ''' </summary>
    Private Sub executeLayoutAction(ByVal actionTool As String)
        Select Case actionTool
            Case "BringToFront"
                Designer1.ExecuteAction(DesignerAction.BringToFront)
            Case "SendToBack"
                Designer1.ExecuteAction(DesignerAction.SendToBack)
            Case "MakeSameHeight"
                Designer1.ExecuteAction(DesignerAction.MakeSameHeight)
            Case "MakeSameWidth"
                Designer1.ExecuteAction(DesignerAction.MakeSameWidth)
            Case "MakeSameSize"
                Designer1.ExecuteAction(DesignerAction.MakeSameSize)
            Case "AlignTops"
                Designer1.ExecuteAction(DesignerAction.AlignTops)
            Case "AlignBottoms"
                Designer1.ExecuteAction(DesignerAction.AlignBottoms)
            Case "AlignLefts"
                Designer1.ExecuteAction(DesignerAction.AlignLefts)
            Case "AlignRights"
                Designer1.ExecuteAction(DesignerAction.AlignRights)
            Case "AlignMiddles"
                Designer1.ExecuteAction(DesignerAction.AlignMiddles)
            Case "AlignCenters"
                Designer1.ExecuteAction(DesignerAction.AlignCenters)
            Case "SizeToGrid"
                Designer1.ExecuteAction(DesignerAction.SizeToGrid)
            Case "MakeHorizSpaceEqual"
                Designer1.ExecuteAction(DesignerAction.MakeHorizSpaceEqual)
            Case "IncreaseHorizSpace"
                Designer1.ExecuteAction(DesignerAction.IncreaseHorizSpace)
            Case "DecreaseHorizSpace"
                Designer1.ExecuteAction(DesignerAction.DecreaseHorizSpace)
            Case "MakeVertSpaceEqual"
                Designer1.ExecuteAction(DesignerAction.MakeVertSpaceEqual)
            Case "IncreaseVertSpace"
                Designer1.ExecuteAction(DesignerAction.IncreaseVertSpace)
            Case "DecreaseVertSpace"
                Designer1.ExecuteAction(DesignerAction.DecreaseVertSpace)
            Case "CenterHoriz"
                Designer1.ExecuteAction(DesignerAction.CenterHoriz)
            Case "CenterVert"
                Designer1.ExecuteAction(DesignerAction.CenterVert)
            Case "RemoveHorizSpace"
                Designer1.ExecuteAction(DesignerAction.RemoveHorizSpace)
            Case "RemoveVertSpace"
                Designer1.ExecuteAction(DesignerAction.RemoveVertSpace)
            Case "Undo"
                System.Windows.Forms.SendKeys.Send("^z")
            Case "Redo"
                System.Windows.Forms.SendKeys.Send("^y")
        End Select
    End Sub
#End Region

#Region "Form Control and Property Grid Event Handlers"
    ''' <summary>
    ''' Each selection change refreshes the report toolbar first, then the layout toolbar, then the
    ''' property grid.
    ''' </summary>
    Private Sub Designer1_SelectionChanged() Handles Designer1.SelectionChanged
        Me.selChangeReportToolbar()
        Me.selChangeLayoutToolbar()
        Me.selChangePropGrid()
    End Sub
#End Region

#Region " Form Control Change Event Handlers"
    ''' <summary>
    ''' set_property and the grid update run only when show_property_form reports that a dialog was
    ''' shown.
    ''' </summary>
    Private Sub Designer1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Designer1.DoubleClick
        If show_property_form() Then
            set_property(current_control, current_prop)
            PropertyGrid1.SelectedObject = current_prop
        End If
    End Sub

    ''' <summary>
    ''' Opens a modal definition dialog matching the type of current_control; my_form and result are
    ''' untyped Objects, so the dialog properties are set late-bound. A bound TextBox is refused
    ''' with a message and False. The TextBox dialog also receives the report. For any other type no
    ''' dialog is created and result, never assigned, is returned as Nothing, which the caller's If
    ''' treats as False.
    ''' </summary>
    Private Function show_property_form()
        Dim my_form, result
        If current_control Is Nothing = False Then
            Select Case get_datadynamics_type(current_control)
                Case DataDynamicsType.checkbox
                    my_form = New frm_checkbox_def
                    my_form.MyCheckbox = current_control
                Case DataDynamicsType.label
                    my_form = New frm_label_def
                    my_form.mylabel = current_control
                Case DataDynamicsType.textbox
                    Dim myTextbox As DataDynamics.ActiveReports.TextBox = CType(current_control, DataDynamics.ActiveReports.TextBox)
                    ' Parsed as (DataField = "") = False, so this branch is taken for a TextBox
                    ' bound to a data field.
                    If myTextbox.DataField = "" = False Then
                        MsgBox("Datenbank Felder könnte nicht bearbeiten werden", MsgBoxStyle.Exclamation)
                        Return False
                    End If
                    my_form = New frm_textbox_def
                    my_form.rpt = Designer1.Report
                    my_form.MyTextbox = current_control
            End Select
            If my_form Is Nothing = False Then
                my_form.ShowDialog()
                Return True
            End If
        End If
        Return result
    End Function


#End Region

#Region "Form Level Event Handlers"
    ''' <summary>
    ''' Reads the key as a character and as a code into locals without changing any state.
    ''' </summary>
    Private Sub Designer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim x As Char, y As Integer
        x = Chr(e.KeyCode)
        y = e.KeyCode
    End Sub
#End Region

#Region "Form Level MenuItem Event Handlers"

    Private Sub mnuLoadLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        import_formular()
    End Sub

    Private Sub mnuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuSaveAs.Click
        Me.save_layout_as(True)
    End Sub
#End Region

#Region " designer procedures and functions"
    ''' <summary>
    ''' Builds a report layout from a chosen file when rep_file is empty, or from the database
    ''' otherwise, and loads it into the designer. Cancelling the file dialog returns before the
    ''' designer is touched. Any failure is reported together with rep_path and rep_file.
    ''' </summary>
    Private Sub load_layout()
        Try
            Dim layout As New DataDynamics.ActiveReports.ActiveReport
            If rep_file = "" Then
                Me.OFD.InitialDirectory = report_path
                If Me.OFD.ShowDialog() = DialogResult.OK Then
                    layout.LoadLayout(Me.OFD.FileName)
                Else
                    Exit Sub
                End If
            Else
                load_formular_from_DB(WSF.f_id, layout)
            End If
            ' The layout passes through patch_oledb before the designer sees it.
            patch_oledb(layout)
            ' The designer loads from a stream, so the layout is serialized into memory first.
            Dim s As New System.IO.MemoryStream
            layout.SaveLayout(s)
            ' SaveLayout leaves the stream at its end; without rewinding, LoadReport would start
            ' reading past the data.
            s.Position = 0
            Designer1.LoadReport(s)
            s.Close()
            ' Marks the freshly loaded report as changed.
            Designer1.Report.IsDirty = True
            ' Sequence and default tags are taken only after LoadReport, so they act on the report
            ' now in the designer.
            field_sequence = get_current_sequence()
            set_default_tag()
        Catch ex As Exception
            MsgBox(rep_path + rep_file + Chr(13) + ex.Message + Chr(13) + ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Designer - Formular laden")
        End Try
    End Sub

#End Region

End Class
