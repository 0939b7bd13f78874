Public Class DatenbankTests
    Public Sub New()
        Neue_Datenbank()
    End Sub

    <Fact> Public Sub Zeichenketten_mit_Plus_werden_verbunden()
        Assert.Equal("Mustermann, Max", one_shot_query("select (name + ', ' + vorname) as DisplayMember from T_PATIENTS where ID = 1"))
    End Sub

    <Fact> Public Sub Format_eines_Datums()
        Assert.Equal("01.01.1970", one_shot_query("select Format(T_PATIENTS.datum,'dd.mm.yyyy') from T_PATIENTS where ID = 1"))
    End Sub

    <Fact> Public Sub JaNein_Spalte_gleich_true()
        Assert.Equal("1", one_shot_query("select ID from T_BENUTZER where STAN_BEN = true"))
        Dim dr = sql_query("select STAN_BEN from T_BENUTZER where ID = 1", Nothing)
        dr.Read()
        Assert.True(dr.GetValue(0) = True)
        dr.Close()
    End Sub

    <Fact> Public Sub Delete_Stern_und_fehlende_Tabelle()
        Assert.Null(sql_cmd("DELETE * FROM T_SETTINGS WHERE USERID = 1", True))
        Assert.Equal("0", one_shot_query("select count(*) from T_SETTINGS"))
        Assert.Null(sql_cmd("DROP TABLE BERICHT_999", True))
        Assert.StartsWith("Fehler: SQL Befehl", sql_cmd("UPDATE T_SETTINGS SET GIBTSNICHT = 1", True))
    End Sub

    <Fact> Public Sub Neuer_Datensatz_ueber_CommandBuilder()
        Dim arr As New ArrayList
        arr.Add(5) : arr.Add("Kardiologie") : arr.Add("Herz")
        Assert.True(AddNew_Generic_Record("T_FACHBEREIT", arr))
        Assert.Equal("Kardiologie", one_shot_query("select TITLE from T_FACHBEREIT where ID = 5"))
    End Sub
End Class
