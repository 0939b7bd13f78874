Partial Public Class frm_update
    Inherits System.Windows.Forms.Form
#Region " Vom Windows Form Designer generierter Code "

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

    End Sub

    'Die Form überschreibt den Löschvorgang der Basisklasse, um Komponenten zu bereinigen.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbl_str_from As System.Windows.Forms.Label
    Friend WithEvents lbl_str_to As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbl_cont_to As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbl_cont_from As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmd_cancel As System.Windows.Forms.Button
    Friend WithEvents log_list As System.Windows.Forms.TextBox
    Friend WithEvents Log_list2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmd_details As System.Windows.Forms.Button
    'Erforderlich für den Windows Form-Designer
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm_update))
        Me.Label1 = New System.Windows.Forms.Label
        Me.lbl_str_from = New System.Windows.Forms.Label
        Me.lbl_str_to = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lbl_cont_to = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lbl_cont_from = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmd_cancel = New System.Windows.Forms.Button
        Me.log_list = New System.Windows.Forms.TextBox
        Me.Log_list2 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmd_details = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Struktur update von Version: "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_str_from
        '
        Me.lbl_str_from.BackColor = System.Drawing.Color.White
        Me.lbl_str_from.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_str_from.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_str_from.ForeColor = System.Drawing.Color.Black
        Me.lbl_str_from.Location = New System.Drawing.Point(176, 40)
        Me.lbl_str_from.Name = "lbl_str_from"
        Me.lbl_str_from.Size = New System.Drawing.Size(40, 16)
        Me.lbl_str_from.TabIndex = 1
        Me.lbl_str_from.Text = "1"
        Me.lbl_str_from.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_str_to
        '
        Me.lbl_str_to.BackColor = System.Drawing.Color.White
        Me.lbl_str_to.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_str_to.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_str_to.ForeColor = System.Drawing.Color.Black
        Me.lbl_str_to.Location = New System.Drawing.Point(312, 40)
        Me.lbl_str_to.Name = "lbl_str_to"
        Me.lbl_str_to.Size = New System.Drawing.Size(40, 16)
        Me.lbl_str_to.TabIndex = 3
        Me.lbl_str_to.Text = "1"
        Me.lbl_str_to.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(224, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "nach Version: "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_cont_to
        '
        Me.lbl_cont_to.BackColor = System.Drawing.Color.White
        Me.lbl_cont_to.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_cont_to.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_cont_to.ForeColor = System.Drawing.Color.Black
        Me.lbl_cont_to.Location = New System.Drawing.Point(312, 72)
        Me.lbl_cont_to.Name = "lbl_cont_to"
        Me.lbl_cont_to.Size = New System.Drawing.Size(40, 16)
        Me.lbl_cont_to.TabIndex = 7
        Me.lbl_cont_to.Text = "1"
        Me.lbl_cont_to.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(224, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "nach Version: "
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_cont_from
        '
        Me.lbl_cont_from.BackColor = System.Drawing.Color.White
        Me.lbl_cont_from.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_cont_from.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_cont_from.ForeColor = System.Drawing.Color.Black
        Me.lbl_cont_from.Location = New System.Drawing.Point(176, 72)
        Me.lbl_cont_from.Name = "lbl_cont_from"
        Me.lbl_cont_from.Size = New System.Drawing.Size(40, 16)
        Me.lbl_cont_from.TabIndex = 5
        Me.lbl_cont_from.Text = "1"
        Me.lbl_cont_from.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(152, 16)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Inhalt update von Version: "
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmd_cancel
        '
        Me.cmd_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_cancel.Location = New System.Drawing.Point(400, 104)
        Me.cmd_cancel.Name = "cmd_cancel"
        Me.cmd_cancel.Size = New System.Drawing.Size(80, 24)
        Me.cmd_cancel.TabIndex = 10
        Me.cmd_cancel.Text = "Schließen"
        Me.cmd_cancel.Visible = False
        '
        'log_list
        '
        Me.log_list.AcceptsReturn = True
        Me.log_list.Location = New System.Drawing.Point(8, 136)
        Me.log_list.Multiline = True
        Me.log_list.Name = "log_list"
        Me.log_list.ReadOnly = True
        Me.log_list.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.log_list.Size = New System.Drawing.Size(472, 104)
        Me.log_list.TabIndex = 11
        Me.log_list.Text = ""
        '
        'Log_list2
        '
        Me.Log_list2.AcceptsReturn = True
        Me.Log_list2.Location = New System.Drawing.Point(8, 256)
        Me.Log_list2.Multiline = True
        Me.Log_list2.Name = "Log_list2"
        Me.Log_list2.ReadOnly = True
        Me.Log_list2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Log_list2.Size = New System.Drawing.Size(472, 104)
        Me.Log_list2.TabIndex = 12
        Me.Log_list2.Text = ""
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(472, 16)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Starke Berichte Update - Bitte haben Sie etwas Geduld"
        '
        'cmd_details
        '
        Me.cmd_details.Location = New System.Drawing.Point(304, 104)
        Me.cmd_details.Name = "cmd_details"
        Me.cmd_details.Size = New System.Drawing.Size(80, 24)
        Me.cmd_details.TabIndex = 14
        Me.cmd_details.Text = "Details"
        Me.cmd_details.Visible = False
        '
        'frm_update
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(490, 135)
        Me.Controls.Add(Me.cmd_details)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Log_list2)
        Me.Controls.Add(Me.log_list)
        Me.Controls.Add(Me.cmd_cancel)
        Me.Controls.Add(Me.lbl_cont_to)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lbl_cont_from)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lbl_str_to)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lbl_str_from)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_update"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Starke Berichte Update"
        Me.ControlBox = False
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
