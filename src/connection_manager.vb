Imports System.Text
Public Class connection_manager

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub


    ''' <summary>
    ''' Builds an OLE DB connection string from the text boxes and stores it under the entered
    ''' connection name in t_connections, so each name maps to one saved string.
    ''' </summary>
    Private Sub btn_save_connection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_save_connection.Click
        Dim sql As New Text.StringBuilder
        Dim conn As New Text.StringBuilder

        'construct the connection
        conn.Append("Provider=SQLOLEDB.1;Persist Security Info=False;")
        conn.Append("User ID=" & txb_userid.Text & ";")
        conn.Append("PWD=" & txb_password.Text & ";")
        conn.Append("data source=" & txb_servername.Text & ";")
        conn.Append("Initial Catalog=" & txb_database.Text & ";")

        'save the connections summary to the database
        sql.Append("insert into t_connections values ('")
        ' Single quotes are doubled so a name stays inside its SQL literal: O'Brien is written as
        ' 'O''Brien'.
        sql.Append(Replace(txb_connection_name.Text, "'", "''") & "','")
        sql.Append(Replace(conn.ToString, "'", "''") & "')")
        Try
            ' Deleting the name first turns the insert into an overwrite, so saving "prod" twice
            ' leaves one row; if the delete throws, the insert is skipped.
            db_functions.sql_cmd("delete from t_connections where connection_name = '" & Replace(txb_connection_name.Text, "'", "''") & "'", False)
            db_functions.sql_cmd(sql.ToString, False)
            MsgBox("Verbindung gespeichert")
        Catch ex As Exception
            MsgBox(sql.ToString & vbCr & ex.Message & ex.StackTrace & vbCr, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Fehler: Datenbank verbindung manager")
        End Try

    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        Me.Close()
    End Sub
End Class
