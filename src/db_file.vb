' Stores text-block files in table T_TXB and writes them back to disk. Both saving methods read a
' whole file, decode its bytes as UTF-16 into a string, and store that string in the bin column
' along with name, description, version, author and status values from WSS.TXB. One method inserts
' a new row under a fresh ID, and the other updates the row whose ID WSS.TXB already holds. Each
' then assigns that ID to the T_ZUORDNUNG rows whose ID is 0. read_txb_from_DB reverses the
' decoding and writes the bytes to a given path.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports System.Byte
Imports System.Text
Public Class db_file

    Public table As String
    Public field As String

    Public Shared Function Write_TXB_To_DB(ByVal fileout As String)
        Dim SQL2 As String
        Try

            Dim z As System.Collections.ArrayList
            ' lesen von txb
            Dim fs As New FileStream(fileout, FileMode.Open, FileAccess.Read)
            Dim Reader_ProfileBinary As BinaryReader
            Dim Bin1() As Byte
            ReDim Bin1(fs.Length - 1)
            fs.Read(Bin1, 0, CInt(fs.Length))
            fs.Close()
            ' Datei in Text wandeln - Bin1 ->S
            Dim enc As New UnicodeEncoding()
            ' UnicodeEncoding decodes little-endian UTF-16, so a 7-byte file becomes 3 characters
            ' plus U+FFFD for the leftover byte, which read_txb_from_DB trims.
            Dim S As String = enc.GetString(Bin1)
            SQL2 = "SELECT Max(ID) FROM t_txb"
            Dim auftrag_key As Long = db_functions.get_new_id(SQL2)
            'insert new row
            Dim SQL1 As New System.Text.StringBuilder
            'schreibe in DB
            z = New System.Collections.ArrayList
            z.Add(auftrag_key)
            z.Add(WSS.TXB.name)
            z.Add(WSS.TXB.description)
            z.Add(WSS.TXB.Author_ID)
            z.Add(WSS.TXB.user_version)
            z.Add(WSS.TXB.owner_version)
            z.Add(WSS.TXB.Status_ID)
            z.Add(S)
            ' The date is stored as day-month-year text with a two-digit day and month.
            z.Add(Format(Now, "dd-MM-yyyy"))
            db_functions.AddNew_Generic_Record("T_TXB", z, False)
            ' The new key is kept in WSS.TXB.ID, the value update_txb_to_DB uses to look up the
            ' row.
            WSS.TXB.ID = auftrag_key
            SQL2 = "update T_ZUORDNUNG set ID = " & auftrag_key & " where ID = 0"
            db_functions.sql_cmd(SQL2, False)
        Catch ex As Exception
            MsgBox((SQL2 & Chr(13) & ex.Message & Chr(13) & ex.StackTrace), MsgBoxStyle.Exclamation, "Fehler: Datenbank textbaustein speichern")
        End Try
    End Function
    Public Shared Function update_txb_to_DB(ByVal fileout As String)
        Dim SQL As String
        Try
            ' lesen von txb
            Dim fs As New FileStream(fileout, FileMode.Open, FileAccess.Read)
            Dim Reader_ProfileBinary As BinaryReader
            Dim Bin1() As Byte
            ReDim Bin1(fs.Length - 1)
            fs.Read(Bin1, 0, CInt(fs.Length))
            fs.Close()
            ' Datei in Text wandeln - Bin1 ->S
            Dim enc As New UnicodeEncoding()
            Dim S As String = enc.GetString(Bin1)
            SQL = "SELECT * FROM t_txb where ID = " & WSS.TXB.ID
            Dim kgDS As New DataSet
            Dim kgDA As New OleDbDataAdapter(SQL, WSS.access_connstring)
            ' The command builder derives the UPDATE used by kgDA.Update from this SELECT; if no
            ' row has the ID, Rows(0) throws and the error box is shown.
            Dim kgCB As New OleDbCommandBuilder(kgDA)
            Dim tb As New Data.DataTable
            kgDA.Fill(kgDS, "txb")
            tb = kgDS.Tables("txb")
            With tb.Rows(0)
                .Item("bin") = S
                .Item("name") = (WSS.TXB.name)
                .Item("description") = (WSS.TXB.description)
                .Item("user_version") = WSS.TXB.user_version
                .Item("owner_version") = WSS.TXB.owner_version
                .Item("autor_id") = WSS.TXB.Author_ID
                .Item("status_id") = WSS.TXB.Status_ID
                .Item("datum") = Format(Now, "dd-MM-yyyy")
            End With
            kgDA.Update(kgDS, "txb")
            kgDA.Dispose()
            SQL = "update T_ZUORDNUNG set ID = " & WSS.TXB.ID & " where ID = 0"
            db_functions.sql_cmd(SQL, False)
        Catch ex As Exception
            MsgBox((SQL & Chr(13) & ex.Message & Chr(13) & ex.StackTrace), MsgBoxStyle.Exclamation, "Fehler: Datenbank textbaustein speichern")
        End Try
    End Function
    Public Shared Function read_txb_from_DB(ByVal fileout As String, ByVal txb_id As String)
        Dim Bin_str As String
        Dim SQL1 As String
        Try
            SQL1 = "SELECT * FROM t_txb where status_id > 0 AND ID = ?"
            Dim kgDA As New OleDbDataAdapter(SQL1, WSS.access_connstring)
            ' OLE DB binds ? placeholders by position, so the name @ID is not matched against the
            ' query; CInt throws for a non-numeric id, which lands in the Catch.
            kgDA.SelectCommand.Parameters.Add("@ID", CInt(txb_id))
            Dim kgCB As New OleDbCommandBuilder(kgDA)
            Dim kgDS As New DataSet()
            Dim tb As New Data.DataTable
            Dim rw As Data.DataRow
            kgCB = New OleDbCommandBuilder(kgDA)
            kgDA.Fill(kgDS, "txb")
            tb = kgDS.Tables("txb")
            ' Rows with status_id 0 or less count as absent; the function then returns Nothing and
            ' writes no file.
            If tb.Rows.Count = 0 Then
                Exit Function
            End If
            rw = tb.Rows(0)
            Bin_str = rw("bin")
            Dim enc As Object
            Dim readarray1 As Byte()
            enc = New UnicodeEncoding()
            ' Trimming U+FFFD drops the placeholder left by an odd-length save, so 7 stored bytes
            ' come back as 6.
            readarray1 = enc.GetBytes(Bin_str.TrimEnd(ChrW(&HFFFD)))
            Dim fs1 As New FileStream(fileout, FileMode.Create, FileAccess.Write)
            fs1.Write(readarray1, 0, CInt(readarray1.Length))
            fs1.Close()
            read_txb_from_DB = True
        Catch ex As Exception
            MsgBox((SQL1.ToString & Chr(13) & ex.Message & Chr(13) & ex.StackTrace), MsgBoxStyle.Exclamation, "Fehler: Datenbank textbaustein lesen")
        End Try

    End Function
End Class
