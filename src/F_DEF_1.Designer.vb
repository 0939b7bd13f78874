<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_DEF_1
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents cmb_behaviour As System.Windows.Forms.ComboBox
    Friend WithEvents txt_titel As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents txt_inhalt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents check_wert As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmb_behaviour = New System.Windows.Forms.ComboBox
        Me.txt_titel = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txt_inhalt = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.check_wert = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'cmb_behaviour
        '
        Me.cmb_behaviour.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmb_behaviour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_behaviour.Items.AddRange(New Object() {"Frei", "Optional", "Pflicht"})
        Me.cmb_behaviour.Location = New System.Drawing.Point(8, 40)
        Me.cmb_behaviour.Name = "cmb_behaviour"
        Me.cmb_behaviour.Size = New System.Drawing.Size(216, 21)
        Me.cmb_behaviour.TabIndex = 0
        '
        'txt_titel
        '
        Me.txt_titel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_titel.Location = New System.Drawing.Point(8, 104)
        Me.txt_titel.MaxLength = 100
        Me.txt_titel.Name = "txt_titel"
        Me.txt_titel.Size = New System.Drawing.Size(216, 20)
        Me.txt_titel.TabIndex = 1
        Me.txt_titel.Text = "TextBox1"
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(216, 24)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Titel"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 144)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(216, 24)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Inhalt / Wert"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txt_inhalt
        '
        Me.txt_inhalt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_inhalt.Location = New System.Drawing.Point(8, 168)
        Me.txt_inhalt.MaxLength = 0
        Me.txt_inhalt.Multiline = True
        Me.txt_inhalt.Name = "txt_inhalt"
        Me.txt_inhalt.Size = New System.Drawing.Size(216, 56)
        Me.txt_inhalt.TabIndex = 3
        Me.txt_inhalt.Text = "Inhalt"
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(216, 24)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Frei / Optional / Pflicht"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'check_wert
        '
        Me.check_wert.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.check_wert.Location = New System.Drawing.Point(8, 168)
        Me.check_wert.Name = "check_wert"
        Me.check_wert.Size = New System.Drawing.Size(216, 32)
        Me.check_wert.TabIndex = 6
        Me.check_wert.Text = "Ja/Nein"
        '
        'F_DEF_1
        '
        Me.Controls.Add(Me.check_wert)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txt_inhalt)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txt_titel)
        Me.Controls.Add(Me.cmb_behaviour)
        Me.Name = "F_DEF_1"
        Me.Size = New System.Drawing.Size(232, 232)
        Me.ResumeLayout(False)

    End Sub

End Class
