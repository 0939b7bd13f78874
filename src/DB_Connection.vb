' Locates and checks the Access database connection. First_Connection takes the database path from
' the first line of config\datenbank.txt when that file exists, derives the update lock-file name
' and lock flag, then calls Test_Connection. Test_Connection retries through a connection dialog
' until it succeeds or the shared Quit flag is set. Choose_Database lets the user pick another
' .mdb file and writes its path back to the same config file.
Imports System
Imports System.Data.OleDb
Public Class DB_Connection

    Public Shared Quit As Boolean
    ''' <summary>
    ''' On failure the dialog is shown modally and, unless Quit is True once it closes, the method
    ''' calls itself again; each call resets Quit first, so only a change made while the dialog is
    ''' open stops the retries. An exception yields False.
    ''' </summary>
    Public Shared Function Test_Connection() As Boolean
        Try
            Quit = False
            If WSS.New_Connection(True) Then
                Test_Connection = True
            Else
                Dim dbc As New frm_Connection
                dbc.ShowDialog()
                If Quit Then
                    Test_Connection = False
                    Exit Function
                Else
                    Test_Connection = Test_Connection()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Datenbankverbindung Überprüfung")
        End Try
    End Function
    Public Shared Function First_Connection() As Boolean
        Try
            Dim Verzeichnis As String
            Quit = False
            Verzeichnis = WSS.AppPath & "\config\datenbank.txt"
            ' Dir returns an empty string when the file is missing, which leaves WSS.AccessDB as
            ' it was.
            If Dir(Verzeichnis, vbNormal) = "" Then
            Else
                Dim sr As New System.IO.StreamReader(Verzeichnis)
                WSS.AccessDB = sr.ReadLine
                sr.Close()
            End If
            ' For example, C:\db\x.mdb gives C:\db\x.mdb_updating_lock.
            WSS.Updating_File_Name = WSS.AccessDB & "_updating_lock"
            If WSS.File_Can_Be_Locked(WSS.AccessDB) Then
                WSS.Update_Possible = True
            Else
                WSS.Update_Possible = False
            End If
            First_Connection = Test_Connection()
        Catch ex As Exception
            MsgBox(ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Datenbank erste Verbindung")
        End Try
    End Function
    Public Shared Function Choose_Database() As Boolean
        Try
            Dim configfile As String
            Quit = False
            Dim openFileDialog1 As New OpenFileDialog
            openFileDialog1.Title = "Datenbank auswählen"
            openFileDialog1.Filter = "Access Datenbanken (*.mdb)|*.mdb;*.MDB"
            openFileDialog1.FileName = WSS.AccessDB
            openFileDialog1.RestoreDirectory = True
            If openFileDialog1.ShowDialog = DialogResult.OK Then
                WSS.AccessDB = openFileDialog1.FileName.ToString()
                configfile = WSS.AppPath & "\config\datenbank.txt"
                ' Output mode replaces the file, so it holds only the latest path; file number 1
                ' must not already be open. A cancelled dialog returns False, since nothing is
                ' assigned.
                FileOpen(1, configfile, OpenMode.Output)
                PrintLine(1, openFileDialog1.FileName.ToString())
                FileClose(1)
                Choose_Database = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Datenbank wählen")
        End Try
    End Function
End Class
