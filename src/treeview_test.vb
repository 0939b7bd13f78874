''' <summary>
''' Form that, on load, saves an empty ActiveReports layout to a fixed path, and ties CL's Enabled
''' state to a check box. Focus entering TextBox1 is passed to CheckBox1, whose focus handler undoes
''' the text box's last edit, so each visit to the text box reverts it.
''' </summary>
Public Class treeview_test

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub treeview_test_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim myfield As New newfield

        myfield.myuserdata = "test userdata"

        Dim report As New DataDynamics.ActiveReports.ActiveReport
        Dim reportPath As String = "C:\DEVUSER\VB_NET\myprojects\UC\ActiveReports\EndUserDesigner\bin\Reports\test.rpx"
        ' Saves only when the folder exists and the file is absent, so an existing layout is never
        ' overwritten.
        If System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(reportPath)) AndAlso Not System.IO.File.Exists(reportPath) Then
            report.SaveLayout(reportPath)
        End If


    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Enabled mirrors the check state on every change.
        If CheckBox1.Checked = True Then
            CL.Enabled = True
        Else
            CL.Enabled = False
        End If

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub TextBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Click

    End Sub

    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        ' Fires CheckBox1_GotFocus, completing the undo chain.
        CheckBox1.Focus()
    End Sub

    Private Sub CheckBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.GotFocus

        TextBox1.Undo()

    End Sub

    ''' <summary>
    ''' Extends an ActiveReports control collection with one string property backed by ud.
    ''' </summary>
    Protected Friend Class newfield
        Inherits DataDynamics.ActiveReports.ControlCollection
        Private ud As String
        Public Property myuserdata() As String
            Get
                Return ud.ToString
            End Get
            Set(ByVal Value As String)
                ud = Value
            End Set

        End Property


    End Class

End Class
