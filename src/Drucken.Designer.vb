Partial Class Drucken
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btn_1 As System.Windows.Forms.Button
    Friend WithEvents btn_2 As System.Windows.Forms.Button
    Friend WithEvents btn_3 As System.Windows.Forms.Button
    Friend WithEvents btn_4 As System.Windows.Forms.Button
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btn_7 As System.Windows.Forms.Button
    Friend WithEvents btn_6 As System.Windows.Forms.Button
    Friend WithEvents btn_5 As System.Windows.Forms.Button
    Friend WithEvents btn_9 As System.Windows.Forms.Button
    Friend WithEvents btn_8 As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents cmd_abbrechen As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Drucken))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btn_4 = New System.Windows.Forms.Button()
        Me.btn_3 = New System.Windows.Forms.Button()
        Me.btn_2 = New System.Windows.Forms.Button()
        Me.btn_1 = New System.Windows.Forms.Button()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btn_7 = New System.Windows.Forms.Button()
        Me.btn_6 = New System.Windows.Forms.Button()
        Me.btn_5 = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btn_9 = New System.Windows.Forms.Button()
        Me.btn_8 = New System.Windows.Forms.Button()
        Me.cmd_abbrechen = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Anchor = (CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.Label1.Font = New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(394, 96)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Label1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.btn_4)
        Me.Panel1.Controls.Add(Me.btn_3)
        Me.Panel1.Controls.Add(Me.btn_2)
        Me.Panel1.Controls.Add(Me.btn_1)
        Me.Panel1.Location = New System.Drawing.Point(8, 108)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(128, 200)
        Me.Panel1.TabIndex = 1
        Me.Panel1.Visible = False
        '
        'btn_4
        '
        Me.btn_4.Anchor = (CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.btn_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_4.Location = New System.Drawing.Point(16, 152)
        Me.btn_4.Name = "btn_4"
        Me.btn_4.Size = New System.Drawing.Size(96, 40)
        Me.btn_4.TabIndex = 3
        Me.btn_4.Tag = "4"
        Me.btn_4.Text = "Abbrechen"
        '
        'btn_3
        '
        Me.btn_3.Anchor = (CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.btn_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_3.Location = New System.Drawing.Point(16, 104)
        Me.btn_3.Name = "btn_3"
        Me.btn_3.Size = New System.Drawing.Size(96, 40)
        Me.btn_3.TabIndex = 2
        Me.btn_3.Tag = "3"
        Me.btn_3.Text = "Freigeben und Drucken"
        '
        'btn_2
        '
        Me.btn_2.Anchor = (CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.btn_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_2.Location = New System.Drawing.Point(16, 56)
        Me.btn_2.Name = "btn_2"
        Me.btn_2.Size = New System.Drawing.Size(96, 40)
        Me.btn_2.TabIndex = 1
        Me.btn_2.Tag = "2"
        Me.btn_2.Text = "Zur Korrektur freigeben und Drucken ZUR KORREKTUR"
        '
        'btn_1
        '
        Me.btn_1.Anchor = (CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.btn_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_1.Location = New System.Drawing.Point(16, 8)
        Me.btn_1.Name = "btn_1"
        Me.btn_1.Size = New System.Drawing.Size(96, 40)
        Me.btn_1.TabIndex = 0
        Me.btn_1.Tag = "1"
        Me.btn_1.Text = "Drucken In Bearbeitung"
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(410, 3)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.btn_7)
        Me.Panel2.Controls.Add(Me.btn_6)
        Me.Panel2.Controls.Add(Me.btn_5)
        Me.Panel2.Location = New System.Drawing.Point(152, 108)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(120, 200)
        Me.Panel2.TabIndex = 3
        Me.Panel2.Visible = False
        '
        'btn_7
        '
        Me.btn_7.Anchor = (CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.btn_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_7.Location = New System.Drawing.Point(16, 108)
        Me.btn_7.Name = "btn_7"
        Me.btn_7.Size = New System.Drawing.Size(88, 40)
        Me.btn_7.TabIndex = 3
        Me.btn_7.Tag = "7"
        Me.btn_7.Text = "Abbrechen"
        '
        'btn_6
        '
        Me.btn_6.Anchor = (CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.btn_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_6.Location = New System.Drawing.Point(16, 60)
        Me.btn_6.Name = "btn_6"
        Me.btn_6.Size = New System.Drawing.Size(88, 40)
        Me.btn_6.TabIndex = 2
        Me.btn_6.Tag = "6"
        Me.btn_6.Text = "Freigeben und Drucken"
        '
        'btn_5
        '
        Me.btn_5.Anchor = (CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.btn_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_5.Location = New System.Drawing.Point(16, 8)
        Me.btn_5.Name = "btn_5"
        Me.btn_5.Size = New System.Drawing.Size(88, 40)
        Me.btn_5.TabIndex = 0
        Me.btn_5.Tag = "5"
        Me.btn_5.Text = "Drucken ZUR KORREKTUR"
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType(0, System.Windows.Forms.AnchorStyles)
        Me.Panel4.Controls.Add(Me.btn_9)
        Me.Panel4.Controls.Add(Me.btn_8)
        Me.Panel4.Location = New System.Drawing.Point(288, 108)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(112, 200)
        Me.Panel4.TabIndex = 4
        Me.Panel4.Visible = False
        '
        'btn_9
        '
        Me.btn_9.Anchor = (CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.btn_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_9.Location = New System.Drawing.Point(16, 56)
        Me.btn_9.Name = "btn_9"
        Me.btn_9.Size = New System.Drawing.Size(80, 40)
        Me.btn_9.TabIndex = 3
        Me.btn_9.Tag = "9"
        Me.btn_9.Text = "Abbrechen"
        '
        'btn_8
        '
        Me.btn_8.Anchor = (CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.btn_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_8.Location = New System.Drawing.Point(16, 8)
        Me.btn_8.Name = "btn_8"
        Me.btn_8.Size = New System.Drawing.Size(80, 40)
        Me.btn_8.TabIndex = 0
        Me.btn_8.Tag = "8"
        Me.btn_8.Text = "Ja"
        '
        'cmd_abbrechen
        '
        Me.cmd_abbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_abbrechen.Location = New System.Drawing.Point(160, 384)
        Me.cmd_abbrechen.Name = "cmd_abbrechen"
        Me.cmd_abbrechen.Size = New System.Drawing.Size(80, 24)
        Me.cmd_abbrechen.TabIndex = 5
        Me.cmd_abbrechen.Text = "Abbrechen"
        Me.cmd_abbrechen.Visible = False
        '
        'Drucken
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmd_abbrechen
        Me.ClientSize = New System.Drawing.Size(410, 319)
        Me.Controls.Add(Me.cmd_abbrechen)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Drucken"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bericht drucken"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
