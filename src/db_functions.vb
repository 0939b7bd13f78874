' Shared OLE DB data-access and report helpers for the program. Form layouts are kept as Unicode
' strings in T_FORMULAR, and each form's entered values live in a BERICHT_ table. Rows are read
' into the WSS records, and DataSets with OleDbCommandBuilder insert or update rows by column
' position. Print_Report loads a layout, copies its stored values into the controls, repoints and
' rewrites the report's OleDbDataSource, and stamps date and time fields before running and
' printing. Many reads go through sql_query, whose reader closes its connection only when the
' caller closes the reader. The last region converts a TreeView to and from XML, keeping each
' node's status and code in a Hashtable of s_attrib keyed by TreeNode.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.DataSources
Imports System.Data.OleDb
Imports System.Text
Imports System.IO
Imports System.Drawing.Printing
Imports System.Xml
Imports System.Reflection

Module db_functions
#Region "Public Variables"
	''' <summary>
	''' Module-level table. The functions below that take a parameter named ht use that parameter,
	''' which hides this field inside them.
	''' </summary>
	Public ht As Hashtable

	''' <summary>
	''' Wraps mssql_connection. It must be set before sql_query_mssql, fill_combo_with_query or
	''' fill_object_with_sql_andre is called, because they open their connections with it.
	''' </summary>
	Public Property mssql_conn() As String
		Get
			Return mssql_connection
		End Get
		Set(ByVal Value As String)
			mssql_connection = Value
		End Set
	End Property

	''' <summary>
	''' Value stored per TreeNode in the tree hashtable. status holds a colour key such as "0", "1"
	''' or "2", and codice holds the trimmed code. It is a Structure, so the save functions copy an
	''' entry out, change it and write it back.
	''' </summary>
	Public Structure s_attrib
		Dim status As String
		Dim codice As String
	End Structure

	''' <summary>
	''' Connection string read by the mssql helpers. The other helpers use WSS.connstring or
	''' WSS.access_connstring instead.
	''' </summary>
	Dim mssql_connection As String
#End Region

#Region "get info form DB"
	''' <summary>
	''' Copies the matching T_FORMULAR row into WSS.WSF by column position, so columns 0-5 must be
	''' f_id, author_id, datum, title, version and group_id in that order. If no row matches,
	''' WSS.WSF keeps its previous values. If several match, the last one read wins. The function
	''' has no return value.
	''' </summary>
	Public Function Get_Formular_info(ByVal id As Integer)
		Dim dr_formular As OleDbDataReader
		Dim query As String
		'1. Formular laden (t_formular)
		query = "select * from t_formular where f_id = " & id
		' On a failed query sql_query shows a message and returns the passed-in reader, which is
		' Nothing here, so the Read below would throw.
		dr_formular = sql_query(query, dr_formular)
		While dr_formular.Read
			WSS.WSF.f_id = dr_formular.GetValue(0)
			WSS.WSF.author_id = dr_formular.GetValue(1)
			WSS.WSF.datum = dr_formular.GetValue(2)
			WSS.WSF.title = dr_formular.GetValue(3)
			WSS.WSF.version = dr_formular.GetValue(4)
			WSS.WSF.group_id = dr_formular.GetValue(5)
		End While
		dr_formular.Close()
	End Function

	''' <summary>
	''' Loads a t_cross row into WSS.WSC by position, using thirteen columns (0-12). The two date
	''' columns go through ToString, so a NULL becomes an empty string instead of DBNull.
	''' </summary>
	Public Function Get_Cross_info(ByVal id As Integer)
		Dim dr_cross As OleDbDataReader
		Dim query As String
		query = "select * from t_cross" & _
						" where id = " & id
		dr_cross = sql_query(query, dr_cross)
		While dr_cross.Read()
			WSS.WSC.CR_ID = dr_cross.GetValue(0) 'id
			WSS.WSC.title = dr_cross.GetValue(1) 'title
			WSS.WSC.datum = dr_cross.GetValue(2).ToString 'datum
			WSS.WSC.status = dr_cross.GetValue(3) 'status
			WSS.WSC.author_id = dr_cross.GetValue(4) 'author_id
			WSS.WSC.fach_id = dr_cross.GetValue(5) 'fach_id
			WSS.WSC.patient_id = dr_cross.GetValue(6) 'patien_id
			WSS.WSC.doctor_id = dr_cross.GetValue(7) 'doctor_id
			WSS.WSC.f_id = dr_cross.GetValue(8) 'f_id
			WSS.WSC.freidatum = dr_cross.GetValue(9).ToString 'datum_frei
			WSS.WSC.BID = dr_cross.GetValue(10)
			WSS.WSC.benutzer_id = dr_cross.GetValue(11)
            ' Column 12 may be NULL. Assigning DBNull to the string field would fail, so it is
            ' mapped to "".
            If Not IsDBNull(dr_cross.GetValue(12)) Then
                WSS.WSC.betreff = dr_cross.GetValue(12)
            Else
                WSS.WSC.betreff = ""
            End If

		End While
		dr_cross.Close()
	End Function
	''' <summary>
	''' Loads a t_txb row into WSS.TXB by position for columns 0-6. datum is read by name and stored
	''' as day.month.year text with two-digit day and month.
	''' </summary>
	Public Function Get_Textbaustein_info(ByVal id As Integer)
		Dim dr_tx As OleDbDataReader
		Dim query As String
		query = "select * from t_txb where id = " & id
		dr_tx = sql_query(query, dr_tx)
		While dr_tx.Read
			WSS.TXB.ID = dr_tx.GetValue(0)
			WSS.TXB.name = dr_tx.GetValue(1)
			WSS.TXB.description = dr_tx.GetValue(2)
			WSS.TXB.Author_ID = dr_tx.GetValue(3)
			WSS.TXB.user_version = dr_tx.GetValue(4)
			WSS.TXB.owner_version = dr_tx.GetValue(5)
			WSS.TXB.Status_ID = dr_tx.GetValue(6)
            ' A NULL date stays empty. CDate on an empty string would throw.
            If dr_tx("datum") IsNot DBNull.Value Then
                WSS.TXB.datum = Format(CDate(dr_tx("datum").ToString()), "dd.MM.yyyy")
            Else
                WSS.TXB.datum = ""
            End If
		End While
		dr_tx.Close()
	End Function
#End Region

	''' <summary>
	''' Points the layout's saved OleDbDataSource at WSS.access_connstring, so the report reads the
	''' current database and not the one stored in the layout. A report without a data source is
	''' left alone.
	''' </summary>
	Public Sub patch_oledb(ByVal rpt As ActiveReport)
        Dim tmp_sql As OleDbDataSource = rpt.DataSource
        If Not tmp_sql Is Nothing Then
            tmp_sql.ConnectionString = WSS.access_connstring
            rpt.DataSource = tmp_sql
        End If
    End Sub
    ''' <summary>
    ''' Replaces the report SQL with one built from the positive ids in WSC. Each positive id adds a
    ''' condition, select-list entries from WSS.sel_* and a table. Example: doctor_id 5 and CR_ID 9
    ''' with the others 0 give "SELECT &lt;sel_doctor&gt; , &lt;sel_doctor_old&gt; ,
    ''' &lt;sel_datum&gt; FROM T_DOCTORS , T_CROSS WHERE T_DOCTORS.ID = 5 AND T_CROSS.ID = 9". Call
    ''' patch_oledb first, because both edit the same data source object.
    ''' </summary>
    Public Sub set_rpt_query(ByVal WSC As CR_info, ByVal rpt As ActiveReport)
        Dim tmp_sql As OleDbDataSource = rpt.DataSource
        If Not tmp_sql Is Nothing Then
            Dim query As Object = Split(LCase(tmp_sql.SQL.ToString), "where")
            Dim str As New StringBuilder
            Dim coll As New Collection
            Dim coll_do_where_old As New Collection
            Dim tbl As New Collection
            Dim sql_select As New StringBuilder
            Dim sql_param As New StringBuilder
            Dim i As Integer
            If WSC.doctor_id > 0 Then
                coll.Add(" T_DOCTORS.ID = " & WSC.doctor_id)
                coll_do_where_old.Add(WSS.sel_doctor & " , " & WSS.sel_doctor_old)
                tbl.Add("T_DOCTORS")
            End If
            If WSC.patient_id > 0 Then
                coll.Add(" T_PATIENTS.ID = " & WSC.patient_id)
                coll_do_where_old.Add(WSS.sel_patient)
                tbl.Add("T_PATIENTS")
            End If
            If WSC.benutzer_id > 0 Then
                coll.Add(" T_BENUTZER.ID = " & WSC.benutzer_id)
                coll_do_where_old.Add(WSS.sel_benutzer)
                tbl.Add("T_BENUTZER")
            End If
            If WSC.CR_ID > 0 Then
                coll.Add(" T_CROSS.ID = " & WSC.CR_ID)
                coll_do_where_old.Add(WSS.sel_datum)
                tbl.Add("T_CROSS")
            End If

            ' With no positive id the loaded SQL is left as it was.
            If coll.Count > 0 Then
                'append new field
                For Each item As String In coll
                    ' The shared counter i decides whether a part is the first one (WHERE, SELECT,
                    ' FROM) or a later one (AND or comma).
                    If i = 0 Then
                        str.Append(" WHERE ")
                    Else
                        str.Append(" AND ")
                    End If
                    str.Append(item)
                    i += 1
                Next
                'append old fields
                If coll_do_where_old.Count > 0 Then
                    ' i is reset because the same counter drives each of the three loops.
                    i = 0
                    For Each item As String In coll_do_where_old
                        If i = 0 Then
                            sql_select.Append("SELECT ")
                        Else
                            sql_select.Append(" , ")
                        End If
                        sql_select.Append(item)
                        i += 1
                    Next
                End If
                'append new tables
                If tbl.Count > 0 Then
                    i = 0
                    For Each item As String In tbl
                        If i = 0 Then
                            sql_select.Append(" FROM ")
                        Else
                            sql_select.Append(" , ")
                        End If
                        sql_select.Append(item)
                        i += 1
                    Next
                End If
                ' The select list and table list come before the WHERE text. Only tables whose id
                ' is positive appear in FROM.
                tmp_sql.SQL = sql_select.ToString & str.ToString
                rpt.DataSource = tmp_sql
            Else
                ' Only the local reference is cleared. rpt keeps the SQL it loaded.
                tmp_sql = Nothing
            End If
        End If
    End Sub

	''' <summary>
	''' Walks every control in every section. A control whose Tag starts with _DATE_ or _TIME_, in
	''' any letter case, gets today's date as dd.MM.yyyy or the current 24-hour time as HH:mm.
	''' </summary>
	Public Sub set_extra_field(ByVal rpt As ActiveReport)
		Dim secc As Section
		Dim obj As Object
		For Each secc In rpt.Sections
			For Each obj In secc.Controls
				If UCase(Mid(obj.tag, 1, 6)) = "_DATE_" Then obj.text() = Format(Now, "dd.MM.yyyy").ToString
				If UCase(Mid(obj.tag, 1, 6)) = "_TIME_" Then obj.text() = Format(Now, "HH:mm").ToString
			Next
		Next
	End Sub

	''' <summary>
	''' Fills the unbound controls from the saved row in rpt_table. The row for wsc.BID is read into
	''' a hashtable of column name to string value. Each textbox or checkbox whose Name matches a
	''' column then gets that value. create_bericht_table names those columns after the controls. A
	''' BID of 0 means nothing has been saved, so nothing is loaded.
	''' </summary>
	Public Sub load_rpt_values_from_database(ByVal rpt_table As String, ByRef wsc As CR_info, ByVal rpt As Object)
		Dim sb As New StringBuilder
		Try
			If wsc.BID = 0 Then Exit Sub
			Dim mh As New Hashtable
			Dim dtype As DataDynamicsType
			Dim sec, ctrl As Object
			' sb is declared outside the Try so the Catch can show the statement that failed.
			sb.Append("select * from " & rpt_table & " where BID = " & wsc.BID)
			' Exactly one row is expected. A second row would repeat the column names, and
			' Hashtable.Add would throw into the Catch below.
			fill_hash_with_access_sql(mh, sb.ToString)
			For Each sec In rpt.Sections()
				For Each ctrl In sec.controls
					dtype = get_datadynamics_type(ctrl)
					Select Case dtype

						Case DataDynamicsType.textbox
							' A control with no matching column gets Nothing from the lookup.
							' Values arrive as strings, so checkboxes rely on late-bound
							' string-to-Boolean conversion.
							ctrl.text() = mh.Item(ctrl.name)

						Case DataDynamicsType.checkbox
							ctrl.checked() = mh.Item(ctrl.name)
					End Select
				Next
			Next
		Catch ex As Exception
			MsgBox(sb.ToString & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Fehler: Bericht Datenbank Inhalt laden")
		End Try
	End Sub

	''' <summary>
	''' Order matters. The layout must be loaded before values are copied into its controls. The
	''' data source is repointed before set_rpt_query rewrites its SQL. Date and time stamps come
	''' last, so they overwrite any stored value in those controls.
	''' </summary>
	Public Function Print_Report(ByVal flag1 As Boolean, ByVal flag2 As Boolean)
		Dim rpt As New ActiveReport
		'1. Formular laden
		load_formular_from_DB(WSS.WSC.f_id, rpt)

		'2. Namen für Bericht laden (tabelle Bericht_XX)
		Dim rpt_tab As String = "BERICHT_" & WSS.WSC.f_id

		'3. wert übertragen in report
		load_rpt_values_from_database(rpt_tab, WSS.WSC, rpt)
		'4. Query für Oledb DC setzen
		patch_oledb(rpt)
		set_rpt_query(WSS.WSC, rpt)

        '7. Extra Report Felder setzen für Datum und Zeit
        set_extra_field(rpt)

		' Demo installations print with the watermark image.
		If WSS.demo_version = True Then rpt.Watermark = WSS.Img_Watermark
		' The printer name is cleared before Run. The settings held in WSS.stampante are applied
		' after Run and before Print.
		rpt.Document.Printer.PrinterName = ""
		rpt.Run()
		CType(rpt.Document.Printer, PrintDocument).PrinterSettings = WSS.stampante
		rpt.Document.Print(flag1, flag2)
	End Function
	''' <summary>
	''' Same printing path as Print_Report for WSS.WSF.f_id, but without stored values or the SQL
	''' rewrite, so the bare form layout is printed.
	''' </summary>
	Public Function Print_Formular(ByVal flag1 As Boolean, ByVal flag2 As Boolean)
		Dim rpt As New ActiveReport

		load_formular_from_DB(WSS.WSF.f_id, rpt)
		patch_oledb(rpt)
		set_extra_field(rpt)
		If WSS.demo_version = True Then rpt.Watermark = WSS.Img_Watermark
		rpt.Document.Printer.PrinterName = ""
		rpt.Run()
		CType(rpt.Document.Printer, PrintDocument).PrinterSettings = WSS.stampante
		rpt.Document.Print(flag1, flag2)
	End Function
	''' <summary>
	''' Returns the first column of the first row as text, or Nothing when there are no rows; in VB,
	''' Nothing compares equal to "". When ret_string is True an error returns the exception message
	''' instead, which a caller cannot tell apart from data. Otherwise a message box is shown and
	''' Nothing is returned.
	''' </summary>
	Public Function one_shot_query(ByVal sql As String, Optional ByVal ret_string As Boolean = False) As String
		Dim dr As OleDbDataReader
		Dim rs As String
		Try
			dr = sql_query(sql, dr)
			If dr.HasRows = True Then
				dr.Read()
				rs = dr.GetValue(0).ToString
			End If
			dr.Close()
		Catch ex As Exception
			If ret_string Then
				Return ex.Message
			Else
                MessageBox.Show(sql & vbCr & ex.StackTrace & vbCr & ex.Message, "one shot query", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			End If
		End Try
		Return rs
	End Function
	''' <summary>
	''' Adds the column names of the result set, not its row values, to combo.Items. It uses the
	''' mssql connection string. combo is late-bound, so any object with an Items.Add method works.
	''' </summary>
	Public Function fill_object_with_sql_andre(ByRef combo As Object, ByVal sql As String)
		Dim str_conn As String = mssql_connection
		Dim DBconnection As New OleDbConnection(str_conn)


        Dim SQLcommand As New OleDbCommand
		Dim mDS As New DataSet
		Dim col As DataColumn
		Try
			Dim myDataAdapter As New OleDbDataAdapter(sql, DBconnection)

			DBconnection.Open()
			myDataAdapter.Fill(mDS)
			myDataAdapter.Dispose()
			' Only the first table's column headers are used. Rows returned by the query are
			' ignored.
			For Each col In mDS.Tables(0).Columns()
				combo.Items.Add(col.ColumnName.ToString())
			Next
			mDS.Dispose()
			Exit Function
		Catch ex As Exception
			MsgBox(ex.StackTrace & vbCr & ex.Message & vbCr & "pfad=" & WSS.AccessDB & vbCr & "sql=" & sql, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
			Exit Function
		Finally
			DBconnection.Close()
            DBconnection = Nothing
		End Try
	End Function

	''' <summary>
	''' Same as fill_object_with_sql_andre but against WSS.connstring: the column names of the
	''' result are added to combo.Items.
	''' </summary>
	Public Function fill_object_with_sql(ByRef combo As Object, ByVal sql As String)
		Dim str_conn As String = WSS.connstring
		Dim DBconnection As New OleDbConnection(str_conn)


        Dim SQLcommand As New OleDbCommand
		Dim mDS As New DataSet
		Dim col As DataColumn
		Try
            Dim myDataAdapter As New OleDbDataAdapter(sql, DBconnection)
            DBconnection.Open()
			myDataAdapter.Fill(mDS)
			myDataAdapter.Dispose()
			For Each col In mDS.Tables(0).Columns()
				combo.Items.Add(col.ColumnName.ToString())
			Next
			mDS.Dispose()
			Exit Function
		Catch ex As Exception
			MsgBox(sql.ToString & vbCr & ex.StackTrace & vbCr & ex.Message & vbCr & "pfad=" & WSS.AccessDB & vbCr & "sql=" & sql, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
			Exit Function
		Finally
			DBconnection.Close()
            DBconnection = Nothing
		End Try
	End Function
    ''' <summary>
    ''' Fills the caller's DataSet and also returns it. On an error it shows a message and returns
    ''' Nothing. load_formular_from_DB assigns that result back, so a failure surfaces there as an
    ''' exception on Tables.
    ''' </summary>
    Public Function get_dataset(ByVal sql As String, ByRef ds As DataSet)
        Dim str_conn As String = WSS.connstring
        Dim DBconnection As New OleDbConnection(str_conn)
        Dim SQLcommand As New OleDbCommand
        Try
            Dim myDataAdapter As New OleDbDataAdapter(sql, DBconnection)
            DBconnection.Open()
            ' The connection is opened explicitly, so Fill leaves it open. The Finally block
            ' closes it.
            myDataAdapter.Fill(ds)
            myDataAdapter.Dispose()
            Return ds
        Catch ex As Exception
            MsgBox(sql.ToString & vbCr & ex.StackTrace & vbCr & ex.Message & vbCr & "pfad=" & WSS.AccessDB & vbCr & "sql=" & sql, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            Exit Function
        Finally
            DBconnection.Close()
            DBconnection = Nothing
        End Try

    End Function
    ''' <summary>
    ''' Builds an adapter for sql on a new connection. The connection is opened to test it and then
    ''' closed in Finally, so da holds a closed connection. The adapter's Fill and Update open and
    ''' close a closed connection themselves.
    ''' </summary>
    Public Function get_data_adapter(ByVal sql As String, ByRef da As OleDbDataAdapter)
        Dim DBconnection As OleDbConnection
        Try
            DBconnection = New OleDbConnection(WSS.connstring)
            Dim SQLcommand As New OleDbCommand
            da = New OleDbDataAdapter(sql, DBconnection)
            DBconnection.Open()
            Exit Function
        Catch ex As Exception
            MsgBox(sql.ToString & vbCr & ex.StackTrace & vbCr & ex.Message & vbCr & "pfad=" & WSS.AccessDB & vbCr & "sql=" & sql, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            Exit Function
        Finally
            DBconnection.Close()
            DBconnection = Nothing
        End Try

    End Function
	''' <summary>
	''' Refills the combo from an mssql query. It puts an empty item at index 0, then the field
	''' column of each row. It returns the index of the last row whose second column (index 1), as
	''' text, equals ID. Example: column 1 values "3", "7", "9" with ID "7" return 2. No match
	''' returns 0, which is the blank item.
	''' </summary>
	Public Function fill_combo_with_query(ByRef combo As ComboBox, ByVal query As String, ByVal field As String, ByVal ID As String)
		Dim dr_crosstab As OleDbDataReader
		dr_crosstab = sql_query_mssql(query, dr_crosstab)
		Dim i As Integer
		combo.Items.Clear()
		combo.Items.Add("")
		Dim sel_index As Integer
		While dr_crosstab.Read
			i += 1
			combo.Items.Add(dr_crosstab.Item(field))
			' The match is made on column 1, not on the field column whose text is shown.
			If ID = dr_crosstab.Item(1).ToString() Then
				sel_index = i
			End If
		End While
		dr_crosstab.Close()
		Return sel_index
	End Function
	''' <summary>
	''' Adds every column of each row to ht as column name to value text, with DBNull becoming "".
	''' Because Hashtable.Add throws on a repeated key, a query returning more than one row throws
	''' on the second row.
	''' </summary>
	Public Function fill_hash_with_access_sql(ByRef ht As Hashtable, ByVal sql As String)
		Dim dr As OleDbDataReader
		dr = sql_query(sql, dr)
		While dr.Read()
			Dim ii As Integer
			Dim end_of_cicle As Integer = dr.FieldCount - 1
			For ii = 0 To end_of_cicle
				ht.Add(dr.GetName(ii).ToString, dr.GetValue(ii).ToString)
			Next
		End While
		dr.Close()

	End Function

	''' <summary>
	''' Treats the first two columns as key and value pairs. A repeated key in column 0 throws into
	''' the Catch, and the pairs added before it stay in ht.
	''' </summary>
	Public Function fill_hash_with_access_query(ByRef ht As Hashtable, ByVal sql As String)
        Dim dr As OleDbDataReader
		Try
			dr = sql_query(sql, dr)
			While dr.Read()
				ht.Add(dr.GetValue(0).ToString, dr.GetValue(1).ToString)
			End While
			dr.Close()
		Catch ex As Exception
			MsgBox(sql.ToString & vbCr & ex.StackTrace & vbCr & ex.Message & vbCr & "sql= " & sql & vbCr & "Fehler: Access query befehl", MsgBoxStyle.OkOnly + MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation)
			Exit Function
		End Try
	End Function

	''' <summary>
	''' Maps a report control to DataDynamicsType by exact full type name, so a derived type is not
	''' recognised. Nothing maps to shape. Any other type falls out of the Select without a Return
	''' and yields the enum's zero value.
	''' </summary>
	Public Function get_datadynamics_type(ByVal obj As Object) As DataDynamicsType

		If IsNothing(obj) Then
			Return DataDynamicsType.shape
		End If
		Dim type_name As String
		type_name = obj.GetType().ToString()

		Select Case type_name
			Case "DataDynamics.ActiveReports.TextBox"
				Return DataDynamicsType.textbox
			Case "DataDynamics.ActiveReports.CheckBox"
				Return DataDynamicsType.checkbox
			Case "DataDynamics.ActiveReports.Picture"
				Return DataDynamicsType.picturebox
			Case "DataDynamics.ActiveReports.Label"
				Return DataDynamicsType.label
			Case "DataDynamics.ActiveReports.Shape"
				Return DataDynamicsType.shape
			Case "DataDynamics.ActiveReports.Line"
				Return DataDynamicsType.line
			Case Else
				Exit Select
		End Select

	End Function

	''' <summary>
	''' Parses a control Tag made of ";"-separated "key=value" parts; keys are ignored and only
	''' position counts. With tag "T=Head;X=12;P=3;" the trailing separator makes four parts, so
	''' title is Head, txb is 12 and beh is 3. "T=a;X=b;P=3" has only three parts, so beh stays
	''' unset. A tag with two parts or fewer sets only s_OBJ.
	''' </summary>
	Public Sub Build_Structure(ByRef st As Object, ByRef obj As Object)
		st.s_OBJ = obj
		Dim s As Object
		Dim divisore As String = ";"
		Dim c As Object = Split(obj.tag, divisore)
		If UBound(c) <= 1 Then
			Exit Sub
		End If
		Dim temp As Object = Split(c(0), "=")
		' A part without "=" has no element 1, and this index throws.
		st.s_TITLE = temp(1)
		temp = Split(c(1), "=")
		st.s_TXB = temp(1)
		Dim page As Integer
		If UBound(c) >= 3 Then
			s = Split(c(2), "=")
			page = s(1)
			st.s_beh = page
		End If
	End Sub

	''' <summary>
	''' Dir returns the first matching name or "", so a path containing wildcards counts as existing
	''' when anything matches it.
	''' </summary>
	Public Function file_exist(ByVal file As String)
		Dim ss As String
		ss = Dir(file)
		If ss <> "" Then Return True
		Return False
	End Function


	Public Sub mydebug(ByRef node As TreeNode)

	End Sub

	''' <summary>
	''' Next id is the queried maximum plus one, raised by WSS.MinID when below it. With MinID 1000:
	''' an empty table gives Nothing, then 1, then 1001. A maximum of 5 gives 6, then 1006. A
	''' maximum of 1500 gives 1501.
	''' </summary>
	Public Function get_new_id(ByVal sql As String) As Long
		Dim tmp As String
		Dim max_long As Long
		tmp = one_shot_query(sql)
		If tmp <> "" Then max_long = CType(tmp, Long)
		max_long += 1
		If max_long < WSS.MinID Then
			max_long += WSS.MinID
		End If
		Return max_long
	End Function
	Public Function separator()

    End Function
	''' <summary>
	''' Inserts a new T_FORMULAR row holding the serialized layout and returns its new F_ID. It
	''' returns 0 if the insert fails, because Ignore_Error suppresses the message. An exception
	''' before the insert shows a message and leaves the Long result at 0.
	''' </summary>
	Public Function AddNew_Formular(ByRef rpt As ActiveReport, _
									  ByVal author_id As Integer, _
									  ByVal title As String, _
									  ByVal version As Integer, _
									  ByVal group_id As Integer) As Long
        Try
            Dim table As String = "T_FORMULAR"
            Dim f_data As String
            Dim f_id As Long
            Dim sql_str As String
            sql_str = "SELECT Max(F_ID) FROM T_FORMULAR"
            f_id = get_new_id(sql_str)
            Dim ms As New MemoryStream
            rpt.SaveLayout(ms)
            ' A VB array bound is the last index, so the buffer has ms.Length + 1 bytes and the
            ' final one stays zero. load_formular_from_DB retries without the final byte when a
            ' layout will not load.
            Dim bBuff(ms.Length) As Byte
            ms.Position = 0
            ms.Read(bBuff, 0, ms.Length)
            Dim oConverter As New System.Text.UnicodeEncoding
            ' The layout bytes are stored as a UTF-16 string in F_DATA. load_formular_from_DB
            ' reverses this with the same encoding.
            f_data = oConverter.GetString(bBuff)
            Dim arr As New ArrayList
            ' AddNew_Generic_Record fills columns from index 0, so the order of these fifteen
            ' values must match the column order of T_FORMULAR.
            arr.Add(f_id)
            arr.Add(author_id)
            ' Creation date as dd-MM-yyyy text. The later timestamp adds HH:mm, the same format
            ' Update_Formular writes into MOD_DATE.
            arr.Add(Format(Now(), "dd-MM-yyyy"))    'datum
            arr.Add(title)
            arr.Add(version)
            arr.Add(group_id)
            arr.Add(False)
            arr.Add(False)
            arr.Add(f_data)
            arr.Add(1)
            arr.Add(True)
            arr.Add(0)  'network ID
            arr.Add(0)  'user Version
            arr.Add(Format(Now(), "dd-MM-yyyy HH:mm"))
            Dim new_guid As Guid = Guid.NewGuid()
            arr.Add(new_guid.ToString())
            If AddNew_Generic_Record(table, arr, True) Then
                Return f_id
            Else
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Fehler: Neues Formular einfügen")

        End Try
	End Function

	''' <summary>
	''' Creates or recreates BERICHT_&lt;ID&gt; with BID, UID and Title. It adds a memo column for
	''' each unbound textbox and a bit column for each unbound checkbox, each named after its
	''' control. These names are what load_rpt_values_from_database looks up. Because Create_Table
	''' drops the table first, rows already saved in it are lost.
	''' </summary>
	Public Sub create_bericht_table(ByVal ID As String, ByVal rpt As ActiveReport)
		Dim tmp_string As String = "BERICHT_" & ID
		Try

			Dim table_create As New Text.StringBuilder
			table_create.Append("(BID int PRIMARY KEY, UID int, Title char(100),")
			Dim sec As Object
			Dim ctrl As Object
			' A layout still carrying the default document name is renamed after its table.
			If rpt.Document.Name = "ARNet Document" Then rpt.Document.Name = tmp_string
			For Each sec In rpt.Sections
				For Each ctrl In sec.controls
					Select Case get_datadynamics_type(ctrl)
						Case DataDynamicsType.textbox
							' Controls bound through DataField take their value from the query, so
							' they get no column.
							If ctrl.DataField = "" Then
								table_create.Append(ctrl.Name & " memo,")
							End If
						Case DataDynamicsType.checkbox
							If ctrl.DataField = "" Then
								table_create.Append(ctrl.Name & " bit,")
							End If
					End Select
				Next
			Next
			' Drops the last comma. With no unbound controls, that is the comma after Title
			' char(100).
			table_create.Length = table_create.Length - 1
			' Example result: "(BID int PRIMARY KEY, UID int, Title char(100),txtA memo,chk1 bit,
			' sql_string memo )" when txtA and chk1 are unbound and the report has a data source.
			Dim SQL_Str As OleDbDataSource = rpt.DataSource()
			If Not SQL_Str Is Nothing Then
				table_create.Append(", sql_string memo ")
			End If
			table_create.Append(")")
			Create_Table(tmp_string, table_create.ToString)

		Catch ex As Exception
			MsgBox("Bericht ID = " & ID & vbCr & ex.Message & vbCr & ex.StackTrace, _
			  MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
			  "Fehler: Neu Tabelle Bericht")
		End Try

	End Sub
	''' <summary>
	''' Reads F_DATA for f_id, turns it back into UTF-16 bytes and loads it into rpt. It returns
	''' True on success. A missing row makes Rows(0) throw, which shows a message and returns False.
	''' </summary>
	Public Function load_formular_from_DB(ByVal f_id As Integer, ByRef rpt As ActiveReport) As Boolean
		Try

			Dim ds As New DataSet
			ds = get_dataset("select F_DATA from T_FORMULAR WHERE F_ID = " & f_id, ds)
			Dim mrow As DataRow = ds.Tables(0).Rows(0)
			Dim f_data As String = mrow("F_DATA")
			Dim oConverter As Object = New System.Text.UnicodeEncoding()
			Dim sbuff() As Byte = oConverter.GetBytes(f_data)

			Dim ms As New MemoryStream
			ms.Write(sbuff, 0, sbuff.Length)
			ms.Position = 0
			Try
				' If the full byte buffer will not load, the layout is rebuilt from all but its
				' last byte and loaded again. A second failure goes to the outer Catch.
				rpt.LoadLayout(ms)
			Catch
				ms.Close()
				ms = New MemoryStream()
                ms.Write(sbuff, 0, sbuff.Length - 1)
                ms.Position = 0
				rpt.LoadLayout(ms)
			End Try
			ms.Close()
			Return True

		Catch ex As Exception
			MsgBox("Formular ID = " & f_id & vbCr & ex.StackTrace & vbCr & ex.Message, _
			  MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
			  "Fehler: Formular laden (Datenbank)")
		End Try

	End Function

	''' <summary>
	''' Overwrites the T_FORMULAR row for F_ID with the WSS.WSF fields and rpt's current layout. It
	''' increments KUNDENVERSION, stamps MOD_DATE and sets AKTIV to 1. It returns True, or False
	''' after a message on any error.
	''' </summary>
	Public Function Update_Formular(ByVal F_ID As Integer, ByRef rpt As ActiveReport) As Boolean
		Dim con As New OleDbConnection(WSS.connstring)
		Try
			Dim table As String = "T_FORMULAR"
			Dim f_data As String
			Dim cmd As New OleDbCommand
			con.ConnectionString = WSS.connstring
			con.Open()
			cmd.CommandText = "select * from T_FORMULAR WHERE F_ID = " & F_ID
			cmd.Connection = con
			Dim da As New OleDbDataAdapter()
			da.SelectCommand = cmd
			Dim ds As New DataSet
			' The row is filled first because OleDbCommandBuilder derives the UPDATE from this
			' SELECT. That needs the table's key column in the result.
			da.Fill(ds, table)

			'leggere report e mettere in f_data
			Dim ms As New MemoryStream
			rpt.SaveLayout(ms)
			Dim bBuff(ms.Length) As Byte
			ms.Position = 0
			ms.Read(bBuff, 0, ms.Length)

			Dim oConverter As New System.Text.UnicodeEncoding
			f_data = oConverter.GetString(bBuff)

			' No row for F_ID makes this index throw, so nothing is written.
			Dim drow As DataRow = ds.Tables(table).Rows(0)
			'autore
			drow("AUTHOR_ID") = WSS.WSF.author_id
            drow("DATUM") = WSS.WSF.datum
            drow("TITLE") = WSS.WSF.title
            drow("VERSION") = WSS.WSF.version
            drow("GROUP_ID") = WSS.WSF.group_id
            drow("F_DATA") = f_data
            ' Each save increments KUNDENVERSION by one, so 4 becomes 5.
            drow("KUNDENVERSION") = drow("KUNDENVERSION") + 1
            drow("MOD_DATE") = Format(Now(), "dd-MM-yyyy HH:mm")
            drow("AKTIV") = 1
            Dim builder As OleDbCommandBuilder = New OleDbCommandBuilder(da)
			da.Update(ds, table)
			con.Close()
			Return True
		Catch ex As Exception
			MsgBox("Formular ID = " & F_ID & vbCr & ex.Message & vbCr & ex.StackTrace, _
			  MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
			  "Fehler: Formular Update")
		Finally
			con.Close()
		End Try

    End Function
	''' <summary>
	''' Appends one row to table. The whole table is read only to obtain its schema. arr fills
	''' columns 1 onward, leaving column 0 unset. Each value is stored as its ToString text, leaving
	''' type conversion to the provider.
	''' </summary>
	Public Function AddNew_Berichte(ByVal table As String, ByVal arr As ArrayList) As Boolean
		Try
			Dim con As New OleDbConnection(WSS.connstring)
			Dim cmd As New OleDbCommand
			con.ConnectionString = WSS.connstring
			con.Open()
			cmd.CommandText = "select * from " & table

			cmd.Connection = con
			Dim da As New OleDbDataAdapter
			da.SelectCommand = cmd
			Dim ds As New DataSet
			da.Fill(ds, table)
			Dim drow As DataRow = ds.Tables(table).NewRow()
			Dim i As Integer
			For i = 0 To arr.Count - 1
				' arr item 0 goes to column 1, so arr needs one item fewer than the table's
				' columns, at most.
				drow(i + 1) = arr.Item(i).ToString()
			Next
			ds.Tables(table).Rows.Add(drow)
			Dim builder As OleDbCommandBuilder = New OleDbCommandBuilder(da)
			da.Update(ds, table)
			builder.Dispose()
			da.Dispose()
			ds.Dispose()
			cmd.Dispose()
			con.Close()
			Return True
		Catch ex As Exception
			MsgBox("Tabelle: " & table & vbCr & ex.Message & vbCr & ex.StackTrace, _
			  MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
			  "Fehler: Neuer Bericht einfügen")
		End Try
	End Function

	''' <summary>
	''' Same as AddNew_Berichte, but the arr values keep their own types and are not converted to
	''' text.
	''' </summary>
	Public Function AddNew_Report(ByVal table As String, ByVal arr As ArrayList) As Boolean
		Try
			Dim con As New OleDbConnection(WSS.connstring)
			Dim cmd As New OleDbCommand
			con.ConnectionString = WSS.connstring
			con.Open()
			cmd.CommandText = "select * from " & table

			cmd.Connection = con
			Dim da As New OleDbDataAdapter
			da.SelectCommand = cmd
			Dim ds As New DataSet
			da.Fill(ds, table)
			Dim drow As DataRow = ds.Tables(table).NewRow()
			Dim i As Integer
			For i = 0 To arr.Count - 1
				drow(i + 1) = arr.Item(i)
			Next
			ds.Tables(table).Rows.Add(drow)
			Dim builder As OleDbCommandBuilder = New OleDbCommandBuilder(da)
			da.Update(ds, table)
			con.Close()
			Return True
		Catch ex As Exception
			MsgBox("Tabelle: " & table & vbCr & ex.Message & vbCr & ex.StackTrace, _
			  MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
			  "Fehler 2: Neu Bericht einfügen")
		End Try
	End Function

	''' <summary>
	''' Appends a row with arr filling columns 1 onward. The Finally block closes the connection on
	''' both success and error.
	''' </summary>
	Public Function AddNew_Record(ByVal table As String, ByVal arr As ArrayList) As Boolean
		Dim con As New OleDbConnection(WSS.connstring)
		Try
			Dim cmd As New OleDbCommand
			con.ConnectionString = WSS.connstring
			con.Open()
			cmd.CommandText = "select * from " & table

			cmd.Connection = con
			Dim da As New OleDbDataAdapter
			da.SelectCommand = cmd
			Dim ds As New DataSet
			da.Fill(ds, table)
			Dim drow As DataRow = ds.Tables(table).NewRow()
			Dim i As Integer
			For i = 0 To arr.Count - 1
				drow(i + 1) = arr.Item(i)
			Next
			ds.Tables(table).Rows.Add(drow)
			Dim builder As OleDbCommandBuilder = New OleDbCommandBuilder(da)
			da.Update(ds, table)
			con.Close()
			Return True
		Catch ex As Exception
			MsgBox(table & vbCr & ex.Message & vbCr & ex.StackTrace, _
			  MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
			  "Fehler: Neu Eintrag " & table)
		Finally
			con.Close()
		End Try

	End Function

    ''' <summary>
    ''' Appends a row with arr filling columns from index 0, so the caller supplies the key column
    ''' too. With Ignore_Error an error returns False without a message. Otherwise the message is
    ''' shown and the result stays False.
    ''' </summary>
    Public Function AddNew_Generic_Record(ByVal table As String, ByVal arr As ArrayList, Optional ByVal Ignore_Error As Boolean = False) As Boolean
        Dim con As New OleDbConnection(WSS.connstring)
        Try
            Dim cmd As New OleDbCommand
            con.ConnectionString = WSS.connstring
            con.Open()
            cmd.CommandText = "select * from " & table

            cmd.Connection = con
            Dim da As New OleDbDataAdapter
            da.SelectCommand = cmd
            Dim ds As New DataSet
            da.Fill(ds, table)
            Dim drow As DataRow = ds.Tables(table).NewRow()
            Dim i As Integer
            For i = 0 To arr.Count - 1
                drow(i) = arr.Item(i)
            Next
            ds.Tables(table).Rows.Add(drow)
            Dim builder As OleDbCommandBuilder = New OleDbCommandBuilder(da)
            da.Update(ds, table)
            con.Close()
            If WSS.demo_version = True Then
                ' In the demo version each insert into a table whose name starts with "BERICHT"
                ' and is longer than seven characters updates the report counter. Example:
                ' "BERICHT_12" counts, while "BERICHT" and "bericht_12" do not.
                If Len(table) > 7 Then
                    If Mid(table, 1, 7) = "BERICHT" Then
                        update_bericht_counter()
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            If Ignore_Error Then Return False
            MsgBox(table & vbCr & ex.Message & vbCr & ex.StackTrace, _
              MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
              "Fehler: Neu Eintrag (Allgemein)" & table)
        Finally
            con.Close()
        End Try

    End Function

	''' <summary>
	''' Rewrites the last row matching BID, with arr filling columns 1 onward as text.
	''' </summary>
	Public Function Replace_Berichte_old(ByVal table As String, ByVal arr As ArrayList, ByVal BID As Integer) As Boolean

		Dim con As New OleDbConnection(WSS.connstring)
		Dim cmd As New OleDbCommand
		Dim contact_mode As OleDbDataReader
		Dim row_nr As Integer
		Try
			con.ConnectionString = WSS.connstring
			con.Open()
			cmd.CommandText = "select * from " & table & " where BID = " & BID
			cmd.Connection = con
			Dim da As New OleDbDataAdapter(cmd.CommandText, con)
			Dim ds As New DataSet
			da.Fill(ds, table)
			row_nr = ds.Tables(table).Rows.Count
			' Rows.Count - 1 selects the last matching row. With no match the index is -1 and
			' throws into the Catch.
			Dim drow As DataRow = ds.Tables(table).Rows(row_nr - 1)
			Dim i As Integer
			For i = 0 To arr.Count - 1
				drow(i + 1) = arr.Item(i).ToString()
			Next
			Dim builder As OleDbCommandBuilder = New OleDbCommandBuilder(da)
			da.Update(ds, table)
			If Not contact_mode Is Nothing Then contact_mode.Close()
			con.Close()
			Return True
		Catch ex As Exception
			MsgBox(table & vbCr & BID & vbCr & ex.Message & vbCr & ex.StackTrace, _
			  MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
			  "Fehler: Bericht ersetzen")
		End Try

	End Function

	''' <summary>
	''' Rewrites the first row matching BID with arr values in columns 1 onward. It returns True, or
	''' False after a message when no row matches or the update fails.
	''' </summary>
	Public Function Update_Berichte(ByVal table As String, ByVal arr As ArrayList, ByVal BID As Integer) As Boolean
		Dim con As New OleDbConnection(WSS.connstring)
		Dim cmd As New OleDbCommand
		Try
			con.ConnectionString = WSS.connstring
			con.Open()
			cmd.CommandText = "select * from " & table & " where BID = " & BID
			cmd.Connection = con
			Dim da As New OleDbDataAdapter(cmd.CommandText, con)

			Dim ds As New DataSet
			da.Fill(ds, table)

			Dim drow As DataRow = ds.Tables(table).Rows(0)
			Dim i As Integer
			For i = 0 To arr.Count - 1
				drow(i + 1) = arr.Item(i)
			Next
			Dim builder As OleDbCommandBuilder = New OleDbCommandBuilder(da)
			' The UPDATE is taken from the builder explicitly, based on the SELECT above.
			da.UpdateCommand = builder.GetUpdateCommand()
			da.Update(ds, table)
			con.Close()
			Return True
		Catch ex As Exception
			MsgBox(table & vbCr & BID & vbCr & ex.Message & vbCr & ex.StackTrace, _
			  MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
			  "Fehler 1: Bericht ändern ")
		End Try
	End Function

	''' <summary>
	''' Rewrites the first row whose ID column matches, with arr in columns 1 onward, so column 0
	''' keeps its value.
	''' </summary>
	Public Function Update_Report(ByVal table As String, ByVal arr As ArrayList, ByVal ID As Integer) As Boolean

		Dim con As New OleDbConnection(WSS.connstring)
		Dim cmd As New OleDbCommand
		Try
			con.ConnectionString = WSS.connstring
			con.Open()
			cmd.CommandText = "select * from " & table & " where ID = " & ID
			cmd.Connection = con
			Dim da As New OleDbDataAdapter(cmd.CommandText, con)

			Dim ds As New DataSet
			da.Fill(ds, table)

			Dim drow As DataRow = ds.Tables(table).Rows(0)
			Dim i As Integer
			For i = 0 To arr.Count - 1
				drow(i + 1) = arr.Item(i)
			Next
			Dim builder As OleDbCommandBuilder = New OleDbCommandBuilder(da)
			da.UpdateCommand = builder.GetUpdateCommand()
			da.Update(ds, table)
			builder.Dispose()
			da.Dispose()
			ds.Dispose()
			cmd.Dispose()
			con.Close()

			Return True
		Catch ex As Exception
			MsgBox(table & vbCr & ID & vbCr & ex.Message & vbCr & ex.StackTrace, _
			  MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
			  "Fehler 2: Bericht ändern")
		End Try

    End Function

	''' <summary>
	''' Rewrites the first row matching ID with arr in columns 1 onward. It is the same as
	''' Update_Report apart from the error caption.
	''' </summary>
	Public Function Update_Record(ByVal table As String, ByVal arr As ArrayList, ByVal ID As Integer) As Boolean

		Dim con As New OleDbConnection(WSS.connstring)
		Dim cmd As New OleDbCommand
		Try
			con.ConnectionString = WSS.connstring
			con.Open()
			cmd.CommandText = "select * from " & table & " where ID = " & ID
			cmd.Connection = con
			Dim da As New OleDbDataAdapter(cmd.CommandText, con)

			Dim ds As New DataSet
			da.Fill(ds, table)

			Dim drow As DataRow = ds.Tables(table).Rows(0)
			Dim i As Integer
			For i = 0 To arr.Count - 1
				drow(i + 1) = arr.Item(i)
			Next
			Dim builder As OleDbCommandBuilder = New OleDbCommandBuilder(da)
			da.UpdateCommand = builder.GetUpdateCommand()
			da.Update(ds, table)
			builder.Dispose()
			da.Dispose()
			ds.Dispose()
			cmd.Dispose()
			con.Close()

			Return True
		Catch ex As Exception
			MsgBox(table & vbCr & ID & vbCr & ex.Message & vbCr & ex.StackTrace, _
			  MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
			  "Fehler 3: Update Record")
		End Try

	End Function


	''' <summary>
	''' Drops table and then creates it as "create table " &amp; table &amp; fields. fields must
	''' therefore start with "(", as create_bericht_table's text does. It returns True when the
	''' create succeeds.
	''' </summary>
	Public Function Create_Table(ByVal table As String, ByVal fields As String) As Boolean
		Dim con As New OleDbConnection(WSS.connstring)
		Dim SQL_DROP As String = "drop table " & table
		Dim SQL_CREATE As String = "create table " & table & fields
		Dim cmd As New OleDbCommand
		Try
			con.Open()
			cmd.Connection = con
			cmd.CommandText = SQL_DROP
			' The drop runs first so the create starts from an empty table.
			cmd.ExecuteNonQuery()
		Catch ex2 As OleDbException
			With ex2
				' One specific OleDbException error code from the drop is passed over silently.
				' Any other OleDb error is shown, and the create is still attempted.
				If .ErrorCode = -2147217865 Then
				Else
                    MsgBox(ex2.StackTrace & vbCr & ex2.Message & vbCr & "OleDbException 1" & vbCr & "Pfad= " & WSS.AccessDB & vbCr & "tabelle= " & table & vbCr & "felden= " & fields, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
				End If
			End With
		Catch ex As Exception
            MsgBox(ex.StackTrace & vbCr & ex.Message & vbCr & "Pfad= " & WSS.AccessDB & vbCr & "tabelle= " & table & vbCr & "felden= " & fields, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
			' A non-OleDb failure in the drop step, such as failing to open, stops here without a
			' create.
			Return False
		Finally

		End Try
		Try
			cmd.CommandText = SQL_CREATE
			cmd.ExecuteNonQuery()
		Catch ex2 As OleDbException
            MsgBox(ex2.StackTrace & vbCr & ex2.Message & vbCr & "OleDbException 2" & vbCr & "Pfad= " & WSS.AccessDB & vbCr & "tabelle= " & table & vbCr & "felden= " & fields, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
			Return False
		Catch ex As Exception
            MsgBox(ex.StackTrace & vbCr & ex.Message & vbCr & "(2) Pfad= " & WSS.AccessDB & vbCr & "tabelle= " & table & vbCr & "felden= " & fields, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
			Return False
		Finally
			con.Close()
			cmd = Nothing
			con = Nothing
		End Try
		Return True

	End Function


	''' <summary>
	''' Runs a non-query against WSS.access_connstring, not WSS.connstring. Success returns Nothing.
	''' Errors return a text starting "Fehler: SQL Befehl". When ret_string is False, a message box
	''' is also shown.
	''' </summary>
	Public Function sql_cmd(ByVal sql As String, Optional ByVal ret_string As Boolean = False) As String
		Dim con As New OleDbConnection(WSS.access_connstring)
		Dim cmd As New OleDbCommand
		Try
			con.Open()
			cmd.Connection = con
			cmd.CommandText = sql
			cmd.ExecuteNonQuery()
		Catch ex2 As OleDbException
			With ex2
				' The same error code passed over in Create_Table is ignored here too, and
				' execution continues as if the command succeeded.
				If .ErrorCode = -2147217865 Then
				Else
					If ret_string Then
						Return "Fehler: SQL Befehl 1" & vbCr & sql.ToString & vbCr & ex2.Message & vbCr & ex2.StackTrace
					Else
						MsgBox(ex2.StackTrace & vbCr & ex2.Message & vbCr & "pfad= " & WSS.AccessDB & vbCr & "sql= " & sql, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Fehler: SQL Befehl")
						Return "Fehler: SQL Befehl 2" & vbCr & sql.ToString & vbCr & ex2.Message & vbCr & ex2.StackTrace
					End If
				End If
			End With
		Catch ex As Exception
			If ret_string Then
				Return "Fehler: SQL Befehl 1" & vbCr & sql.ToString & vbCr & ex.Message & vbCr & ex.StackTrace
			Else
				MsgBox(ex.StackTrace & vbCr & ex.Message & vbCr & "pfad= " & WSS.AccessDB & vbCr & "sql= " & sql, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Fehler: SQL Befehl")
				Return "Fehler: SQL Befehl 2" & vbCr & sql.ToString & vbCr & ex.Message & vbCr & ex.StackTrace
			End If
		Finally
			If Not IsNothing(con) Then
				If con.State = ConnectionState.Open Then con.Close()
				con.Dispose()
			End If
			cmd.Dispose()
			
		End Try

		' Reached on success or after the ignored error code, because every other error path
		' returned from the Catch. So table_changed is set only in those cases.
		WSS.table_changed = True
	End Function
	''' <summary>
	''' Opens a reader on the mssql connection. CloseConnection ties the connection's lifetime to
	''' the reader, so the caller must Close the reader. On failure it shows a message and returns
	''' the dr argument unchanged.
	''' </summary>
	Public Function sql_query_mssql(ByVal sql As String, ByVal dr As OleDbDataReader) As OleDbDataReader
		Dim str_conn As String = mssql_connection
		Dim DBconnection As New OleDbConnection(str_conn)
		Dim SQLcommand As New OleDbCommand

		Try

			DBconnection.Open()
			SQLcommand.Connection = DBconnection
			SQLcommand.CommandText = sql
			dr = SQLcommand.ExecuteReader(CommandBehavior.CloseConnection)
		Catch ex As Exception
			MsgBox(ex.StackTrace & vbCr & ex.Message & vbCr & "pfad= " & WSS.AccessDB & vbCr & "sql= " & sql, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Fehler: SQL Abfrage")
			DBconnection.Close()
			Return dr
		Finally
			' Only the local references are dropped here. The connection stays open for the
			' returned reader.
			SQLcommand = Nothing
			DBconnection = Nothing
		End Try

		Return dr
	End Function
	''' <summary>
	''' Same pattern as sql_query_mssql over WSS.connstring. Callers get an open reader they must
	''' Close, or Nothing after a failed query when they passed Nothing.
	''' </summary>
	Public Function sql_query(ByVal sql As String, ByVal dr As OleDbDataReader) As OleDbDataReader
		Dim con As New OleDbConnection(WSS.connstring)
		Dim cmd As New OleDbCommand
		Try
			con.Open()
			cmd.Connection = con
			cmd.CommandText = sql
			dr = cmd.ExecuteReader(CommandBehavior.CloseConnection)
		Catch ex As Exception
			MsgBox(ex.Message & vbCr & ex.StackTrace & vbCr & "pfad= " & WSS.AccessDB & vbCr & "sql= " & sql, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Fehler: SQL Query")
			con.Close()
			Return dr
		Finally
			cmd = Nothing
			con = Nothing
		End Try

		Return dr
	End Function

	'Funzione da abbandonare e sostituire con appositi comandi per riempire listview
	Public Sub fill_group_table(ByVal path As String)
		' Inserts one tab_groups row per file directly in path, without subfolders, into the group
		' " Allgemein", including its leading space. Each insert goes through sql_cmd, so it uses
		' the access connection string.
		Dim gruppo As String
		gruppo = " Allgemein"
		Dim sb As New Text.StringBuilder
		Dim file As Object
		Dim divisore As String = "\"
		Dim arr As Object

		For Each file In Directory.GetFiles(path)
			' The last part after the final backslash is the bare file name.
			arr = Split(file, divisore)
			sb.Length = 0
			sb.Append("Insert into tab_groups(group_name,rep_name) values ('")
			' Single quotes are doubled for the SQL literal, so it's.rpx is written as
			' 'it''s.rpx'.
			sb.Append(gruppo & "','" & Replace(arr(UBound(arr, 1)).ToString, "'", "''") & "')")
			sql_cmd(sb.ToString)
		Next

	End Sub

	''' <summary>
	''' Adds the first column of each returned row, as text, to obj.items. The reader is closed
	''' after the loop, even when an error was shown.
	''' </summary>
	Public Function fill_object_with_values(ByRef obj As Object, ByVal sql As String)
		Dim dr As OleDbDataReader
		Try
			dr = sql_query(sql, dr)
			While dr.Read()
				obj.items.Add(dr.GetValue(0).ToString)
			End While
		Catch ex As Exception
			MsgBox(sql.ToString & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Fehler: Wert einfügen")
		End Try
		If Not dr Is Nothing Then dr.Close()
	End Function
#Region "Hashtable"
	''' <summary>
	''' Loads an active user (aktiv = 1) into TEMP_BEN by column position. Column 11 is skipped and
	''' column 12 goes to stan_ben. An inactive or missing user leaves TEMP_BEN unchanged.
	''' </summary>
	Public Sub Get_Benutzer_Info(ByVal ID As Integer, ByRef TEMP_BEN As BEN_info)
		Dim dr_benutzer As OleDbDataReader
		Dim sql As String = "select * from t_benutzer where aktiv = 1 AND id = " & ID
		dr_benutzer = sql_query(sql, dr_benutzer)

		While dr_benutzer.Read
			TEMP_BEN.ID = dr_benutzer.GetValue(0)
			TEMP_BEN.kurzname = dr_benutzer.GetValue(1).ToString
			TEMP_BEN.name = dr_benutzer.GetValue(2).ToString
			TEMP_BEN.kennwort = dr_benutzer.GetValue(3).ToString
			TEMP_BEN.Art = dr_benutzer.GetValue(4)
			TEMP_BEN.BS = dr_benutzer.GetValue(5)
			TEMP_BEN.BF = dr_benutzer.GetValue(6)
			TEMP_BEN.FB = dr_benutzer.GetValue(7)
			TEMP_BEN.TB = dr_benutzer.GetValue(8)
			TEMP_BEN.BV = dr_benutzer.GetValue(9)
			TEMP_BEN.BA = dr_benutzer.GetValue(10)
            TEMP_BEN.stan_ben = dr_benutzer.GetValue(12)
		End While
		dr_benutzer.Close()
	End Sub

	''' <summary>
	''' colore is a key into WSS.node_status, which yields the ARGB value painted on the node. The
	''' key is recorded in ht first, so Scan_Node and search_code can find it.
	''' </summary>
	Public Sub set_node_color(ByVal node As TreeNode, ByVal colore As String, ByRef ht As Hashtable)
		save_color_to_hashtable(node, colore, ht)
		node.ForeColor = Color.FromArgb(WSS.node_status(colore))
	End Sub
	''' <summary>
	''' Records a colour key for node. If node or ht is Nothing, nothing happens.
	''' </summary>
	Public Function save_color_to_hashtable(ByVal node As TreeNode, ByVal color As String, ByRef ht As Hashtable)
		If Not node Is Nothing Then
			If Not ht Is Nothing Then
				If ht.Contains(node) Then
					Dim r As s_attrib = ht.Item(node)
					r.status = color
					' s_attrib is a value type, so the changed copy must be stored back. Changing
					' r alone would leave the table entry untouched.
					ht.Item(node) = r
				Else
					Dim mm As New s_attrib
					mm.status = color
					ht.Add(node, mm)
				End If
			End If
		End If

	End Function

	''' <summary>
	''' Trims the code, writes it to node.Tag and records it in hash. An existing entry is updated
	''' even to an empty code. A new entry is added only for a non-empty code.
	''' </summary>
	Public Function save_code_to_hashtable(ByVal node As TreeNode, ByVal codice As String, ByRef hash As Hashtable)
		If Not node Is Nothing Then
			If Not hash Is Nothing Then
				codice = Trim(codice)
				' Tag is set even when the code is empty. Scan_Node writes a code attribute only
				' for a non-empty Tag.
				node.Tag = codice
				If hash.Contains(node) Then
					Dim r As s_attrib = hash.Item(node)
					r.codice = codice
					hash.Item(node) = r
				Else
					If codice <> "" Then
						Dim mm As New s_attrib
						mm.codice = codice
						hash.Add(node, mm)
					End If
				End If
			End If
		End If
	End Function
	''' <summary>
	''' Matches codes without regard to case by scanning every entry in hash. It expands and selects
	''' the first matching node in the hashtable's enumeration order, which is not tree order. An
	''' empty code does nothing.
	''' </summary>
	Public Function search_code(ByVal TV As TreeView, ByVal codice As String, ByRef hash As Hashtable)
		codice = LCase(codice)
		If codice <> "" Then
			Dim node As TreeNode
			Dim val As s_attrib
			Dim dd As DictionaryEntry
			Dim nodes As IDictionaryEnumerator = hash.GetEnumerator()
			While nodes.MoveNext()
				dd = nodes.Current()
				' The table may hold keys of other types. Only TreeNode keys are examined.
				If TypeOf (dd.Key) Is TreeNode Then
					val = dd.Value
					node = dd.Key
					If LCase(val.codice) = codice Then
						node.Expand()
						TV.SelectedNode = node
						Exit While
					End If
				End If
			End While
		End If
	End Function

	'Creazione del file XML per ogni formattazione
	Public Function Tree_To_XML(ByRef node As TreeNode, ByRef fileout As String, ByRef hash As Hashtable)
		' Writes the XML declaration and the opening item for node. Scan_Node then writes every
		' descendant and the closing tag for node itself. The root line has no status or code
		' attributes, and it needs a NodeFont because Bold is read from it.
		Try
			Dim fout_xml As StreamWriter = New StreamWriter(fileout)
			fout_xml.WriteLine("<?xml version=""1.0""?>")
			fout_xml.WriteLine("<item text=""" & Replace_Escape(node.Text) & """ bold=""" & node.NodeFont.Bold & """>")
			Scan_Node(node, fout_xml, hash)
			fout_xml.Close()
		Catch ex As Exception
			MsgBox(fileout.ToString & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Fehler: Baumansicht nach XML")
			Exit Function
		End Try
	End Function

	Public Function XML_To_Tree(ByRef tr As TreeView, ByVal xmlfile As String, ByRef hash As Hashtable)
		Dim xmldoc As New XmlDocument
		' With no resolver, external resources referenced by the file are not fetched while
		' loading.
		xmldoc.XmlResolver = Nothing
		tr.Nodes.Clear()
		tr.Font = New Font("Arial", tr.Font.Size, FontStyle.Bold)
		Try
			xmldoc.Load(xmlfile)
			Dim el As XmlElement = xmldoc.DocumentElement
			' A root without a text attribute is treated as a wrapper, and its first child becomes
			' the top item.
			If IsNothing(el.Attributes("text")) Then
				el = el.FirstChild
			End If
			DisplayXmlNode(el, tr.Nodes, hash)
		Catch ex As Exception
			MsgBox("Error in XML file" & vbCr & xmlfile.ToString & vbCr & ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Fehler: XML nach Baumansicht")
		End Try
		' The document is returned even after a load error, in which case it is empty.
		Return xmldoc
	End Function

	''' <summary>
	''' Writes one item line per child, indented with n tabs, and then recurses into that child. n
	''' rises by one before each descent and falls by one as each call ends. The final lines of
	''' every call write the closing tag for the node it was given.
	''' </summary>
	Private Function Scan_Node(ByVal node As TreeNode, ByVal fout As StreamWriter, ByRef hash As Hashtable)
		Try
			Static n As Integer = 1
			Static dd As String = """"
			Dim tabs_s As New Text.StringBuilder
			Dim line As New Text.StringBuilder
			Dim subnode As TreeNode
			For Each subnode In node.Nodes()
				tabs_s.Length = 0
				For i As Integer = 1 To n
					tabs_s.Append(vbTab)
				Next i
				line.Length = 0
				' The text is escaped so quotes, ampersands and angle brackets in node labels keep
				' the attribute well-formed.
				line.Append(dd & Replace_Escape(subnode.Text) & dd)
				line.Append(" bold=" & dd & subnode.NodeFont.Bold & dd)
				Dim node_color As System.Drawing.Color = subnode.ForeColor
				Dim argb As Integer = node_color.ToArgb
				' The foreground colour is written back as the digit of the matching
				' WSS.node_status entry. Any other colour writes no status attribute.
				Select Case argb
					Case WSS.node_status(0)
						line.Append(" status=" & dd & "0" & dd)
					Case WSS.node_status(1)
						line.Append(" status=" & dd & "1" & dd)
					Case WSS.node_status(2)
						line.Append(" status=" & dd & "2" & dd)
				End Select

				If subnode.Tag <> "" Then
					line.Append(" code=" & dd & Replace_Escape(subnode.Tag) & dd)
				End If
				line.Insert(0, "<item text = ")
				line.Insert(0, tabs_s)
				line.Append(">")
				fout.WriteLine(line.ToString)
				n = n + 1
				Scan_Node(subnode, fout, hash)
			Next subnode
			n = n - 1
			tabs_s.Length = 0
			For i As Integer = 1 To n
				tabs_s.Append(vbTab)
			Next i

			line.Length = 0
			line.Append("</item>")
			line.Insert(0, tabs_s)
			fout.WriteLine(line)
		Catch ex As Exception
			MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Fehler: Knoten einscannen")
			Exit Function
		End Try
	End Function

	''' <summary>
	''' Escapes the five XML special characters for use in an attribute value. Example: a&lt;b &amp;
	''' "c" becomes a&amp;lt;b &amp;amp; &amp;quot;c&amp;quot;.
	''' </summary>
	Public Function Replace_Escape(ByVal testo As String)


		' The ampersand must be handled before the other characters. Otherwise the "&" inside
		' "&lt;" and the other entities would itself be turned into "&amp;".
		testo = Replace(testo, "&", "#ampersend#")
        testo = Replace(testo, "<", "#left<#")
        testo = Replace(testo, ">", "#right>#")
        testo = Replace(testo, """", "#doublequote#")
		testo = Replace(testo, "'", "#singlequote#")

		'ora faccio la sostituzione effettiva
		testo = Replace(testo, "#ampersend#", "&amp;")
        testo = Replace(testo, "#left<#", "&lt;")
        testo = Replace(testo, "#right>#", "&gt;")
        testo = Replace(testo, "#doublequote#", "&quot;")
		testo = Replace(testo, "#singlequote#", "&apos;")

        Return testo
    End Function
    ''' <summary>
    ''' Questa funzione e' chiamata ricorsivamente per interpretare e caricare nella TreeView
    ''' </summary>
    Private Function DisplayXmlNode(ByVal xmlnode As XmlNode, ByVal nodes As TreeNodeCollection, ByRef hash As Hashtable)
		' Chooses a label from the attributes in order: text, then title, then bereich. A title or
		' bereich label makes the node bold unless a bold attribute says otherwise. An element
		' with none of them gets no TreeNode, and because its children are attached only under a
		' created node, its whole subtree is skipped.
		Try
			Dim bold As Boolean
			Dim nodeText As String
			Dim title As String
			Dim str_bereich As String
			If Not IsNothing(xmlnode.Attributes("text")) Then
				nodeText = xmlnode.Attributes("text").Value
			End If
			If Not IsNothing(xmlnode.Attributes("title")) Then
				title = xmlnode.Attributes("title").Value
			End If
			If Not IsNothing(xmlnode.Attributes("bereich")) Then
				str_bereich = xmlnode.Attributes("bereich").Value
			End If

			Dim testo As String
			If nodeText <> "" Then
				testo = nodeText
			Else
				bold = True
				If title <> "" Then
					testo = title
				Else
					testo = str_bereich
				End If
			End If

			Dim newchild As TreeNode
			If testo <> "" Then
				newchild = nodes.Add(testo)
				newchild.NodeFont = New Font("Arial", newchild.TreeView.Font.Size, FontStyle.Regular)
				' Tree_To_XML and Scan_Node write bold as "True" or "False", which converts
				' directly to the Boolean.
				If Not IsNothing(xmlnode.Attributes("bold")) Then
					bold = xmlnode.Attributes("bold").Value
				End If
				If bold = True Then
					newchild.NodeFont = New Font("Arial", newchild.TreeView.Font.Size, FontStyle.Bold)
					bold = False
				End If
				' The icon attribute sets both the normal and the selected image index.
				If Not IsNothing(xmlnode.Attributes("icon")) Then
					newchild.ImageIndex = xmlnode.Attributes("icon").Value
					newchild.SelectedImageIndex = newchild.ImageIndex

				End If
				' Accepts the digits Scan_Node writes, and also the names red, green and blue.
				' Each recognised value recolours the node and records the key in hash.
				If Not IsNothing(xmlnode.Attributes("status")) Then
					Dim r_flag As String = xmlnode.Attributes("status").Value
					Select Case r_flag
						Case "red", "0"
							newchild.ForeColor = Color.FromArgb(WSS.node_status(0))
							save_color_to_hashtable(newchild, "0", hash)
						Case "green", "1"
							newchild.ForeColor = Color.FromArgb(WSS.node_status(1))
							save_color_to_hashtable(newchild, "1", hash)
						Case "blue", "2"
							newchild.ForeColor = Color.FromArgb(WSS.node_status(2))
							save_color_to_hashtable(newchild, "2", hash)
					End Select
				End If
				' A code attribute becomes the node Tag and is recorded in hash, which keeps
				' search_code working after a reload.
				If Not IsNothing(xmlnode.Attributes("code")) Then
					Dim ddd As String = xmlnode.Attributes("code").Value
					save_code_to_hashtable(newchild, ddd, hash)
				End If
				Select Case xmlnode.NodeType
					Case XmlNodeType.Document
						'do nothing at the moment
					Case XmlNodeType.Element
						If xmlnode.Attributes.Count > 0 Then
							If testo <> "" Then
								newchild.Text = testo
							End If
						End If
					Case XmlNodeType.Text
						newchild.Text = xmlnode.Value
					Case XmlNodeType.CDATA
						newchild.Text = xmlnode.Value
				End Select
			End If
			Dim xNode As XmlNode
			' Child XML nodes are added under the TreeNode just created, rebuilding the hierarchy
			' depth by depth.
			For Each xNode In xmlnode.ChildNodes
				If IsNothing(newchild) = False Then
					If IsNothing(newchild.Nodes) = False Then
						DisplayXmlNode(xNode, newchild.Nodes, hash)
					End If
				End If
			Next
		Catch ex As Exception
			MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Fehler: XML Knot")
		End Try

	End Function

	''' <summary>
	''' Returns "" for a bold heading node and Nothing for a Nothing node. With handler_flag_all
	''' False it returns the node's own text. Otherwise it returns the node and its non-bold
	''' ancestors, outermost first, each followed by a space.
	''' </summary>
	Public Function get_text_from_tree(ByVal node As TreeNode, ByVal handler_flag_all As Boolean)
		If Not node Is Nothing Then
			Dim parent_str As New Text.StringBuilder
			Dim divisore As String = "!#!"
			Dim i As Integer
			Dim parents As Object
			If Not node.NodeFont Is Nothing Then
				If node.NodeFont.Bold Then
					Return ""
				End If
			End If
			If handler_flag_all = False Then
				If Not node.NodeFont Is Nothing Then
					If node.NodeFont.Bold = False Then
						parent_str.Append(node.Text)
					End If
				End If
			Else
				' The starting node is appended even when its NodeFont is Nothing. Ancestors need
				' a NodeFont that is not bold to be included.
				parent_str.Append(node.Text & divisore)
				node = node.Parent
				While Not node Is Nothing
					If Not node.NodeFont Is Nothing Then
						If node.NodeFont.Bold = False Then
							parent_str.Append(node.Text & divisore)
						End If
					End If

					node = node.Parent
				End While
				' Example: Root (bold) > A > B gives "B!#!A!#!". Root is skipped as bold.
				' Splitting yields "B", "A" and a trailing empty part.
				parents = Split(parent_str.ToString, divisore)
				'invertiamo l'ordine degli elementi
				parent_str.Length = 0
				' Starting at UBound - 1 skips the empty part after the final separator. Walking
				' backwards turns B, A into "A B ".
				For i = UBound(parents, 1) - 1 To 0 Step -1
					parent_str.Append(parents(i) & " ")
				Next
			End If
			Return parent_str.ToString()
		End If
	End Function

#End Region
End Module
