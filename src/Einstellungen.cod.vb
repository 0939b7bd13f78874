Imports System.Data.OleDb

Public Class frm_Einstellungen

    '''**************************************************************************************************************
    '''*                     F R M     E I N S T E L L U N G E N  ->    EINSTELLUNGEN  AUS TABELLE globals holen
    '''**************************************************************************************************************

    Public Sub New()
        MyBase.New()

        ' Dieser Aufruf ist für den Windows-Formular-Designer erforderlich.
        InitializeComponent()

        'Fügen Sie benutzerdefinierte Initialisierung nach dem InitializeComponent() Aufruf hinzu.

    End Sub


    Private Sub Einstellungen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim sql As String = "select NFB from T_GlOBALS"

        ' True checks Ja, anything else Nein, so one choice is always selected after loading.
        Dim nfb As Boolean = CBool(one_shot_query(sql, False))
        If nfb = True Then
            Radio_ja.Checked = True
        Else : radio_nein.Checked = True
        End If
    End Sub


    '''**************************************************************************************************************
    '''*                     btn SAVE GLOBAL ->   einstellung speichern
    '''**************************************************************************************************************

    Private Sub btn_save_global_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_save_global.Click

        Dim sql As String
        ' Defaults to False, so Nein saves False.
        Dim nfb As Boolean

        If Radio_ja.Checked = True Then
            nfb = True
        End If

        ' No WHERE clause, so every row of t_globals gets the value, written into the statement as
        ' the text True or False.
        sql = "update t_globals " & _
                "set NFB = " & nfb

        sql_cmd(sql, False)
        Close()
    End Sub

    Private Sub cmd_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_cancel.Click
        Close()
    End Sub
End Class
