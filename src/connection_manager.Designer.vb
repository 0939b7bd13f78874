Partial Public Class connection_manager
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

    Friend WithEvents txb_servername As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txb_userid As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txb_password As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txb_database As System.Windows.Forms.TextBox
    Friend WithEvents btn_test_connection As System.Windows.Forms.Button
    Friend WithEvents btn_save_connection As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txb_connection_name As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txb_servername = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txb_userid = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txb_password = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txb_database = New System.Windows.Forms.TextBox
        Me.btn_test_connection = New System.Windows.Forms.Button
        Me.btn_save_connection = New System.Windows.Forms.Button
        Me.btn_cancel = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.txb_connection_name = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'txb_servername
        '
        Me.txb_servername.Location = New System.Drawing.Point(120, 40)
        Me.txb_servername.Name = "txb_servername"
        Me.txb_servername.Size = New System.Drawing.Size(152, 20)
        Me.txb_servername.TabIndex = 1
        Me.txb_servername.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Server Name:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 24)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Userid:"
        '
        'txb_userid
        '
        Me.txb_userid.Location = New System.Drawing.Point(120, 72)
        Me.txb_userid.Name = "txb_userid"
        Me.txb_userid.Size = New System.Drawing.Size(152, 20)
        Me.txb_userid.TabIndex = 2
        Me.txb_userid.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 24)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Password:"
        '
        'txb_password
        '
        Me.txb_password.Location = New System.Drawing.Point(120, 104)
        Me.txb_password.Name = "txb_password"
        Me.txb_password.Size = New System.Drawing.Size(152, 20)
        Me.txb_password.TabIndex = 3
        Me.txb_password.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 136)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 24)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Datenbank:"
        '
        'txb_database
        '
        Me.txb_database.Location = New System.Drawing.Point(120, 136)
        Me.txb_database.Name = "txb_database"
        Me.txb_database.Size = New System.Drawing.Size(152, 20)
        Me.txb_database.TabIndex = 4
        Me.txb_database.Text = ""
        '
        'btn_test_connection
        '
        Me.btn_test_connection.Enabled = False
        Me.btn_test_connection.Location = New System.Drawing.Point(8, 200)
        Me.btn_test_connection.Name = "btn_test_connection"
        Me.btn_test_connection.Size = New System.Drawing.Size(112, 40)
        Me.btn_test_connection.TabIndex = 5
        Me.btn_test_connection.Text = "Verbindung Überprufung"
        '
        'btn_save_connection
        '
        Me.btn_save_connection.Location = New System.Drawing.Point(136, 200)
        Me.btn_save_connection.Name = "btn_save_connection"
        Me.btn_save_connection.Size = New System.Drawing.Size(112, 40)
        Me.btn_save_connection.TabIndex = 6
        Me.btn_save_connection.Text = "Verbindung Speichern"
        '
        'btn_cancel
        '
        Me.btn_cancel.Location = New System.Drawing.Point(392, 200)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(112, 40)
        Me.btn_cancel.TabIndex = 7
        Me.btn_cancel.Text = "Abbrechen"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 24)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Verbindung Name:"
        '
        'txb_connection_name
        '
        Me.txb_connection_name.Location = New System.Drawing.Point(120, 8)
        Me.txb_connection_name.Name = "txb_connection_name"
        Me.txb_connection_name.Size = New System.Drawing.Size(152, 20)
        Me.txb_connection_name.TabIndex = 0
        Me.txb_connection_name.Text = ""
        '
        'connection_manager
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(512, 245)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txb_connection_name)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_save_connection)
        Me.Controls.Add(Me.btn_test_connection)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txb_database)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txb_password)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txb_userid)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txb_servername)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "connection_manager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Datenbank Schnittstellen Manager"
        Me.ResumeLayout(False)

    End Sub

End Class
