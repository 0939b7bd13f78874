' Shown when the database file cannot be opened, this dialog tells the user which path failed and
' offers four ways out. Each button ends the dialog with Dispose. The buttons differ only in what
' they leave in the shared Quit flag and in the WSS.AccessDB path.
#Region "Option"

Option Strict On
Option Explicit On 

#End Region

#Region "Imports"

Imports System
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports Microsoft.Win32
Imports System.Design
Imports System.Drawing.Design
Imports System.Math

Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Toc
Imports EndUserDesigner.DB_Connection
Imports DataDynamics.ActiveReports.Document


Imports System.Runtime.Serialization.Formatters.Binary
Imports DataDynamics.ActiveReports.ActiveReport
Imports DataDynamics.ActiveReports.Serialization.Xml


#End Region

Public Class frm_Connection
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "


#End Region

#Region "Form Action and Validation Functions"
    Private Sub rrm_Connection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' The message is built at load time, so it names whatever path WSS.AccessDB holds when the
        ' form opens.
        Dim sMsg As New System.Text.StringBuilder
        sMsg.Append("Die Datenbank-Datei " & vbCrLf & vbCrLf)
        sMsg.Append(WSS.AccessDB & vbCrLf & vbCrLf)
        sMsg.Append("konnte nicht gefunden werden oder ist ungültig." & vbCrLf & vbCrLf)
        sMsg.Append("Bitte überprüfen sie, ob der Datenbank-Server erreichbar ist.")

        lbl_msg.Text = sMsg.ToString


    End Sub
    Private Sub cmd_quit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_quit.Click
        ' Quit is set before Dispose so it is already True when the dialog goes away.
        Quit = True   'Programm endet
        Me.Dispose()
    End Sub
    Private Sub cmd_default_db_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_default_db.Click
        Try

            ' Falls back to the database under the application folder, so an AppPath of C:\App
            ' gives C:\App\DB\DATABASE.MDB. It also resets Quit to False, clearing any True set
            ' earlier.
            WSS.AccessDB = WSS.AppPath & "\DB\DATABASE.MDB"
            Quit = False
            'Default Datenbank löschen
            If Dir(WSS.AppPath & "\config\datenbank.txt") <> "" Then Kill(WSS.AppPath & "\config\datenbank.txt")
            Me.Dispose() 'Dialog beenden, Start kann fortgesetzt werden!
        Catch excp As Exception
            ' On any error, such as a failed Kill, the message box appears and the dialog stays
            ' open for another choice. AccessDB and Quit may already have been changed by then.
            MsgBox(excp.Message & vbCr & excp.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Standard Datenbank Einstellung")
        End Try
    End Sub
    Private Sub btn_choose_db_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_choose_db.Click
        ' Dispose runs after Choose_Database returns, whatever it did.
        Choose_Database()
        Me.Dispose() 'Dialog beenden, Start kann fortgesetzt werden, oder fehlschlagen
    End Sub
    ''' <summary>
    ''' Neither Quit nor AccessDB is touched, so the same path remains in AccessDB after the dialog
    ''' closes.
    ''' </summary>
    Private Sub cmd_try_again_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_try_again.Click
        'erneut testen ob verbindung steht
        Me.Dispose()
    End Sub


#End Region


End Class
