''' <summary>
''' Builds a second SQLite file beside a fresh test database, registers it as the 'Praxis'
''' connection, and runs the interface form's import twice. The first run must add two patients and
''' one recipient. The second run must count both patients as updated and overwrite a locally
''' changed place with the source value. The final queries check that the date comes out in
''' dd.mm.yyyy form and that the title is carried into T_DOCTORS.
''' </summary>
Public Class SchnittstelleTests
    <Fact> Public Sub Import_aus_der_Praxis_fuegt_hinzu_und_aktualisiert()
        Dim praxis As String = Path.Combine(Path.GetDirectoryName(Neue_Datenbank()), "PRAXIS.MDB")
        Sqlite(praxis, "CREATE TABLE PATIENTEN (nummer TEXT, name TEXT, vorname TEXT, geburtsdatum TEXT, ort TEXT);" & _
            "INSERT INTO PATIENTEN VALUES ('P1', 'Meier', 'Eva', '1980-05-04', 'Bonn'), ('P2', 'Schulz', 'Otto', NULL, 'Köln');" & _
            "CREATE TABLE EMPFAENGER (nummer TEXT, name TEXT, vorname TEXT, titel TEXT);" & _
            "INSERT INTO EMPFAENGER VALUES ('A1', 'Weber', 'Jana', 'Dr. med.');")
        Abfrage("insert into t_connections values ('Praxis', ?)", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & praxis)
        Dim frm As New SP_Schnittstelle
        Aufruf(frm, "SP_Schnittstelle_Load", Nothing, Nothing)
        Aufruf(frm, "cmd_import_Click", Nothing, Nothing)
        Assert.Contains("Patienten: 2 neu, 0 aktualisiert", frm.lbl_ergebnis.Text)
        Assert.Contains("Empfänger: 1 neu, 0 aktualisiert", frm.lbl_ergebnis.Text)
        sql_cmd("update T_PATIENTS set ort = 'Alt' where NUMMER = 'P1'")
        Aufruf(frm, "cmd_import_Click", Nothing, Nothing)
        Assert.Contains("Patienten: 0 neu, 2 aktualisiert", frm.lbl_ergebnis.Text)
        ' Only rows with an ID above 1 are counted, and the two imported patients must both be
        ' active.
        Assert.Equal("2", one_shot_query("select count(*) from T_PATIENTS where ID > 1 and aktiv = 1"))
        Assert.Equal("Bonn", one_shot_query("select ort from T_PATIENTS where NUMMER = 'P1'"))
        Assert.Equal("04.05.1980", one_shot_query("select Format(datum,'dd.mm.yyyy') from T_PATIENTS where NUMMER = 'P1'"))
        Assert.Equal("Dr. med.", one_shot_query("select titel from T_DOCTORS where NUMMER = 'A1'"))
    End Sub
End Class
