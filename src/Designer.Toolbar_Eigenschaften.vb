' Fills the formatting toolbar's font, size and style-class lists, loads the report layout when
' the form opens, and keeps two property grids in step with the designer selection.
' selChangePropGrid puts the raw selected controls into pgrid and matching wrapper objects into
' PropertyGrid1. set_property copies a single control's values into its wrapper. PropertyGrid1's
' change handler writes each edit back to every object held by pgrid. The selection handlers share
' the cnt, current_control and current_prop fields, so each one overwrites what the previous one
' left there.
Imports System.ComponentModel
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Design

Partial Public Class Designer
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Holds the raw ActiveReports controls of the current selection, set by selChangePropGrid;
    ''' PropertyGrid1's change handler reads its SelectedObjects to know which controls to update.
    ''' </summary>
    Friend WithEvents pgrid As PropertyGrid
#End Region


#Region "Designer control inits"
    ''' <summary>
    ''' Adds each installed font family's name in collection order. The final SelectedIndex = 0
    ''' needs at least one family, because setting index 0 on an empty combo throws.
    ''' </summary>
    Private Sub fillFonts()
        cmbFonts.Items.Clear()
        Dim nifonts As System.Drawing.Text.InstalledFontCollection

        'Font List
        nifonts = New System.Drawing.Text.InstalledFontCollection
        For i = 0 To nifonts.Families.Length - 1
            cmbFonts.Items.Add(nifonts.Families(i).Name)
        Next
        cmbFonts.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' A fixed size list; " 8" and " 9" carry a leading space, so any text matched against these
    ''' two items must include it.
    ''' </summary>
    Private Sub fillFontSizes()
        cmbFontSize.Items.Clear()
        cmbFontSize.Items.Add(" 8")
        cmbFontSize.Items.Add(" 9")
        cmbFontSize.Items.Add("10")
        cmbFontSize.Items.Add("11")
        cmbFontSize.Items.Add("12")
        cmbFontSize.Items.Add("14")
        cmbFontSize.Items.Add("16")
        cmbFontSize.Items.Add("18")
        cmbFontSize.Items.Add("20")
        cmbFontSize.Items.Add("22")
        cmbFontSize.Items.Add("24")
        cmbFontSize.Items.Add("26")
        cmbFontSize.Items.Add("28")
        cmbFontSize.Items.Add("36")
        cmbFontSize.Items.Add("48")
        cmbFontSize.Items.Add("72")
        cmbFontSize.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Lists the style names of whatever report Designer1 currently holds; at load time this runs
    ''' before load_layout, and SelectedIndex = 0 needs at least one style in the sheet.
    ''' </summary>
    Private Sub fillClassName()
        cmbClassName.Items.Clear()
        For i = 0 To (Designer1.Report.StyleSheet.Count - 1)
            cmbClassName.Items.Add(Designer1.Report.StyleSheet.Item(i).Name)
        Next
        cmbClassName.SelectedIndex = 0
    End Sub
