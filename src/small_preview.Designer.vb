Partial Public Class small_preview
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang zum Bereinigen der Komponentenliste.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist nur mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    Friend WithEvents Viewer1 As DataDynamics.ActiveReports.Viewer.Viewer
    Friend WithEvents Lx As System.Windows.Forms.Label
    Friend WithEvents Ly As System.Windows.Forms.Label
    Friend WithEvents tr_x As System.Windows.Forms.TrackBar
    Friend WithEvents tr_y As System.Windows.Forms.TrackBar
    Friend WithEvents tr_z As System.Windows.Forms.TrackBar
    Friend WithEvents Lz As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Viewer1 = New DataDynamics.ActiveReports.Viewer.Viewer
        Me.Lx = New System.Windows.Forms.Label
        Me.Ly = New System.Windows.Forms.Label
        Me.tr_x = New System.Windows.Forms.TrackBar
        Me.tr_y = New System.Windows.Forms.TrackBar
        Me.tr_z = New System.Windows.Forms.TrackBar
        Me.Lz = New System.Windows.Forms.Label
        CType(Me.tr_x, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tr_y, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tr_z, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Viewer1
        '
        Me.Viewer1.BackColor = System.Drawing.SystemColors.Control
        Me.Viewer1.Location = New System.Drawing.Point(8, 8)
        Me.Viewer1.Name = "Viewer1"
        Me.Viewer1.ReportViewer.CurrentPage = 0
        Me.Viewer1.ReportViewer.MultiplePageCols = 1
        Me.Viewer1.ReportViewer.MultiplePageRows = 1
        Me.Viewer1.ReportViewer.Zoom = 0.3!
        Me.Viewer1.Size = New System.Drawing.Size(456, 448)
        Me.Viewer1.TabIndex = 0
        Me.Viewer1.TableOfContents.Text = "Contents"
        Me.Viewer1.TableOfContents.Width = 200
        Me.Viewer1.Toolbar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Viewer1.Toolbar.Visible = False
        '
        'Lx
        '
        Me.Lx.Location = New System.Drawing.Point(16, 472)
        Me.Lx.Name = "Lx"
        Me.Lx.Size = New System.Drawing.Size(176, 23)
        Me.Lx.TabIndex = 1
        Me.Lx.Text = "Label1"
        '
        'Ly
        '
        Me.Ly.Location = New System.Drawing.Point(200, 472)
        Me.Ly.Name = "Ly"
        Me.Ly.Size = New System.Drawing.Size(168, 23)
        Me.Ly.TabIndex = 2
        Me.Ly.Text = "Label2"
        '
        'tr_x
        '
        Me.tr_x.Location = New System.Drawing.Point(8, 504)
        Me.tr_x.Maximum = 100
        Me.tr_x.Minimum = -100
        Me.tr_x.Name = "tr_x"
        Me.tr_x.Size = New System.Drawing.Size(184, 42)
        Me.tr_x.TabIndex = 3
        Me.tr_x.Value = 60
        '
        'tr_y
        '
        Me.tr_y.Location = New System.Drawing.Point(200, 504)
        Me.tr_y.Maximum = 100
        Me.tr_y.Minimum = -100
        Me.tr_y.Name = "tr_y"
        Me.tr_y.Size = New System.Drawing.Size(184, 42)
        Me.tr_y.TabIndex = 4
        Me.tr_y.Value = 30
        '
        'tr_z
        '
        Me.tr_z.Location = New System.Drawing.Point(480, 288)
        Me.tr_z.Maximum = 100
        Me.tr_z.Minimum = 1
        Me.tr_z.Name = "tr_z"
        Me.tr_z.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tr_z.Size = New System.Drawing.Size(42, 184)
        Me.tr_z.TabIndex = 5
        Me.tr_z.Value = 30
        '
        'Lz
        '
        Me.Lz.Location = New System.Drawing.Point(488, 248)
        Me.Lz.Name = "Lz"
        Me.Lz.Size = New System.Drawing.Size(32, 32)
        Me.Lz.TabIndex = 6
        Me.Lz.Text = "Label1"
        '
        'small_preview
        '
        Me.Controls.Add(Me.Lz)
        Me.Controls.Add(Me.tr_z)
        Me.Controls.Add(Me.tr_y)
        Me.Controls.Add(Me.tr_x)
        Me.Controls.Add(Me.Ly)
        Me.Controls.Add(Me.Lx)
        Me.Controls.Add(Me.Viewer1)
        Me.Name = "small_preview"
        Me.Size = New System.Drawing.Size(536, 552)
        CType(Me.tr_x, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tr_y, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tr_z, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
