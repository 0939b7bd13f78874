' Copies the Access database named by WSS.AccessDB into a one-entry zip archive and writes such an
' archive back over that path, with each file chosen through a dialog. The backup reads the whole
' database into memory and stores it as one compressed entry named after the file. The restore
' takes only the first entry of the archive and writes its bytes to the database path, whatever
' the entry is called. Results and errors are reported in message boxes.
Imports System
Imports System.Windows.Forms
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Public Class DB_Backup_Restore

    Private Const BackupExtension As String = "zip"
    Private Const BackupName As String = "Sicherungsdatei"

    ''' <summary>
    ''' Returns True only after the archive is finished and closed; a cancelled dialog or an
    ''' exception returns Nothing, because no value is assigned on those paths.
    ''' </summary>
    Public Shared Function DB_Backup(ByVal MyForm As Form)
        Dim MyBackupFile As ZipOutputStream
        'Benutzeroberfläche
        Try
            Dim BackupDialog As New SaveFileDialog

            'Eigenschaften setzen
            BackupDialog.OverwritePrompt = False
            ' Overwrite prompting is off because the loop below deletes an existing target
            ' instead; the chosen file need not exist, only its folder.
            BackupDialog.CheckFileExists = False
            BackupDialog.CheckPathExists = True
            BackupDialog.DefaultExt = BackupExtension
            BackupDialog.Filter = BackupName & "|*." & BackupExtension & "|Alle Dateien(*.*)|*.*"
            BackupDialog.InitialDirectory = System.IO.Path.GetFullPath(WSS.AppPath & "\DB\")
            BackupDialog.Title = "Sicherungsdatei auswählen..."

            'Quell-Datei aussuchen lassen...
            Dim Ok As Boolean
            ' Re-shows the dialog until a usable name is chosen or the user cancels; Ok is set to
            ' True on each pass, and only the database-path check sets it back to False.
            While Ok = False
                Ok = True
                If BackupDialog.ShowDialog() = DialogResult.OK Then
                    If System.IO.File.Exists(BackupDialog.FileName) Then
                        ' Both paths are made absolute and lower-cased before comparing, so the
                        ' live database is refused even under another spelling or letter case;
                        ' without this the Delete below would remove the database itself.
                        If LCase(System.IO.Path.GetFullPath(BackupDialog.FileName)) = LCase(System.IO.Path.GetFullPath(WSS.AccessDB)) Then
                            Ok = False
                            MessageBox.Show("Bitte Sicherungsdatei auswählen", "Sichern", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Else
                            System.IO.File.Delete(BackupDialog.FileName)
                        End If
                    End If
                Else
                    Exit Function
                End If
            End While

            ' DoEvents lets the wait cursor paint before the blocking read and compression start.
            MyForm.Cursor = Cursors.WaitCursor
            Application.DoEvents()

            Dim _pathname As String = WSS.AccessDB

            MyBackupFile = New ZipOutputStream(System.IO.File.Create(BackupDialog.FileName))
            MyBackupFile.SetLevel(9)

            'Quell-DB öffnen
            Dim fs As FileStream = System.IO.File.OpenRead(_pathname)
            ' The array bound is the last index, so a 4096-byte file gives indices 0 to 4095; the
            ' whole file is held in memory at once.
            Dim buffer(CInt(fs.Length - 1)) As Byte
            fs.Read(buffer, 0, buffer.Length)
            fs.Close()
            ' Only the part after the last backslash becomes the entry name, so C:\db\data.mdb is
            ' stored as data.mdb; a path without a backslash is used unchanged.
            Dim _index As Integer = _pathname.LastIndexOf("\")
            If _index >= 0 Then
                _pathname = _pathname.Substring(_index + 1)
            End If
            'Create a new file in the zip output stream
            Dim theEntry As ZipEntry = New ZipEntry(_pathname)
            MyBackupFile.PutNextEntry(theEntry)
            MyBackupFile.Write(buffer, 0, buffer.Length)
            'Finish the zip
            MyBackupFile.Finish()
            ' Finish writes the zip directory, and Close also closes the FileStream opened by
            ' File.Create.
            MyBackupFile.Close()

            MessageBox.Show("Die Sicherung wurde erfolgreich durchgeführt.", "Sichern", MessageBoxButtons.OK, MessageBoxIcon.Information)

            DB_Backup = True
        Catch ex As Exception
            MsgBox(ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Datenbank sichern")
            Try
                ' MyBackupFile is still Nothing if the failure came before the archive was
                ' created; the empty Catch swallows that error, so the message box stays the only
                ' report.
                MyBackupFile.Close()
            Catch
            End Try
            Exit Function
        End Try

    End Function


    ''' <summary>
    ''' Returns True after a restore and False on cancel, a missing archive or a missing output
    ''' file; after an exception no value is assigned.
    ''' </summary>
    Public Shared Function DB_Restore(ByVal MyForm As Form)
        Try
            Dim RestoreDialog As New OpenFileDialog

            'Eigenschaften setzen
            RestoreDialog.CheckFileExists = False
            RestoreDialog.CheckPathExists = True
            RestoreDialog.DefaultExt = BackupExtension
            RestoreDialog.Filter = BackupName & "|*." & BackupExtension & "|Alle Dateien(*.*)|*.*"
            RestoreDialog.InitialDirectory = System.IO.Path.GetFullPath(WSS.AppPath & "\DB\")
            RestoreDialog.Multiselect = False
            RestoreDialog.Title = "Sicherungsdatei auswählen..."

            'Quell-Datei/Ziel-Verzeichnis aussuchen lassen...
            If RestoreDialog.ShowDialog() = DialogResult.OK Then
                ' The dialog's own existence check is off, so a typed name of a missing file is
                ' caught here.
                If System.IO.File.Exists(RestoreDialog.FileName) = False Then
                    MessageBox.Show("Die Sicherungsdatei ist nicht vorhanden.", "Wiederherstellen", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    DB_Restore = False
                    Exit Function
                End If

                Dim _pathname As String = RestoreDialog.FileName
                Dim _index As Integer = _pathname.LastIndexOf("\")
                If _index >= 0 Then
                    _pathname = _pathname.Substring(0, _index + 1)
                Else
                    _pathname = "\"
                End If
                MyForm.Cursor = Cursors.WaitCursor
                Application.DoEvents()

                Dim fname As String = WSS.AccessDB
                Using UnZipFile As ZipInputStream = New ZipInputStream(System.IO.File.OpenRead(RestoreDialog.FileName))
                Dim theEntry As ZipEntry

                ' Only the first entry is read; any further entries are ignored.
                theEntry = UnZipFile.GetNextEntry()
                If Not theEntry Is Nothing Then
                    ' The entry is read into memory first and then replaces the current database file.
                    Dim streamWriter As New MemoryStream()
                    Dim size As Integer
                    Dim data(2047) As Byte
                    ' Reads the entry in 2048-byte chunks until Read returns 0, so a 5000-byte
                    ' entry arrives as 2048, 2048 and 904 bytes.
                    While True
                        size = UnZipFile.Read(data, 0, data.Length)
                        If size > 0 Then
                            streamWriter.Write(data, 0, size)
                        Else
                            Exit While
                        End If
                    End While
                    System.IO.File.WriteAllBytes(fname, streamWriter.ToArray())
                    streamWriter.Close()
                End If
                UnZipFile.Close()
                End Using

                ' Only existence at the database path is tested; an archive with no entries writes
                ' nothing, so the result then depends on whether a database file was already
                ' there.
                If Not System.IO.File.Exists(fname) Then
                    MessageBox.Show("Die entpackte Datei " & fname & " konnte nicht gefunden werden.", "Wiederherstellen", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    DB_Restore = False
                    Exit Function
                Else
                    ' This method does not end the application itself; it only returns True.
                    MessageBox.Show("Die Wiederherstellung wurde erfolgreich durchgeführt. Die Anwendung wird jetzt beendet.", "Wiederherstellen", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                DB_Restore = False
                Exit Function
            End If

            DB_Restore = True
        Catch ex As Exception
            MsgBox(ex.Message & Chr(13) & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Datenbank wiederherstellen")

        End Try
    End Function
End Class

''' <summary>
''' Holds record values in public fields with no logic of its own; nothing in this file reads or
''' writes them.
''' </summary>
Public Class CR_info
    Public CR_ID As Integer
    Public f_id As Integer
    Public BID As Integer
    Public author_id As Integer
    Public benutzer_id As Integer
    Public datum As String
    Public patient_id As Integer
    Public doctor_id As Integer
    Public title As String
    Public fach_id As Integer
    Public status As Integer
    Public freidatum As String
    Public created As Boolean
    Public retval As Integer
    Public context_patient_id As Integer
    Public context_doctor_id As Integer
    Public betreff As String
End Class
