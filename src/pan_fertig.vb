''' <summary>
''' Lets the user view and change a report's processing status (1, 2 or 3) through three radio
''' buttons, and optionally print it. On load, the status from WSC.status selects the matching radio
''' button. The print checkbox and the release button are enabled or disabled from database and BEN
''' flags. The radio handlers record the pending choice in temp_status and data_changed, and
''' fertigstellen then writes the checked status and prints if requested.
''' </summary>
Public Class pan_fertig
    Inherits System.Windows.Forms.UserControl

    Public rpt As DataDynamics.ActiveReports.ActiveReport

    Public temp_status As Integer
    Public data_changed As Boolean

 
    Private Sub pan_fertig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Bearbeitungsstatus auslesen und anzeigen
        Dim fertig As Boolean
        ' For statuses 1 and 2, the nfb value from t_globals decides whether printing is allowed;
        ' status 3 always enables it.
        Select Case WSC.status
            Case 1 : Me.rad_inbearbeitung.Checked = True
                'Print Allowed ?
                fertig = db_functions.one_shot_query("select nfb from t_globals", False)
                If fertig = False Then Me.check_drucken.Enabled = False

            Case 2 : Me.rad_fertigzurkorrektur.Checked = True
                'Print Allowed ?
                fertig = db_functions.one_shot_query("select nfb from t_globals", False)
                If fertig = False Then Me.check_drucken.Enabled = False

            Case 3 : Me.radfreigegeben.Checked = True
                Me.check_drucken.Enabled = True
        End Select

        If BEN.BF = False Then
            Me.radfreigegeben.Enabled = False
        End If

        ' Setting Checked above fires the CheckedChanged handlers, which set data_changed to True,
        ' so this reset makes a freshly loaded panel count as unchanged.
        data_changed = False
    End Sub
    ''' <summary>
    ''' Returns 1 and updates WSC.status only when sql_cmd returns Nothing. A non-Nothing result
    ''' returns 0, and a caught exception also yields 0 because the Catch has no Return.
    ''' </summary>
    Public Function change_status(ByVal bs As Integer) As Integer
        Dim sqlout As String
        Try
            Dim Tab As String = "T_CROSS"
            sqlout = "update T_CROSS set status = '" + CStr(bs) + "' where ID = " + CStr(WSC.CR_ID)
            If db_functions.sql_cmd(sqlout.ToString, False) IsNot Nothing Then Return 0
            WSC.status = bs
            Return 1
        Catch ex As Exception
            MsgBox(sqlout + Chr(13) + ex.Message + Chr(13) + ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler 3: Bericht Status änderung")
        End Try
    End Function
    Public Sub fertigstellen()

        'Bericht Status ändern, und bei Bedarf Drucken
        If Me.rad_inbearbeitung.Checked = True Then
            Me.change_status(1)
        End If

        If Me.rad_fertigzurkorrektur.Checked = True Then
            Me.change_status(2)
        End If

        If Me.radfreigegeben.Checked = True Then
            Me.change_status(3)
        End If

        ' Printing follows the status update regardless of what change_status returned.
        If Me.check_drucken.Checked = True Then
            db_functions.Print_Report(False, False)
        End If

    End Sub

    Private Sub rad_inbearbeitung_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad_inbearbeitung.CheckedChanged
        ' Unchecking also raises this event, so only the newly checked button updates the pending
        ' status.
        If rad_inbearbeitung.Checked = True Then
            data_changed = True
            temp_status = 1
        End If
    End Sub

    Private Sub rad_fertigzurkorrektur_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad_fertigzurkorrektur.CheckedChanged
        If rad_fertigzurkorrektur.Checked = True Then
            data_changed = True
            temp_status = 2
        End If
    End Sub

    Private Sub radfreigegeben_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radfreigegeben.CheckedChanged
        If radfreigegeben.Checked = True Then
        
            data_changed = True
            temp_status = 3
        End If
    End Sub
End Class
