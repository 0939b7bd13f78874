''' <summary>
''' Exercises the administrative paths of the application: starting without a licence, recovering a
''' missing database, choosing another database, backup and restore, applying a schema update,
''' detecting a running update and rejecting a bad licence code. Dialogs are driven through
''' Mit_Dialogen, and Antwort builds the responder that answers each form that appears. Where a test
''' compares the result of Mit_Dialogen with a string array, that array lists the message texts the
''' test expects to be shown. Settings are kept in shared WSS fields, so each test sets the ones it
''' relies on before acting.
''' </summary>
Public Class VerwaltungTests
    ''' <summary>
    ''' xUnit creates a new instance for each fact, so Neue_Datenbank runs once per test, and every
    ''' file the tests write lands in the folder of the database it returns.
    ''' </summary>
    Private ordner As String = Path.GetDirectoryName(Neue_Datenbank())

    ''' <summary>
    ''' Builds the update database at WSS.UpdateDB from the schema.sql shipped in the output DB
    ''' folder. It adds a T_SQL table holding SQL commands tagged with a database version, followed
    ''' by the caller's statements, which must each end with a semicolon.
    ''' </summary>
    Private Sub Update_Datenbank(ByVal sql As String)
        Sqlite(WSS.UpdateDB, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DB", "schema.sql")) & _
               "CREATE TABLE T_SQL (ID LONG NOT NULL PRIMARY KEY, DB_VERSION LONG, SQL_COMMAND LONGTEXT);" & sql)
    End Sub

    <Fact> Public Sub Start_ohne_Lizenz_laeuft_als_Demo()
        Dim frm As New FrmMain
        ' An empty list means that showing the form raised no message for any dialog, including
        ' any licence prompt that was answered with an empty string.
        Assert.Empty(Mit_Dialogen(AddressOf frm.Show, Antwort("")))
        Assert.True(WSS.demo_version)
        Assert.Equal(1, BEN.ID)
        Assert.True(frm.TreeView1.Visible)
        Assert.Empty(Mit_Dialogen(AddressOf frm.Close, Antwort("")))
    End Sub

    <Fact> Public Sub Fehlende_Datenbank_wird_mit_Standard_wiederhergestellt()
        Directory.CreateDirectory(Path.Combine(ordner, "DB"))
        Directory.CreateDirectory(Path.Combine(ordner, "config"))
        File.Copy(WSS.AccessDB, Path.Combine(ordner, "DB", "DATABASE.MDB"))
        ' The config file points at a database that does not exist, which forces the connection
        ' dialog to appear.
        File.WriteAllText(Path.Combine(ordner, "config", "datenbank.txt"), Path.Combine(ordner, "FEHLT.MDB") & vbCrLf)
        Mit_Dialogen(Sub() Assert.True(DB_Connection.First_Connection()), Antwort("&Standard wiederherstellen"))
        Assert.False(DB_Connection.Quit)
        ' The expected path is built with a backslash, so this assertion matches the Windows path
        ' form WSS.AccessDB stores.
        Assert.Equal(ordner & "\DB\DATABASE.MDB", WSS.AccessDB)
        Assert.False(File.Exists(Path.Combine(ordner, "config", "datenbank.txt")))
        Assert.Equal("Mustermann", one_shot_query("select name from T_PATIENTS where ID = 1"))
    End Sub

    <Fact> Public Sub Verbindungsdialog_zeigt_nach_Wiederholen_wieder_und_endet_wie_gewaehlt()
        Directory.CreateDirectory(Path.Combine(ordner, "config"))
        File.WriteAllText(Path.Combine(ordner, "config", "datenbank.txt"), Path.Combine(ordner, "FEHLT.MDB") & vbCrLf)
        Dim knoepfe As New Queue(Of String)({"&Wiederholen", "&Wiederholen", "&Programm beenden"})
        Mit_Dialogen(Sub() Assert.False(DB_Connection.First_Connection()), Sub(f) Antwort(knoepfe.Dequeue())(f))
        Assert.Empty(knoepfe)
        Assert.True(DB_Connection.Quit)
    End Sub

    <Fact> Public Sub Verbindungsdialog_zeigt_seine_Knoepfe_ganz()
        Dim frm As New frm_Connection
        frm.Show()
        ' Checks that the quit button ends inside the client area, so it is not cut off at the
        ' bottom.
        Assert.InRange(frm.cmd_quit.Bottom, 0, frm.ClientSize.Height)
        frm.Dispose()
    End Sub

    <Fact> Public Sub Netzwerk_Datenbank_gilt_ab_dem_naechsten_Start()
        Directory.CreateDirectory(Path.Combine(ordner, "config"))
        Dim andere As String = Path.Combine(ordner, "ANDERE.MDB")
        File.Copy(WSS.AccessDB, andere)
        Mit_Dialogen(Sub() Assert.True(DB_Connection.Choose_Database()), Antwort(andere))
        ' Clearing the path makes First_Connection read the saved choice again, as it would at the
        ' next start.
        WSS.AccessDB = Nothing
        Assert.True(DB_Connection.First_Connection())
        Assert.Equal(andere, WSS.AccessDB)
    End Sub

    <Fact> Public Sub Sicherung_und_Wiederherstellung_bringen_geloeschten_Patienten_zurueck()
        Dim frm As New FrmMain
        Dim zip As Action(Of Form) = Antwort(Path.Combine(ordner, "sicherung.zip"))
        Assert.Equal(New String() {"Die Sicherung wurde erfolgreich durchgeführt."}, Mit_Dialogen(Sub() Aufruf(frm, "mnu_db_backup_Click", Nothing, EventArgs.Empty), zip))
        sql_cmd("delete from T_PATIENTS where ID = 1")
        ' The connection is closed before DB_Restore runs against the database the row was just
        ' deleted from.
        access_connection.Close()
        Assert.Equal(New String() {"Die Wiederherstellung wurde erfolgreich durchgeführt. Die Anwendung wird jetzt beendet."}, _
                     Mit_Dialogen(Sub() Assert.True(DB_Backup_Restore.DB_Restore(frm)), zip))
        Assert.Equal("Mustermann", one_shot_query("select name from T_PATIENTS where ID = 1"))
        Dim daten As Byte() = File.ReadAllBytes(Path.Combine(ordner, "sicherung.zip"))
        ' ReDim Preserve keeps the first half of the archive plus one byte. For example, 1000
        ' bytes become upper bound 500, which leaves 501 bytes, enough to make the archive
        ' unreadable.
        ReDim Preserve daten(daten.Length \ 2)
        File.WriteAllBytes(Path.Combine(ordner, "kaputt.zip"), daten)
        Mit_Dialogen(Sub() Assert.False(DB_Backup_Restore.DB_Restore(frm)), Antwort(Path.Combine(ordner, "kaputt.zip")))
        ' The data must survive the failed restore, and the query must raise no dialog.
        Mit_Dialogen(Sub() Assert.Equal("Mustermann", one_shot_query("select name from T_PATIENTS where ID = 1")))
    End Sub

    <Fact> Public Sub Sicherung_oeffnet_im_DB_Ordner_und_lehnt_die_offene_Datenbank_ab()
        Directory.CreateDirectory(Path.Combine(ordner, "DB"))
        Dim offen As String = Path.Combine(ordner, "DB", "DATABASE.MDB")
        File.Copy(WSS.AccessDB, offen)
        WSS.AccessDB = WSS.AppPath & "\DB\DATABASE.MDB"
        Dim gezeigt As String = Nothing
        Assert.Equal(New String() {"Bitte Sicherungsdatei auswählen"}, Mit_Dialogen(Sub() Aufruf(New FrmMain, "mnu_db_backup_Click", Nothing, EventArgs.Empty), _
            Sub(f)
                ' Only the first file dialog is handled; every later form and every other form is
                ' closed unanswered.
                If gezeigt IsNot Nothing OrElse f.GetType().Name <> "DialogForm" Then f.Close() : Return
                ' Reads the dialog's private lastFolder through its owner field, to record which
                ' folder the dialog opened in.
                gezeigt = Feld(GetType(FileDialog), "lastFolder").GetValue(Feld(f.GetType(), "owner").GetValue(f))
                Antwort(offen)(f)
            End Sub))
        Assert.Equal(offen, Path.Combine(gezeigt, "DATABASE.MDB"))
        Assert.Equal("Mustermann", one_shot_query("select name from T_PATIENTS where ID = 1"))
    End Sub

    <Fact> Public Sub Neuere_UPDATE_MDB_wird_beim_Start_eingespielt()
        ' The local version 9 is below the update's version 10, so check_update applies the T_SQL
        ' command tagged 10.
        sql_cmd("UPDATE T_VERSION SET DB_VERSION = 9")
        Update_Datenbank("UPDATE T_VERSION SET DB_VERSION = 10, CONTENT_VERSION = 2;" & _
            "INSERT INTO T_SQL VALUES (1, 10, 'CREATE TABLE T_NEU (ID LONG)');" & _
            "INSERT INTO T_TXB VALUES (5, 'Knie', 'Kniegelenk', 1, 1, 1, 1, '<root/>', '2026-01-01 00:00:00');" & _
            "INSERT INTO T_FORMULAR SELECT 5, 1, DATUM, 'Kniebefund', 1, 1, 0, 0, F_DATA, 1, 0, 1, 0, MOD_DATE, 'knie-guid' FROM T_FORMULAR WHERE F_ID = 0;")
        DB_Connection.First_Connection()
        Assert.Equal(New String() {"Update erfolgreich beendet"}, Mit_Dialogen(Sub() Assert.Equal(1, cls_update.check_update())))
        Assert.Equal("0", one_shot_query("select count(*) from T_NEU"))
        Assert.Equal("Knie", one_shot_query("select name from T_TXB where ID = 5"))
        ' The imported form with ID 5 is stored as F_ID 1005, with its own BERICHT_1005 table.
        Assert.Equal("Kniebefund", one_shot_query("select title from T_FORMULAR where F_ID = 1005"))
        Assert.Equal("0", one_shot_query("select count(*) from BERICHT_1005"))
        Assert.Equal("10|2", one_shot_query("select DB_VERSION || '|' || CONTENT_VERSION from T_VERSION"))
        Assert.False(WSS.Is_Database_Updating())
    End Sub

    <Fact> Public Sub Start_wartet_solange_ein_anderer_aktualisiert()
        DB_Connection.First_Connection()
        Dim skript As String = Path.Combine(ordner, "sperre.cs")
        ' The script creates the update marker file and locks its first 100 bytes. It then prints
        ' "gesperrt" and holds the lock until it reads a line.
        File.WriteAllText(skript, "var f = new System.IO.FileStream(""" & WSS.Updating_File_Name & """, System.IO.FileMode.Create); " & _
                          "f.Lock(0, 100); System.Console.WriteLine(""gesperrt""); System.Console.ReadLine(); f.Close();")
        Dim psi As New ProcessStartInfo("csharp", """" & skript & """")
        ' Redirecting standard input and output requires UseShellExecute to be False.
        psi.UseShellExecute = False
        psi.RedirectStandardInput = True
        psi.RedirectStandardOutput = True
        Using p As Process = Process.Start(psi)
            Assert.Equal("gesperrt", p.StandardOutput.ReadLine())
            Assert.True(WSS.Is_Database_Updating())
            Assert.True(File.Exists(WSS.Updating_File_Name))
            ' The empty line lets the script close the file and release the lock before the
            ' process exits.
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
        Assert.Equal(New String() {"Der eingegebene Lizenzcode ist ungültig!"}, Mit_Dialogen(AddressOf frm.cmd_ok.PerformClick))
        ' A rejected code sets QuitLicense, stores no T_LICENSE row, and check_demo then falls
        ' back to demo mode.
        Assert.True(WSS.QuitLicense)
        Assert.Equal("0", one_shot_query("select count(*) from T_LICENSE"))
        Lizenzierung.check_demo()
        Assert.True(WSS.demo_version)
        frm.Close()
    End Sub
End Class