#End Region


    ''' <summary>
    ''' Startup order matters: the combos are filled and the toolbar mode reset before any data
    ''' access. The T_FIELDEF rows for 'BERICHT_0' are deleted before a layout is loaded. If WSS.WSC
    ''' is Nothing the form stops there, with no datasource and no layout.
    ''' </summary>
    Private Sub StartForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sql As String
        Dim ctrl As Control
        Dim section As DataDynamics.ActiveReports.Section

        ' The three import/export entries are shown only when WSS.intern_use is set and are hidden
        ' otherwise.
        If WSS.intern_use Then
            'Menuentries
            tb1_import.Visible = True
            tb1_import_template.Visible = True
            tb1_export_template.Visible = True
        Else
            tb1_import.Visible = False
            tb1_import_template.Visible = False
            tb1_export_template.Visible = False
        End If

        Splitter1.SplitPosition = 227
        Splitter2.SplitPosition = 300

        'Show all Elements
        For Each ctrl In ReportExplorer1.Controls
            debug_control(ctrl)
        Next

        fillClassName()
        fillFonts()
        fillFontSizes()

        setModes(toolbarModes.noControls)
        Designer1.Focus()

        sql = "delete from T_FIELDEF where rep_table = 'BERICHT_0'"
        db_functions.sql_cmd(sql, False)

        If WSS.WSC Is Nothing Then
            Exit Sub
        End If
        set_datasource()

        Me.Text = "Formular " & WSS.WSF.title
        ' A positive f_id opens that form's own file, for example f_id = 42 gives "AR_42.rpx", and
        ' copies its field definitions via copy_fieldef(42, 0). Otherwise the "AR_0.rpx" template
        ' is loaded and rep_file is then cleared to an empty string.
        If WSS.WSF.f_id > 0 Then
            rep_file = "AR_" & WSS.WSF.f_id & ".rpx"
            load_layout()
            copy_fieldef(WSS.WSF.f_id, 0)
        Else
            'Open with Template
            rep_file = "AR_0.rpx"
            load_layout()
            rep_file = ""
        End If

        ' IsDirty is reset after loading so the load itself does not count as a user change; the
        ' CanShrink/CanGrow loop that follows still runs on every section.
        Designer1.Report.IsDirty = False
        For Each section In Designer1.Report.Sections
            section.CanShrink = True
            section.CanGrow = True
        Next

    End Sub

    ''' <summary>
    ''' For each raw control in pgrid, looks up a property whose name equals the changed grid item's
    ''' label, matched case-sensitively. Height and Width values pass through my_size.zoll_aus_cm
    ''' first. Any other value is written unchanged. A control lacking that property is skipped
    ''' because Find returns Nothing. An exception ends the loop, so controls after the failing one
    ''' keep their old value, and the message box shows the message and stack trace.
    ''' </summary>
    Private Sub PropertyGrid1_PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles PropertyGrid1.PropertyValueChanged
        Dim propInfo As PropertyDescriptor
        Dim props As PropertyDescriptorCollection
        Dim newValue As Object
        Dim newObject As Object

        newValue = New Object

        Try
            For Each newObject In pgrid.SelectedObjects
                props = TypeDescriptor.GetProperties(newObject)

                Select Case e.ChangedItem.Label.ToString
                    Case "Height"
                        propInfo = props.Find("Height", False)
                        newValue = my_size.zoll_aus_cm(e.ChangedItem.Value)

                    Case "Width"
                        propInfo = props.Find("Width", False)
                        newValue = my_size.zoll_aus_cm(e.ChangedItem.Value)

                    Case Else
                        propInfo = props.Find(e.ChangedItem.Label, False)
                        newValue = e.ChangedItem.Value
                End Select
                If Not propInfo Is Nothing Then
                    propInfo.SetValue(newObject, newValue)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Eigenschaften ändern")
        End Try

    End Sub


    ''' <summary>
    ''' prop is typed Object, so every assignment is late-bound and resolved at run time. The
    ''' wrapper must expose members with these exact names, such as WidthAsSingle and
    ''' HeightAsSingle, or the call throws and the catch reports it. The grid is refreshed
    ''' afterwards so it shows the copied values.
    ''' </summary>
    Private Sub set_property(ByVal control As DataDynamics.ActiveReports.ARControl, ByVal prop As Object)
        Dim mycheckbox As DataDynamics.ActiveReports.CheckBox
        Dim mytextbox As DataDynamics.ActiveReports.TextBox
        Dim mylabel As DataDynamics.ActiveReports.Label
        Dim mypicture As DataDynamics.ActiveReports.Picture
        Dim myline As DataDynamics.ActiveReports.Line
        Dim myshape As DataDynamics.ActiveReports.Shape

        Try
            Select Case db_functions.get_datadynamics_type(control)
                Case DataDynamicsType.checkbox
                    mycheckbox = control
                    prop.Text = mycheckbox.Text
                    prop.BackColor = mycheckbox.BackColor
                    prop.ForeColor = mycheckbox.ForeColor
                    prop.Font = mycheckbox.Font
                    prop.WidthAsSingle = mycheckbox.Width
                    prop.HeightAsSingle = mycheckbox.Height

                Case DataDynamicsType.textbox
                    mytextbox = control
                    ' A bound text box, meaning one with a non-empty DataField, does not have its
                    ' Text copied; only unbound boxes transfer static text.
                    If mytextbox.DataField = "" Then
                        prop.Text = mytextbox.Text
                    End If
                    prop.Font = mytextbox.Font
                    prop.ForeColor = mytextbox.ForeColor
                    prop.BackColor = mytextbox.BackColor
                    prop.WidthAsSingle = mytextbox.Width
                    prop.HeightAsSingle = mytextbox.Height

                Case DataDynamicsType.label
                    mylabel = control
                    prop.Text = mylabel.Text
                    prop.Font = mylabel.Font
                    prop.ForeColor = mylabel.ForeColor
                    prop.BackColor = mylabel.BackColor
                    prop.WidthAsSingle = mylabel.Width
                    prop.HeightAsSingle = mylabel.Height

                Case DataDynamicsType.picturebox
                    mypicture = control
                    prop.PictureAlignment = mypicture.PictureAlignment
                    prop.Image = mypicture.Image
                    prop.SizeMode = mypicture.SizeMode
                    prop.WidthAsSingle = mypicture.Width
                    prop.HeightAsSingle = mypicture.Height

                ' Lines copy only colour, style and weight; no width or height is transferred for
                ' them.
                Case DataDynamicsType.line
                    myline = control
                    prop.LineColor = myline.LineColor
                    prop.LineStyle = myline.LineStyle
                    prop.LineWeight = myline.LineWeight

                Case DataDynamicsType.shape
                    myshape = control
                    prop.BackColor = myshape.BackColor
                    prop.Border = myshape.Border
                    prop.Style = myshape.Style
                    prop.LineColor = myshape.LineColor
                    prop.LineStyle = myshape.LineStyle
                    prop.LineWeight = myshape.LineWeight
                    prop.WidthAsSingle = myshape.Width
                    prop.HeightAsSingle = myshape.Height
            End Select
            PropertyGrid1.Refresh()
        Catch ex As Exception
            MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Objekt Eigenschaften lesen")
        End Try
    End Sub

    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        Splitter2.Enabled = Not Splitter2.Enabled
    End Sub

    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem22.Click
        Panel1.Visible = Not Panel1.Visible

    End Sub
    Private Sub cnt_butbar_position_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cnt_butbar_position.Click
        tlbLayout.Visible = Not tlbLayout.Visible
        ' Only the formatting toggle flips tlbReport.
        cnt_butbar_position.Checked = Not cnt_butbar_position.Checked
    End Sub
    ''' <summary>
    ''' Panel3 and tlbReport are flipped together with the check mark, so their visibility stays
    ''' paired as long as nothing else changes them.
    ''' </summary>
    Private Sub cnt_butbar_formatting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cnt_butbar_formatting.Click
        Panel3.Visible = Not Panel3.Visible
        tlbReport.Visible = Not tlbReport.Visible
        cnt_butbar_formatting.Checked = Not cnt_butbar_formatting.Checked

    End Sub

    Private Sub mnu_templates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_templates.Click
        Designer1.ContextMenu.MergeMenu(cm_tb1)
    End Sub

    Private Sub mnu_export_templates_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_export_templates.Click
        export_template()
    End Sub

    Private Sub mnu_import_template_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_import_template.Click
        import_template()
    End Sub

    Private Sub mnuLoadLayout_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLoadLayout.Click
        import_formular()
    End Sub

