''' <summary>
''' Licenses the product from a form. On load it derives a product code from the computer ID, lists
''' the text module packages from the database, checks the active ones and shows the stored customer
''' number. On OK it builds the expected license code from the customer number, the product code and
''' the GUIDs of the checked packages, and compares it with the entered code. On a match it rewrites
''' the T_LICENSE row, activates the checked packages, calls VerifyLicense, clears WSS.QuitLicense
''' and closes. Packages found active at load stay checked through Listbox_Checked_Items, which
''' set_checked fills and the ItemCheck handler reads.
''' </summary>
Public Class Frm_Lizenzierung
    ''' <summary>
    ''' Holds the list indices of packages that were active at load; only set_checked adds to it.
    ''' </summary>
    Private Listbox_Checked_Items As New Collection
    Private Sub Frm_Lizenzierung_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 
        ' Initialisierung
        '
        WSS.QuitLicense = True
        '
        ' ermittel Computer ID und Produktcode
        '
        Dim current_computerid As String = GetComputerID()
        txt_produktcode.Text = GetProductcode("StarkeBerichte", current_computerid)
        '
        ' Fülle Listbox mit Textbaustein Paketen aus der DB
        '
        Dim quoted_list As New list_of_tables

        ' Each item reads as the name, 100 spaces, "###" and the GUID; the padding pushes the GUID
        ' out of view, and the other methods get it back by splitting on "###", taking index 1 and
        ' trimming.
        quoted_list.Fill_ListBox_With_Sql(WSS.access_connection, _
                                          "select (name  + SPACE(100) + '###' + PAKET_GUID) as myDescPackete  from T_TXB_PAKETE order by ID", _
                                          list_packete)

        ' The ItemCheck raised by each SetItemChecked call is let through, because set_checked
        ' adds the index to Listbox_Checked_Items only after that call.
        set_checked(list_packete)
        '
        ' Kundennummer aus Datenbank auslesen und anzeigen
        '
        Dim sql As String
        Dim result As String

        ' Single quotes in the product code are doubled so they stay inside the SQL literal.
        sql = "select kundenr from t_license where produktcode = '" & Replace(txt_produktcode.Text, "'", "''") & "'"
        result = one_shot_query(sql, False)
        If Not result Is Nothing Then
            txt_kundennr.Text = result.ToString
        End If
        '
        ' Lizenzcode aus Datenbank auslesen und anzeigen
        '
        sql = "select lizenzcode from t_license where produktcode = '" & Replace(txt_produktcode.Text, "'", "''") & "'"
        result = one_shot_query(sql, False)
        If Not result Is Nothing Then
            txt_lizenzcode.Text = WSS.Current_License_Code
        End If

    End Sub
    Private Sub cmd_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_ok.Click
        Dim msg As String
        Dim lizenz_from_checked As String = get_licensecode_from_checked()
        Dim accepted_licens As String = txt_lizenzcode.Text
        '
        ' Überprüfe ob Lizenzcode gültig ist
        '
        If Not lizenz_from_checked = accepted_licens Then
            msg = "Der eingegebene Lizenzcode ist ungültig!"
            MsgBox(msg, MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, Me.Text)
        Else
            ' The row is saved and the packages activated before VerifyLicense is called.
            save_license_info()
            enable_packets(list_packete)
            VerifyLicense()
            msg = "Lizenzierung erfolgreich !"
            MsgBox(msg, MsgBoxStyle.Information Or MsgBoxStyle.OKOnly, Me.Text)
            WSS.QuitLicense = False
            Me.Close()
        End If
    End Sub
    Private Sub cmd_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_cancel.Click
        Me.Close()
    End Sub
    Public Function save_license_info()
        Dim value_array As ArrayList

        ' The delete before the insert keeps one row per product code.
        sql_cmd("delete from T_LICENSE where Produktcode = '" & Replace(txt_produktcode.Text, "'", "''") & "'", False)

        value_array = New ArrayList
        value_array.Add("StarkeBerichte".ToString)
        value_array.Add(txt_produktcode.Text)
        value_array.Add(txt_kundennr.Text)
        value_array.Add(txt_lizenzcode.Text)
        AddNew_Generic_Record("T_LICENSE", value_array, False)
    End Function

    Public Function enable_packets(ByVal lbox As CheckedListBox)
        Dim temp_array As Object
        Dim paket_guid As New System.Text.StringBuilder
        Dim enumerator As IEnumerator
        Dim sql As String

        enumerator = lbox.CheckedItems.GetEnumerator
        While enumerator.MoveNext = True
            ' Cleared on each pass so that only the current item's GUID goes into the update.
            paket_guid.Length = 0
            temp_array = Split(enumerator.Current, "###")
            paket_guid.Append(Trim(temp_array(1)))
            sql = "Update T_TXB_PAKETE set aktiv = 1 where PAKET_GUID = '" & Replace(paket_guid.ToString, "'", "''") & "'"
            sql_cmd(sql, False)
        End While
    End Function

    ''' <summary>
    ''' Joins the checked GUIDs with no separator, in list order; returns an empty string if nothing
    ''' is checked.
    ''' </summary>
    Private Function get_checked(ByVal lbox As CheckedListBox) As String
        Dim temp_array As Object
        Dim paket_guid As New System.Text.StringBuilder
        Dim enumerator As IEnumerator

        enumerator = lbox.CheckedItems.GetEnumerator
        While enumerator.MoveNext = True
            temp_array = Split(enumerator.Current, "###")
            paket_guid.Append(Trim(temp_array(1)))
        End While
        Return paket_guid.ToString
    End Function
    Private Function set_checked(ByVal lbox As CheckedListBox)
        Dim temp_array As Object
        Dim enumerator As IEnumerator = lbox.Items.GetEnumerator
        Dim sql As String
        Dim paket_guid As String
        Dim check_item As Boolean

        For i As Integer = 0 To lbox.Items.Count - 1
            temp_array = Split(lbox.Items(i), "###")
            paket_guid = Trim(temp_array(1))
            sql = "select aktiv from T_TXB_PAKETE where PAKET_GUID = '" & Replace(paket_guid, "'", "''") & "'"
            ' The query result is converted to Boolean; a true value checks the item and records
            ' its index.
            check_item = one_shot_query(sql, False)
            If check_item = True Then
                lbox.SetItemChecked(i, True)
                Listbox_Checked_Items.Add(i)
            End If
        Next
    End Function
    Private Function get_licensecode_from_checked() As String
        Dim Possible_Result As New System.Text.StringBuilder
        Dim Result As String
        Possible_Result.Append(txt_kundennr.Text)
        Possible_Result.Append(txt_produktcode.Text)
        Possible_Result.Append(get_checked(list_packete))

        Result = GetLicensecode(Possible_Result.ToString)
        Return Result
    End Function
    Private Sub list_packete_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles list_packete.ItemCheck
        Dim index As Integer
        ' A package recorded at load has its new state forced back to Checked, so it can't be
        ' unchecked, while other items toggle freely.
        For Each index In Listbox_Checked_Items
            If index = e.Index Then
                e.NewValue = CheckState.Checked
                Exit Sub
            End If
        Next
        Exit Sub
    End Sub
End Class
