' Fills the report panel's labels from the current WSC and WSF values, looking up the author,
' form, department, patient and doctor by id with one-value database queries. data_refresh does
' all the filling, and ber_status must be filled first because the status label reads from it.
Option Strict Off
Option Explicit On 
Public Class pan_berichte

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

    ''' <summary>
    ''' data_refresh reads the status text at index WSC.status, so that index must exist in the
    ''' array.
    ''' </summary>
    Public ber_status() As Object

    Public Sub data_refresh()
        lbl_berichte_name.Text = WSC.title
        Dim sql As String
        sql = "select name from t_benutzer where aktiv = 1 AND id =" & WSC.benutzer_id
        lbl_berichte_author.Text = db_functions.one_shot_query(sql, False)
        sql = "select title from t_formular where f_id =" & WSC.f_id
        lbl_berichte_zugrund.Text = db_functions.one_shot_query(sql, False) & " Version " & WSF.version

        sql = "select title from t_fachbereit where id =" & WSC.fach_id
        lbl_berichte_fachbereit.Text = db_functions.one_shot_query(sql, False)

        lbl_berichte_datum.Text = WSC.datum

        sql = "select name from t_patients where aktiv = 1 AND id =" & WSC.patient_id
        lbl_berichte_patient.Text = db_functions.one_shot_query(sql, False)
        ' Surname and first name come from separate queries and are joined with two spaces.
        sql = "select vorname from t_patients where aktiv = 1 AND id =" & WSC.patient_id
        lbl_berichte_patient.Text = lbl_berichte_patient.Text & "  " & db_functions.one_shot_query(sql, False)


        sql = "select name from t_doctors where aktiv = 1 AND id =" & WSC.doctor_id
        lbl_berichte_doctor.Text = db_functions.one_shot_query(sql, False)
        sql = "select vorname from t_doctors where aktiv = 1 AND id =" & WSC.doctor_id
        lbl_berichte_doctor.Text = lbl_berichte_doctor.Text & "  " & db_functions.one_shot_query(sql, False)

        lbl_berichte_status.Text = ber_status(WSC.status)
        lbl_berichte_freigabedatum.Text = WSC.freidatum

    End Sub

End Class