#Region "Toolbar"
    ''' <summary>
    ''' Clears the pushed state of every toolbox button, then collects distinct font names, sizes
    ''' and class names from the selected text boxes, labels and check boxes. Finally it decides
    ''' whether each combo shows a value, is blanked, or is disabled.
    ''' </summary>
    Private Sub selChangeReportToolbar()
        Dim s As String
        Dim fonts As ArrayList
        Dim fontsize As ArrayList
        Dim classname As ArrayList

        Dim nextFont As String
        Dim nextFontSize As String
        Dim nextClassName As String

        Dim aTbl As ToolBarButton
        For Each aTbl In tlbARToolbox.Buttons
            aTbl.Pushed = False
        Next


        fonts = New ArrayList
        fontsize = New ArrayList
        classname = New ArrayList

        nextFont = ""
        nextFontSize = ""
        nextClassName = ""

        cnt = Designer1.Selection.Count
        If cnt = 0 Then
            Exit Sub
        End If
        For i = 0 To cnt - 1
            s = Designer1.Selection.Item(i).GetType.ToString
            ' The full type name starts with "DataDynamics", so IndexOf returns a position above 0
            ' for these three types. The Select Case below then requires the exact full name.
            If s.IndexOf("TextBox") > 0 Or s.IndexOf("CheckBox") > 0 Or s.IndexOf("Label") > 0 Then
                Select Case s
                    Case "DataDynamics.ActiveReports.TextBox"
                        nextFont = CType(Designer1.Selection.Item(i), DataDynamics.ActiveReports.TextBox).Font.Name.ToString
                        nextFontSize = CType(Designer1.Selection.Item(i), DataDynamics.ActiveReports.TextBox).Font.Size.ToString
                        nextClassName = CType(Designer1.Selection.Item(i), DataDynamics.ActiveReports.TextBox).ClassName.ToString

                        ' The checks are nested: a size is recorded only when its font is new, and
                        ' a class name only when both font and size are new. For example, two
                        ' Arial labels sized 10 and 12 give fonts = [Arial] and fontsize = ["10"];
                        ' the 12 is skipped because Arial is already present.
                        If fonts.Contains(nextFont) = False Then
                            fonts.Add(nextFont)
                            If fontsize.Contains(nextFontSize) = False Then
                                fontsize.Add(nextFontSize)
                                If classname.Contains(nextClassName) = False Then
                                    classname.Add(nextClassName)
                                End If
                            End If
                        End If

                    Case "DataDynamics.ActiveReports.Label"
                        nextFont = CType(Designer1.Selection.Item(i), DataDynamics.ActiveReports.Label).Font.Name.ToString
                        nextFontSize = CType(Designer1.Selection.Item(i), DataDynamics.ActiveReports.Label).Font.Size.ToString
                        nextClassName = CType(Designer1.Selection.Item(i), DataDynamics.ActiveReports.Label).ClassName.ToString

                        If fonts.Contains(nextFont) = False Then
                            fonts.Add(nextFont)
                            If fontsize.Contains(nextFontSize) = False Then
                                fontsize.Add(nextFontSize)
                                If classname.Contains(nextClassName) = False Then
                                    classname.Add(nextClassName)
                                End If
                            End If
                        End If

                    Case "DataDynamics.ActiveReports.CheckBox"
                        nextFont = CType(Designer1.Selection.Item(i), DataDynamics.ActiveReports.CheckBox).Font.Name
                        ' Font.Size and ClassName are converted implicitly to String here, while
                        ' the other two cases call ToString.
                        nextFontSize = CType(Designer1.Selection.Item(i), DataDynamics.ActiveReports.CheckBox).Font.Size
                        nextClassName = CType(Designer1.Selection.Item(i), DataDynamics.ActiveReports.CheckBox).ClassName

                        If fonts.Contains(nextFont) = False Then
                            fonts.Add(nextFont)
                            If fontsize.Contains(nextFontSize) = False Then
                                fontsize.Add(nextFontSize)
                                If classname.Contains(nextClassName) = False Then
                                    classname.Add(nextClassName)
                                End If
                            End If
                        End If
                End Select
            End If
        Next

        ' cnt counts every selected item, not only text controls. With more than one item selected
        ' and any font found, each combo is blanked but left enabled. With no font found, the
        ' combo is disabled. With one item and one font, its value is shown. For example, a label
        ' plus a line gives cnt = 2 and fonts.Count = 1, so the combo is blanked. All three blocks
        ' test fonts.Count for the multi-selection case.
        If fonts.Count >= 1 AndAlso cnt > 1 Then
            cmbFonts.Text = ""
            cmbFonts.Enabled = True
        ElseIf fonts.Count = 0 Then
            cmbFonts.Text = ""
            cmbFonts.Enabled = False
        ElseIf fonts.Count = 1 Then
            cmbFonts.Text = fonts.Item(0).ToString
            cmbFonts.Enabled = True
        End If

        If fonts.Count >= 1 AndAlso cnt > 1 Then
            cmbFontSize.Text = ""
            cmbFontSize.Enabled = True
        ElseIf fontsize.Count = 0 Then
            cmbFontSize.Text = ""
            cmbFontSize.Enabled = False
        ElseIf fontsize.Count = 1 Then
            cmbFontSize.Text = fontsize.Item(0).ToString
            cmbFontSize.Enabled = True
        End If

        If fonts.Count >= 1 AndAlso cnt > 1 Then
            cmbClassName.Text = ""
            cmbClassName.Enabled = True
        ElseIf classname.Count = 0 Then
            cmbClassName.Text = ""
            cmbClassName.Enabled = False
        ElseIf classname.Count = 1 Then
            cmbClassName.Text = classname.Item(0).ToString
            cmbClassName.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Maps the selection count to a toolbar mode. A single item counts as one control only if its
    ''' base type is neither Section nor Object; for such a single item no branch matches and the
    ''' previous mode stays.
    ''' </summary>
    Private Sub selChangeLayoutToolbar()
        cnt = Designer1.Selection.Count

        If cnt = 0 Then
            setModes(toolbarModes.noControls)

        ElseIf cnt = 1 AndAlso Designer1.Selection.Item(0).GetType.BaseType.ToString <> "DataDynamics.ActiveReports.Section" AndAlso Designer1.Selection.Item(0).GetType.BaseType.ToString <> "System.Object" Then
            setModes(toolbarModes.singleControl)

        ElseIf cnt = 2 Then
            setModes(toolbarModes.twoControls)

        ElseIf cnt > 2 Then
            setModes(toolbarModes.multiControls)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' cnt becomes the last selection index, so it is -1 for an empty selection and 0 for a single
    ''' one. cobjs receives every selected item. pobjs receives wrappers only for recognised types,
    ''' packed by n, so it can be shorter than cobjs.
    ''' </summary>
    Private Sub selChangePropGrid()
        Dim cobjs() As Object
        Dim prop As Object
        Dim pobjs() As Object
        Dim o1 As DataDynamics.ActiveReports.TextBox
        Dim n As Integer

        cnt = Designer1.Selection.Count - 1
        ReDim cobjs(cnt)
        ReDim pobjs(cnt)

        Try
            For i = 0 To Designer1.Selection.Count - 1
                prop = Nothing
                cobjs.SetValue(Designer1.Selection.Item(i), i)
                Select Case db_functions.get_datadynamics_type(Designer1.Selection.Item(i))
                    Case DataDynamicsType.textbox
                        o1 = Designer1.Selection.Item(i)
                        If o1.DataField = "" Then
                            prop = New my_Textbox
                        Else
                            prop = New my_DBField
                        End If
                    Case DataDynamicsType.label
                        prop = New my_Label
                    Case DataDynamicsType.checkbox
                        prop = New my_Checkbox
                    Case DataDynamicsType.picturebox
                        prop = New my_Picture
                    Case DataDynamicsType.shape
                        prop = New my_shape
                    Case DataDynamicsType.line
                        prop = New my_Line
                End Select
                If Not prop Is Nothing Then
                    pobjs.SetValue(prop, n)
                    n += 1
                End If
            Next
            ' With n = 0 this gives pobjs an upper bound of -1, which is an empty array, so the
            ' later assignment still gets a valid array.
            ReDim Preserve pobjs(n - 1)

            If cnt < 0 Then
                Exit Sub
            Else
                ' The last selected item becomes current_control. Its wrapper is rebuilt below,
                ' independent of the one already placed in pobjs.
                current_control = cobjs(Designer1.Selection.Count - 1)
            End If

            If current_control Is Nothing Then
                Exit Sub
            End If

            tb1_properties.Enabled = True

            Select Case db_functions.get_datadynamics_type(current_control)
                Case DataDynamicsType.textbox
                    current_prop = New my_Textbox
                    Dim textb As DataDynamics.ActiveReports.TextBox
                    textb = current_control
                    ' A bound text box gets a my_DBField wrapper instead, and tb1_properties is
                    ' disabled for it.
                    If textb.DataField <> "" Then
                        current_prop = New my_DBField
                        tb1_properties.Enabled = False
                    End If

                Case DataDynamicsType.label
                    current_prop = New my_Label
                Case DataDynamicsType.checkbox
                    current_prop = New my_Checkbox
                Case DataDynamicsType.picturebox
                    current_prop = New my_Picture
                Case DataDynamicsType.shape
                    current_prop = New my_shape
                Case DataDynamicsType.line
                    current_prop = New my_Line
                ' For an unrecognised type, current_control is cleared and the method returns
                ' before either grid is updated, so both grids keep the previous selection.
                Case Else
                    current_control = Nothing
                    Exit Sub
            End Select

            ' A single selection shows current_prop, which set_property then fills with the
            ' control's values. A multi-selection shows the pobjs wrappers, which are not filled
            ' from the controls.
            If cnt = 0 Then
                PropertyGrid1.SelectedObject = current_prop
            Else
                PropertyGrid1.SelectedObjects = pobjs
            End If

            ' pgrid always receives all raw selected items, including types that have no wrapper,
            ' and PropertyGrid1 edits are written back to them.
            pgrid.SelectedObjects = cobjs

            If cnt = 0 Then
                set_property(current_control, current_prop)
            End If

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message & ": " & ex.StackTrace & ": " & ex.StackTrace, _
            "Selection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub inspect_attributes(ByVal selectedControls As Object)
    End Sub

    ''' <summary>
    ''' Makes the clicked button the only pushed one. The "Pointer" tag clears
    ''' Designer1.ToolBoxItem; any other tag string becomes the item to place. A button without a
    ''' Tag would make ToString throw.
    ''' </summary>
    Private Sub tlbARToolbox_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbARToolbox.ButtonClick
        Dim ClickedBtn As ToolBarButton
        Dim aTbl As ToolBarButton
        For Each aTbl In tlbARToolbox.Buttons
            aTbl.Pushed = False
        Next

        ClickedBtn = e.Button
        ClickedBtn.Pushed = True

        If e.Button.Tag.ToString <> "Pointer" Then
            Designer1.ToolBoxItem = e.Button.Tag.ToString
        Else
            Designer1.ToolBoxItem = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Forwards the button's Tag string together with the event arguments to executeReportAction.
    ''' </summary>
    Private Sub tlbReport_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbReport.ButtonClick
        executeReportAction(e.Button.Tag.ToString, e)
    End Sub

End Class
