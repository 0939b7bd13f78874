Imports System.Reflection

Public Class VerwaltungTests
    Implements IDisposable
    Private ordner As String = Path.GetDirectoryName(Neue_Datenbank())
    Private Meldungen As New List(Of String)
    Private Antwort As String
    Private uhr As New Timer With {.Interval = 100}

    ' Answers the dialogs that open while the timer runs: a file dialog gets Antwort as file name,
    ' a program dialog gets its button with the caption Antwort pressed, message boxes are noted and closed.
    Private Sub Antworten(ByVal text As String)
        Antwort = text
        AddHandler uhr.Tick, AddressOf Uhr_Tick
        uhr.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        uhr.Dispose()
    End Sub

    Private Shared Function Feld(ByVal obj As Object, ByVal typ As Type, ByVal name As String) As Object
        Return typ.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(obj)
    End Function

    Private Sub Uhr_Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In New ArrayList(Application.OpenForms)
            If f.GetType().Name = "MessageBoxForm" Then
                Meldungen.Add(Feld(f, f.GetType(), "msgbox_text"))
                f.Close()
            ElseIf f.GetType().Name = "DialogForm" Then
                Dim dlg As Object = Feld(f, f.GetType(), "owner")
                CType(Feld(dlg, GetType(FileDialog), "fileNameComboBox"), ComboBox).Text = Antwort
                CType(Feld(dlg, GetType(FileDialog), "openSaveButton"), Button).PerformClick()
            ElseIf f.Modal Then
                For Each c As Control In f.Controls
                    If TypeOf c Is Button AndAlso Antwort <> "" AndAlso c.Text = Antwort Then CType(c, Button).PerformClick()
                Next
            End If
        Next
    End Sub

    Private Shared Sub Sqlite(ByVal datei As String, ByVal sql As String)
        Dim psi As New ProcessStartInfo("sqlite3", """" & datei & """")
        psi.UseShellExecute = False
        psi.RedirectStandardInput = True
        Using p As Process = Process.Start(psi)
            p.StandardInput.Write(sql)
            p.StandardInput.Close()
            p.WaitForExit()
        End Using
    End Sub

    Private Sub Update_Datenbank(ByVal sql As String)
        Sqlite(WSS.UpdateDB, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DB", "schema.sql")) & _
               "CREATE TABLE T_SQL (ID LONG NOT NULL PRIMARY KEY, DB_VERSION LONG, SQL_COMMAND LONGTEXT);" & sql)
    End Sub

    <Fact> Public Sub Start_ohne_Lizenz_laeuft_als_Demo()
        Antworten("")
        Dim frm As New FrmMain
        frm.Show()
        Assert.Empty(Meldungen)
        Assert.True(WSS.demo_version)
        Assert.Equal(1, BEN.ID)
        Assert.True(frm.TreeView1.Visible)
        frm.Close()
        Assert.Empty(Meldungen)
    End Sub

    <Fact> Public Sub Fehlende_Datenbank_wird_mit_Standard_wiederhergestellt()
        Directory.CreateDirectory(Path.Combine(ordner, "DB"))
        Directory.CreateDirectory(Path.Combine(ordner, "config"))
        File.Copy(WSS.AccessDB, Path.Combine(ordner, "DB", "DATABASE.MDB"))
        File.WriteAllText(Path.Combine(ordner, "config", "datenbank.txt"), Path.Combine(ordner, "FEHLT.MDB") & vbCrLf)
        Antworten("&Standard wiederherstellen")
        Assert.True(DB_Connection.First_Connection())
        Assert.False(DB_Connection.Quit)
        Assert.Equal(ordner & "\DB\DATABASE.MDB", WSS.AccessDB)
        Assert.False(File.Exists(Path.Combine(ordner, "config", "datenbank.txt")))
        Assert.Equal("Mustermann", one_shot_query("select name from T_PATIENTS where ID = 1"))
    End Sub

    <Fact> Public Sub Netzwerk_Datenbank_gilt_ab_dem_naechsten_Start()
        Directory.CreateDirectory(Path.Combine(ordner, "config"))
        Dim andere As String = Path.Combine(ordner, "ANDERE.MDB")
        File.Copy(WSS.AccessDB, andere)
        Antworten(andere)
        Assert.True(DB_Connection.Choose_Database())
        WSS.AccessDB = Nothing
        Assert.True(DB_Connection.First_Connection())
        Assert.Equal(andere, WSS.AccessDB)
    End Sub

    <Fact> Public Sub Sicherung_und_Wiederherstellung_bringen_geloeschten_Patienten_zurueck()
        Dim frm As New FrmMain
        Antworten(Path.Combine(ordner, "sicherung.zip"))
        Aufruf(frm, "mnu_db_backup_Click", Nothing, EventArgs.Empty)
        sql_cmd("delete from T_PATIENTS where ID = 1")
        access_connection.Close()
        Assert.True(DB_Backup_Restore.DB_Restore(frm))
        Assert.Equal(New String() {"Die Sicherung wurde erfolgreich durchgeführt.", _
                     "Die Wiederherstellung wurde erfolgreich durchgeführt. Die Anwendung wird jetzt beendet."}, Meldungen)
        Assert.Equal("Mustermann", one_shot_query("select name from T_PATIENTS where ID = 1"))
    End Sub

    <Fact> Public Sub Neuere_UPDATE_MDB_wird_beim_Start_eingespielt()
        Update_Datenbank("UPDATE T_VERSION SET DB_VERSION = 2, CONTENT_VERSION = 2;" & _
            "INSERT INTO T_SQL VALUES (1, 2, 'CREATE TABLE T_NEU (ID LONG)');" & _
            "INSERT INTO T_TXB VALUES (5, 'Knie', 'Kniegelenk', 1, 1, 1, 1, '<root/>', '2026-01-01 00:00:00');" & _
            "INSERT INTO T_FORMULAR SELECT 5, 1, DATUM, 'Kniebefund', 1, 1, 0, 0, F_DATA, 1, 0, 1, 0, MOD_DATE, 'knie-guid' FROM T_FORMULAR WHERE F_ID = 0;")
        Antworten("")
        DB_Connection.First_Connection()
        Assert.Equal(1, cls_update.check_update())
        Assert.Equal(New String() {"Update erfolgreich beendet"}, Meldungen)
        Assert.Equal("0", one_shot_query("select count(*) from T_NEU"))
        Assert.Equal("Knie", one_shot_query("select name from T_TXB where ID = 5"))
        Assert.Equal("Kniebefund", one_shot_query("select title from T_FORMULAR where F_ID = 1005"))
        Assert.Equal("0", one_shot_query("select count(*) from BERICHT_1005"))
        Assert.Equal("2|2", one_shot_query("select DB_VERSION || '|' || CONTENT_VERSION from T_VERSION"))
        Assert.False(WSS.Is_Database_Updating())
    End Sub

    <Fact> Public Sub Version_10_ist_neuer_als_Version_9()
        sql_cmd("UPDATE T_VERSION SET DB_VERSION = 9")
        Update_Datenbank("UPDATE T_VERSION SET DB_VERSION = 10; INSERT INTO T_SQL VALUES (1, 10, 'CREATE TABLE T_NEU (ID LONG)');")
        Antworten("")
        DB_Connection.First_Connection()
        Assert.Equal(1, cls_update.check_update())
        Assert.Equal("10", one_shot_query("select DB_VERSION from T_VERSION"))
    End Sub

    <Fact> Public Sub Start_wartet_solange_ein_anderer_aktualisiert()
        DB_Connection.First_Connection()
        Dim skript As String = Path.Combine(ordner, "sperre.cs")
        File.WriteAllText(skript, "var f = new System.IO.FileStream(""" & WSS.Updating_File_Name & """, System.IO.FileMode.Create); " & _
                          "f.Lock(0, 100); System.Console.WriteLine(""gesperrt""); System.Console.ReadLine(); f.Close();")
        Dim psi As New ProcessStartInfo("csharp", """" & skript & """")
        psi.UseShellExecute = False
        psi.RedirectStandardInput = True
        psi.RedirectStandardOutput = True
        Using p As Process = Process.Start(psi)
            Assert.Equal("gesperrt", p.StandardOutput.ReadLine())
            Assert.True(WSS.Is_Database_Updating())
            Assert.True(File.Exists(WSS.Updating_File_Name))
            p.StandardInput.WriteLine()
            p.WaitForExit()
        End Using
    End Sub

    <Fact> Public Sub Falscher_Lizenzcode_wird_abgelehnt()
        sql_cmd("insert into T_TXB_PAKETE values (1, 'Orthopädie', '{0A1B2C3D}', false)")
        Dim frm As New Frm_Lizenzierung
        frm.Show()
        Assert.Equal(8, frm.txt_produktcode.Text.Length)
        Assert.Equal(1, frm.list_packete.Items.Count)
        frm.txt_kundennr.Text = "4711"
        frm.txt_lizenzcode.Text = "ABCDEFGH"
        frm.list_packete.SetItemChecked(0, True)
        Antworten("")
        frm.cmd_ok.PerformClick()
        Assert.Equal(New String() {"Der eingegebene Lizenzcode ist ungültig!"}, Meldungen)
        Assert.True(WSS.QuitLicense)
        Assert.Equal("0", one_shot_query("select count(*) from T_LICENSE"))
        Lizenzierung.check_demo()
        Assert.True(WSS.demo_version)
        frm.Close()
    End Sub
End Class
