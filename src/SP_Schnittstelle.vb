Imports System.Data.OleDb

''' <summary>
''' Dialog that copies patients and recipients from a connection chosen by name: Load fills the
''' list, Import runs importieren once per target table, and each row is then inserted or updated
''' according to whether its NUMMER already exists.
''' </summary>
Public Class SP_Schnittstelle
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The keys are the names shown in the combo box, and the value of the chosen key becomes
    ''' db_functions.mssql_conn.
    ''' </summary>
    Private verbindungen As New Hashtable

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents cmd_close As System.Windows.Forms.Button
    Friend WithEvents cmd_import As System.Windows.Forms.Button
    Friend WithEvents cmb_verbindung As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbl_ergebnis As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmd_close = New System.Windows.Forms.Button
        Me.cmd_import = New System.Windows.Forms.Button
        Me.cmb_verbindung = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lbl_ergebnis = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.Text = "Verbindung:"
        '
        'cmb_verbindung
        '
        Me.cmb_verbindung.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_verbindung.Location = New System.Drawing.Point(112, 16)
        Me.cmb_verbindung.Name = "cmb_verbindung"
        Me.cmb_verbindung.Size = New System.Drawing.Size(272, 21)
        Me.cmb_verbindung.TabIndex = 0
        '
        'lbl_ergebnis
        '
        Me.lbl_ergebnis.Location = New System.Drawing.Point(16, 56)
        Me.lbl_ergebnis.Name = "lbl_ergebnis"
        Me.lbl_ergebnis.Size = New System.Drawing.Size(368, 160)
        Me.lbl_ergebnis.Text = "Patienten und Empfänger aus der Praxis übernehmen."
        '
        'cmd_import
        '
        Me.cmd_import.Location = New System.Drawing.Point(208, 232)
        Me.cmd_import.Name = "cmd_import"
        Me.cmd_import.Size = New System.Drawing.Size(88, 24)
        Me.cmd_import.TabIndex = 1
        Me.cmd_import.Text = "Importieren"
        '
        'cmd_close
        '
        Me.cmd_close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_close.Location = New System.Drawing.Point(304, 232)
        Me.cmd_close.Name = "cmd_close"
        Me.cmd_close.Size = New System.Drawing.Size(88, 24)
        Me.cmd_close.TabIndex = 2
        Me.cmd_close.Text = "Schließen"
        '
        'SP_Schnittstelle
        '
        Me.CancelButton = Me.cmd_close
        Me.ClientSize = New System.Drawing.Size(400, 264)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmb_verbindung)
        Me.Controls.Add(Me.lbl_ergebnis)
        Me.Controls.Add(Me.cmd_import)
        Me.Controls.Add(Me.cmd_close)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SP_Schnittstelle"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Daten importieren"
        Me.ResumeLayout(False)
    End Sub

    Private Sub SP_Schnittstelle_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        db_functions.fill_hash_with_access_query(verbindungen, "select * from t_connections")
        For Each name As String In verbindungen.Keys
            cmb_verbindung.Items.Add(name)
        Next
        ' The first entry is preselected. With no entries the index stays -1, and Import then does
        ' nothing.
        If cmb_verbindung.Items.Count > 0 Then cmb_verbindung.SelectedIndex = 0
    End Sub

    Private Sub cmd_import_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_import.Click
        If cmb_verbindung.SelectedIndex < 0 Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        ' The connection is set once, so both imports below read from the same source.
        db_functions.mssql_conn = CStr(verbindungen(cmb_verbindung.Text))
        lbl_ergebnis.Text = "Patienten: " & importieren("select * from PATIENTEN", "T_PATIENTS", True) & vbCrLf & _
                            "Empfänger: " & importieren("select * from EMPFAENGER", "T_DOCTORS", False)
        Me.Cursor = Cursors.Default
    End Sub

    Private Function importieren(ByVal sql As String, ByVal tabelle As String, ByVal patient As Boolean) As String
        Dim neu, geaendert, i As Integer
        Dim dr As OleDbDataReader
        dr = db_functions.sql_query_mssql(sql, dr)
        ' A failed query reports "Fehler" in place of the counts for that table only.
        If dr Is Nothing Then Return "Fehler"
        While dr.Read()
            ' Each source row starts from a fresh record, so fields that the row lacks are not
            ' carried over from the previous row.
            WSS.STA = New stammdaten_Info
            For i = 0 To dr.FieldCount - 1
                ' Columns are matched to fields by lower-cased name, and unmatched columns are
                ' ignored. Integer fields are read as integers, and every other type as a string.
                Dim feld As Reflection.FieldInfo = GetType(stammdaten_Info).GetField(LCase(dr.GetName(i)))
                If feld IsNot Nothing Then
                    If feld.FieldType Is GetType(Integer) Then
                        feld.SetValue(WSS.STA, DataConvert.ReadInteger(dr.GetValue(i)))
                    Else
                        feld.SetValue(WSS.STA, DataConvert.ReadString(dr.GetValue(i)))
                    End If
                End If
            Next
            Dim arr As New ArrayList
            Dim id As Integer = vorhandene_id(tabelle)
            ' Only new rows get a leading ID. Updates pass the array without it and give the ID
            ' separately.
            If id = 0 Then arr.Add(get_new_id("SELECT Max(ID) FROM " & tabelle))
            sta_in_array(arr, patient)
            ' Only successful saves are counted. Example: three rows, one unknown and two known,
            ' give "1 neu, 2 aktualisiert".
            If id = 0 Then
                If AddNew_Generic_Record(tabelle, arr) Then neu += 1
            Else
                If Update_Record(tabelle, arr, id) Then geaendert += 1
            End If
        End While
        dr.Close()
        Return neu & " neu, " & geaendert & " aktualisiert"
    End Function

    Private Function vorhandene_id(ByVal tabelle As String) As Integer
        Dim con As New OleDbConnection(WSS.connstring)
        Dim cmd As New OleDbCommand("select ID from " & tabelle & " where NUMMER = ?", con)
        ' Appending "" turns a missing number into an empty string, so the parameter is never
        ' Nothing.
        cmd.Parameters.Add(New OleDbParameter("nummer", WSS.STA.nummer & ""))
        Try
            con.Open()
            Return DataConvert.ReadInteger(cmd.ExecuteScalar())
        Finally
            con.Close()
        End Try
    End Function

    Private Sub sta_in_array(ByVal arr As ArrayList, ByVal patient As Boolean)
        With WSS.STA
            ' The order of the Add calls must match the target table's column order. Patients add
            ' a birth date after zusatz, and recipients add titel and fachrichtung after web.
            arr.Add(.anredekurz & "") : arr.Add(.anredelang & "") : arr.Add(.name & "") : arr.Add(.vorname & "") : arr.Add(.zusatz & "")
            If patient Then
                ' An empty birth date is stored as DBNull. Any other text goes through CDate and
                ' must parse as a date.
                If .geburtsdatum = "" Then arr.Add(DBNull.Value) Else arr.Add(CDate(.geburtsdatum))
            End If
            arr.Add(.strasse & "") : arr.Add(.ort & "") : arr.Add(.plz & "") : arr.Add(.land & "") : arr.Add(.telefon & "")
            arr.Add(.firma & "") : arr.Add(.mobil & "") : arr.Add(.fax & "") : arr.Add(.email & "") : arr.Add(.web & "")
            If Not patient Then arr.Add(.titel & "") : arr.Add(.fachrichtung & "")
            arr.Add(1) : arr.Add(.nummer & "") : arr.Add(.extra & "")
        End With
    End Sub
End Class
