''' <summary>
''' A borderless start window showing the product name, the version with an optional database
''' version, and the licence state. After Load it closes itself through a 2.5-second timer. If
''' no_timer was set before showing, it instead becomes a fixed Info dialog with a visible OK
''' button.
''' </summary>
Public Class splash
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only read in Load, so it must be set before the form is shown.
    ''' </summary>
    Public no_timer As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lbl_product As System.Windows.Forms.Label
    Friend WithEvents lbl_version As System.Windows.Forms.Label
    Friend WithEvents lbl_lizenz As System.Windows.Forms.Label
    Friend WithEvents cmd_ok As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lbl_product = New System.Windows.Forms.Label
        Me.lbl_version = New System.Windows.Forms.Label
        Me.lbl_lizenz = New System.Windows.Forms.Label
        Me.cmd_ok = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lbl_product
        '
        Me.lbl_product.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_product.Location = New System.Drawing.Point(16, 24)
        Me.lbl_product.Name = "lbl_product"
        Me.lbl_product.Size = New System.Drawing.Size(368, 40)
        Me.lbl_product.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_version
        '
        Me.lbl_version.Location = New System.Drawing.Point(16, 80)
        Me.lbl_version.Name = "lbl_version"
        Me.lbl_version.Size = New System.Drawing.Size(368, 20)
        Me.lbl_version.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_lizenz
        '
        Me.lbl_lizenz.Location = New System.Drawing.Point(16, 104)
        Me.lbl_lizenz.Name = "lbl_lizenz"
        Me.lbl_lizenz.Size = New System.Drawing.Size(368, 20)
        Me.lbl_lizenz.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmd_ok
        '
        Me.cmd_ok.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmd_ok.Location = New System.Drawing.Point(160, 136)
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.Size = New System.Drawing.Size(80, 24)
        Me.cmd_ok.Text = "OK"
        Me.cmd_ok.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 2500
        '
        'splash
        '
        Me.AcceptButton = Me.cmd_ok
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(400, 176)
        Me.Controls.Add(Me.lbl_product)
        Me.Controls.Add(Me.lbl_version)
        Me.Controls.Add(Me.lbl_lizenz)
        Me.Controls.Add(Me.cmd_ok)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "splash"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
    End Sub

    Private Sub splash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lbl_product.Text = WSS.ProductName
        lbl_version.Text = "Version " & Application.ProductVersion
        If WSS.UPD.version_db <> "" Then lbl_version.Text &= " - Datenbank " & WSS.UPD.version_db
        ' Demo takes precedence over licensed, which takes precedence over internal.
        If WSS.demo_version Then
            lbl_lizenz.Text = "Demoversion"
        ElseIf Lizenzierung.licensed Then
            lbl_lizenz.Text = "Lizenzierte Version"
        Else
            lbl_lizenz.Text = "Interne Version"
        End If
        If no_timer Then
            Me.Text = "Info"
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            cmd_ok.Visible = True
        Else
            Timer1.Start()
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stopped first so the tick cannot fire again while the form is closing.
        Timer1.Stop()
        Me.Close()
    End Sub
End Class
