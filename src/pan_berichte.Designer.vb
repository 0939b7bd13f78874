Partial Class pan_berichte
	Inherits System.Windows.Forms.UserControl

	'UserControl overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

    Friend WithEvents lbl_berichte_author As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lbl_berichte_freigabedatum As System.Windows.Forms.Label
    Friend WithEvents lbl_berichte_doctor As System.Windows.Forms.Label
    Friend WithEvents lbl_berichte_patient As System.Windows.Forms.Label
    Friend WithEvents lbl_berichte_fachbereit As System.Windows.Forms.Label
    Friend WithEvents lbl_berichte_zugrund As System.Windows.Forms.Label
    Friend WithEvents lbl_berichte_datum As System.Windows.Forms.Label
    Friend WithEvents lbl_berichte_status As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbl_berichte_name As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.lbl_berichte_author = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.lbl_berichte_freigabedatum = New System.Windows.Forms.Label
        Me.lbl_berichte_doctor = New System.Windows.Forms.Label
        Me.lbl_berichte_patient = New System.Windows.Forms.Label
        Me.lbl_berichte_fachbereit = New System.Windows.Forms.Label
        Me.lbl_berichte_zugrund = New System.Windows.Forms.Label
        Me.lbl_berichte_datum = New System.Windows.Forms.Label
        Me.lbl_berichte_status = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lbl_berichte_name = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lbl_berichte_author
        '
        Me.lbl_berichte_author.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_berichte_author.Location = New System.Drawing.Point(448, 40)
        Me.lbl_berichte_author.Name = "lbl_berichte_author"
        Me.lbl_berichte_author.Size = New System.Drawing.Size(184, 24)
        Me.lbl_berichte_author.TabIndex = 40
        Me.lbl_berichte_author.Text = "Autor:"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(368, 40)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(72, 24)
        Me.Label15.TabIndex = 39
        Me.Label15.Text = "Autor:"
        '
        'lbl_berichte_freigabedatum
        '
        Me.lbl_berichte_freigabedatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_berichte_freigabedatum.Location = New System.Drawing.Point(120, 168)
        Me.lbl_berichte_freigabedatum.Name = "lbl_berichte_freigabedatum"
        Me.lbl_berichte_freigabedatum.Size = New System.Drawing.Size(112, 24)
        Me.lbl_berichte_freigabedatum.TabIndex = 38
        Me.lbl_berichte_freigabedatum.Text = "Freigabedatum:"
        '
        'lbl_berichte_doctor
        '
        Me.lbl_berichte_doctor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_berichte_doctor.Location = New System.Drawing.Point(448, 136)
        Me.lbl_berichte_doctor.Name = "lbl_berichte_doctor"
        Me.lbl_berichte_doctor.Size = New System.Drawing.Size(184, 24)
        Me.lbl_berichte_doctor.TabIndex = 37
        Me.lbl_berichte_doctor.Text = "Addressat:"
        '
        'lbl_berichte_patient
        '
        Me.lbl_berichte_patient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_berichte_patient.Location = New System.Drawing.Point(120, 136)
        Me.lbl_berichte_patient.Name = "lbl_berichte_patient"
        Me.lbl_berichte_patient.Size = New System.Drawing.Size(240, 24)
        Me.lbl_berichte_patient.TabIndex = 36
        Me.lbl_berichte_patient.Text = "Patient:"
        '
        'lbl_berichte_fachbereit
        '
        Me.lbl_berichte_fachbereit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_berichte_fachbereit.Location = New System.Drawing.Point(448, 104)
        Me.lbl_berichte_fachbereit.Name = "lbl_berichte_fachbereit"
        Me.lbl_berichte_fachbereit.Size = New System.Drawing.Size(104, 24)
        Me.lbl_berichte_fachbereit.TabIndex = 35
        Me.lbl_berichte_fachbereit.Text = "Fachbereich:"
        '
        'lbl_berichte_zugrund
        '
        Me.lbl_berichte_zugrund.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_berichte_zugrund.Location = New System.Drawing.Point(120, 104)
        Me.lbl_berichte_zugrund.Name = "lbl_berichte_zugrund"
        Me.lbl_berichte_zugrund.Size = New System.Drawing.Size(240, 24)
        Me.lbl_berichte_zugrund.TabIndex = 34
        Me.lbl_berichte_zugrund.Text = "Zugrund"
        '
        'lbl_berichte_datum
        '
        Me.lbl_berichte_datum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_berichte_datum.Location = New System.Drawing.Point(448, 72)
        Me.lbl_berichte_datum.Name = "lbl_berichte_datum"
        Me.lbl_berichte_datum.Size = New System.Drawing.Size(184, 24)
        Me.lbl_berichte_datum.TabIndex = 33
        Me.lbl_berichte_datum.Text = "Datum"
        '
        'lbl_berichte_status
        '
        Me.lbl_berichte_status.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_berichte_status.Location = New System.Drawing.Point(88, 72)
        Me.lbl_berichte_status.Name = "lbl_berichte_status"
        Me.lbl_berichte_status.Size = New System.Drawing.Size(136, 24)
        Me.lbl_berichte_status.TabIndex = 32
        Me.lbl_berichte_status.Text = "Status:"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 168)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(112, 24)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "Freigabedatum:"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(368, 136)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 24)
        Me.Label10.TabIndex = 30
        Me.Label10.Text = "Addressat:"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 136)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 24)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "Patient:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(368, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 24)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Fachbereich:"
        '
        'lbl_berichte_name
        '
        Me.lbl_berichte_name.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_berichte_name.Location = New System.Drawing.Point(88, 40)
        Me.lbl_berichte_name.Name = "lbl_berichte_name"
        Me.lbl_berichte_name.Size = New System.Drawing.Size(224, 24)
        Me.lbl_berichte_name.TabIndex = 27
        Me.lbl_berichte_name.Text = "bericht name"
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(568, 24)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Bericht Eigenschaften"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(112, 24)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "zugrund. Formular:"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(368, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 24)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "Erst. datum:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 24)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "Status:"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 24)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Name:"
        '
        'pan_berichte
        '
        Me.Controls.Add(Me.lbl_berichte_author)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.lbl_berichte_freigabedatum)
        Me.Controls.Add(Me.lbl_berichte_doctor)
        Me.Controls.Add(Me.lbl_berichte_patient)
        Me.Controls.Add(Me.lbl_berichte_fachbereit)
        Me.Controls.Add(Me.lbl_berichte_zugrund)
        Me.Controls.Add(Me.lbl_berichte_datum)
        Me.Controls.Add(Me.lbl_berichte_status)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lbl_berichte_name)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Name = "pan_berichte"
        Me.Size = New System.Drawing.Size(632, 424)
        Me.ResumeLayout(False)

    End Sub

End Class
