Option Strict Off
Option Explicit On 
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Login
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    'Hierbei handelt es sich um eine Methode, die vom Windows Form-Designer
    'benötigt wird. Es erlaubt Ihnen, andere Methoden von mir aus zu bearbeiten.
    Friend WithEvents cmb_users As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btn_login As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_kennwort As System.Windows.Forms.TextBox
    Friend WithEvents txt_kurzname As System.Windows.Forms.TextBox
    Friend WithEvents btn_close As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Login))
        Me.cmb_users = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btn_login = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txt_kennwort = New System.Windows.Forms.TextBox
        Me.txt_kurzname = New System.Windows.Forms.TextBox
        Me.btn_close = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmb_users
        '
        Me.cmb_users.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_users.Location = New System.Drawing.Point(8, 96)
        Me.cmb_users.Name = "cmb_users"
        Me.cmb_users.Size = New System.Drawing.Size(48, 21)
        Me.cmb_users.Sorted = True
        Me.cmb_users.TabIndex = 0
        Me.cmb_users.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 23)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Benutzer"
        '
        'btn_login
        '
        Me.btn_login.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_login.Location = New System.Drawing.Point(184, 88)
        Me.btn_login.Name = "btn_login"
        Me.btn_login.Size = New System.Drawing.Size(80, 24)
        Me.btn_login.TabIndex = 2
        Me.btn_login.Text = "OK"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 23)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Kennwort"
        '
        'txt_kennwort
        '
        Me.txt_kennwort.Location = New System.Drawing.Point(104, 54)
        Me.txt_kennwort.Name = "txt_kennwort"
        Me.txt_kennwort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_kennwort.Size = New System.Drawing.Size(248, 20)
        Me.txt_kennwort.TabIndex = 2
        Me.txt_kennwort.Text = ""
        '
        'txt_kurzname
        '
        Me.txt_kurzname.Location = New System.Drawing.Point(104, 14)
        Me.txt_kurzname.Name = "txt_kurzname"
        Me.txt_kurzname.Size = New System.Drawing.Size(248, 20)
        Me.txt_kurzname.TabIndex = 1
        Me.txt_kurzname.Text = ""
        '
        'btn_close
        '
        Me.btn_close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_close.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_close.Location = New System.Drawing.Point(272, 88)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Size = New System.Drawing.Size(80, 24)
        Me.btn_close.TabIndex = 6
        Me.btn_close.Text = "Abbrechen"
        '
        'Login
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btn_close
        Me.ClientSize = New System.Drawing.Size(362, 119)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.txt_kurzname)
        Me.Controls.Add(Me.txt_kennwort)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btn_login)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmb_users)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Login"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dortebex Berichte Anmeldung"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
