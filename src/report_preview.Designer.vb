Partial Class Report_Preview
#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
    Friend WithEvents icon_berichte As System.Windows.Forms.NotifyIcon
    Friend WithEvents icon_formular As System.Windows.Forms.NotifyIcon
    Friend WithEvents pic_watermark As System.Windows.Forms.PictureBox
    Public WithEvents Viewer1 As DataDynamics.ActiveReports.Viewer.Viewer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Report_Preview))
        Me.Viewer1 = New DataDynamics.ActiveReports.Viewer.Viewer
        Me.icon_berichte = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.icon_formular = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.pic_watermark = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'Viewer1
        '
        Me.Viewer1.AccessibleDescription = resources.GetString("Viewer1.AccessibleDescription")
        Me.Viewer1.AccessibleName = resources.GetString("Viewer1.AccessibleName")
        Me.Viewer1.Anchor = CType(resources.GetObject("Viewer1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Viewer1.AutoScroll = CType(resources.GetObject("Viewer1.AutoScroll"), Boolean)
        Me.Viewer1.AutoScrollMargin = CType(resources.GetObject("Viewer1.AutoScrollMargin"), System.Drawing.Size)
        Me.Viewer1.AutoScrollMinSize = CType(resources.GetObject("Viewer1.AutoScrollMinSize"), System.Drawing.Size)
        Me.Viewer1.BackColor = System.Drawing.SystemColors.Control
        Me.Viewer1.BackgroundImage = CType(resources.GetObject("Viewer1.BackgroundImage"), System.Drawing.Image)
        Me.Viewer1.Dock = CType(resources.GetObject("Viewer1.Dock"), System.Windows.Forms.DockStyle)
        Me.Viewer1.Enabled = CType(resources.GetObject("Viewer1.Enabled"), Boolean)
        Me.Viewer1.Font = CType(resources.GetObject("Viewer1.Font"), System.Drawing.Font)
        Me.Viewer1.ImeMode = CType(resources.GetObject("Viewer1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Viewer1.Location = CType(resources.GetObject("Viewer1.Location"), System.Drawing.Point)
        Me.Viewer1.Name = "Viewer1"
        Me.Viewer1.ReportViewer.CurrentPage = 0
        Me.Viewer1.ReportViewer.DisplayUnits = DataDynamics.ActiveReports.Viewer.DisplayUnits.Centimeters
        Me.Viewer1.ReportViewer.MultiplePageCols = 3
        Me.Viewer1.ReportViewer.MultiplePageRows = 2
        Me.Viewer1.ReportViewer.ViewType = DataDynamics.ActiveReports.Viewer.ViewType.Normal
        Me.Viewer1.ReportViewer.Zoom = 0.75!
        Me.Viewer1.RightToLeft = CType(resources.GetObject("Viewer1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.Viewer1.Size = CType(resources.GetObject("Viewer1.Size"), System.Drawing.Size)
        Me.Viewer1.TabIndex = CType(resources.GetObject("Viewer1.TabIndex"), Integer)
        Me.Viewer1.TableOfContents.Text = "Contents"
        Me.Viewer1.TableOfContents.Width = 200
        Me.Viewer1.Toolbar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Viewer1.Visible = CType(resources.GetObject("Viewer1.Visible"), Boolean)
        '
        'icon_berichte
        '
        Me.icon_berichte.Icon = CType(resources.GetObject("icon_berichte.Icon"), System.Drawing.Icon)
        Me.icon_berichte.Text = resources.GetString("icon_berichte.Text")
        Me.icon_berichte.Visible = CType(resources.GetObject("icon_berichte.Visible"), Boolean)
        '
        'icon_formular
        '
        Me.icon_formular.Icon = CType(resources.GetObject("icon_formular.Icon"), System.Drawing.Icon)
        Me.icon_formular.Text = resources.GetString("icon_formular.Text")
        Me.icon_formular.Visible = CType(resources.GetObject("icon_formular.Visible"), Boolean)
        '
        'pic_watermark
        '
        Me.pic_watermark.AccessibleDescription = resources.GetString("pic_watermark.AccessibleDescription")
        Me.pic_watermark.AccessibleName = resources.GetString("pic_watermark.AccessibleName")
        Me.pic_watermark.Anchor = CType(resources.GetObject("pic_watermark.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.pic_watermark.BackgroundImage = CType(resources.GetObject("pic_watermark.BackgroundImage"), System.Drawing.Image)
        Me.pic_watermark.Dock = CType(resources.GetObject("pic_watermark.Dock"), System.Windows.Forms.DockStyle)
        Me.pic_watermark.Enabled = CType(resources.GetObject("pic_watermark.Enabled"), Boolean)
        Me.pic_watermark.Font = CType(resources.GetObject("pic_watermark.Font"), System.Drawing.Font)
        Me.pic_watermark.Image = CType(resources.GetObject("pic_watermark.Image"), System.Drawing.Image)
        Me.pic_watermark.ImeMode = CType(resources.GetObject("pic_watermark.ImeMode"), System.Windows.Forms.ImeMode)
        Me.pic_watermark.Location = CType(resources.GetObject("pic_watermark.Location"), System.Drawing.Point)
        Me.pic_watermark.Name = "pic_watermark"
        Me.pic_watermark.RightToLeft = CType(resources.GetObject("pic_watermark.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.pic_watermark.Size = CType(resources.GetObject("pic_watermark.Size"), System.Drawing.Size)
        Me.pic_watermark.SizeMode = CType(resources.GetObject("pic_watermark.SizeMode"), System.Windows.Forms.PictureBoxSizeMode)
        Me.pic_watermark.TabIndex = CType(resources.GetObject("pic_watermark.TabIndex"), Integer)
        Me.pic_watermark.TabStop = False
        Me.pic_watermark.Text = resources.GetString("pic_watermark.Text")
        Me.pic_watermark.Visible = CType(resources.GetObject("pic_watermark.Visible"), Boolean)
        '
        'Report_Preview
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.pic_watermark)
        Me.Controls.Add(Me.Viewer1)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimizeBox = False
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "Report_Preview"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
