''' <summary>
''' A window whose whole client area is filled by one RichTextBoxEx.
''' </summary>
Public Class SampleFrame
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents richTextBoxEx1 As RichTextBoxEx

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.richTextBoxEx1 = New RichTextBoxEx
        Me.SuspendLayout()
        '
        'richTextBoxEx1
        '
        Me.richTextBoxEx1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.richTextBoxEx1.Name = "richTextBoxEx1"
        Me.richTextBoxEx1.TabIndex = 0
        Me.richTextBoxEx1.Text = ""
        '
        'SampleFrame
        '
        Me.ClientSize = New System.Drawing.Size(600, 500)
        Me.Controls.Add(Me.richTextBoxEx1)
        Me.Name = "SampleFrame"
        Me.Text = "Vorschau"
        Me.ResumeLayout(False)
    End Sub
End Class
