Imports ADODB
''' <summary>
''' Keeps the license state in module-wide fields. VerifyLicense sets license_ok and licensed.
''' VerifyLicense and check_demo both write demo_version, which is declared outside this module and
''' shared with other code.
''' </summary>
Module Lizenzierung
    ''' <summary>
    ''' Set to False at the start of each VerifyLicense run. It becomes True only when a stored
    ''' license code matches the code computed for this machine and the active packages.
    ''' </summary>
    Public license_ok As Boolean
    ''' <summary>
    ''' Set to True once any T_LICENSE row is processed while active packages exist; VerifyLicense
    ''' itself never sets it back to False.
    ''' </summary>
    Public licensed As Boolean

    ''' <summary>
    ''' Derives an 8-character code from the MD5 hash of the product name followed by the computer
    ''' ID, hashed as UTF-16 bytes. The result holds only A–Z and 1–9, because a digit zero becomes
    ''' the letter O. Any exception, such as a Nothing ComputerID failing on ToString, yields
    ''' Nothing.
    ''' </summary>
    Public Function GetProductcode(ByVal ProductName As String, _
   ByVal ComputerID As String) As String

        Try
            Dim ByteProductID As Byte()
            Dim UniEncoder As System.Text.UnicodeEncoding
            Dim md5Encoder As System.Security.Cryptography.MD5CryptoServiceProvider
            Dim HashedValue As Byte()
            Dim Name As System.Text.StringBuilder

            Dim TempCode As String
            Dim LetterCount As Integer
            Dim CharVar As Integer

            UniEncoder = New System.Text.UnicodeEncoding()
            ByteProductID = UniEncoder.GetBytes(ProductName + ComputerID.ToString())
            md5Encoder = New System.Security.Cryptography.MD5CryptoServiceProvider()
            HashedValue = md5Encoder.ComputeHash(ByteProductID)

            Name = New System.Text.StringBuilder()
            ' The 16-byte hash gives 24 Base64 characters; '+', '/' and the '=' padding are never
            ' picked by either pass below.
            Name.Append(Convert.ToBase64String(HashedValue))

            LetterCount = 0


            ' The first pass takes uppercase letters and digits in order, stopping at eight.
            ' Example: if the Base64 text holds only 3, F, 0, Q, P of those kinds, this pass
            ' yields "3FOQP".
            For CharVar = 0 To Name.Length - 1
                If System.Char.IsUpper(Name(CharVar)) Or _
                   System.Char.IsDigit(Name(CharVar)) Then
                    
                    If Name(CharVar) = "0" Then
                        TempCode += "O"
                    Else
                        TempCode += Name(CharVar)
                    End If

                    LetterCount += 1

                    If LetterCount = 8 Then
                        Exit For ' exit the loop (enough characters)
                    End If
                End If
            Next

            ' Get some more so we have at least 8 characters....
            If (LetterCount < 8) Then
                ' The second pass rescans from the start and appends lowercase letters,
                ' uppercased, until eight characters are reached. Continuing the example,
                ' lowercase k, z, a give "3FOQPKZA".
                For CharVar = 0 To Name.Length - 1
                    If System.Char.IsLower(Name(CharVar)) Then
                        TempCode += System.Char.ToUpper(Name(CharVar))

                        LetterCount += 1

                        If LetterCount = 8 Then
                            Exit For ' exit the loop (enough characters)
                        End If
                    End If
                Next
            End If


            ' Pads by repeating the first character. If no character was picked, TempCode is still
            ' Nothing, so the Length call throws and the Catch returns Nothing.
            Do While TempCode.Length < 8
                TempCode += TempCode.Substring(0, 1)
            Loop


            Return TempCode

        Catch
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Applies the same hash-and-filter steps as GetProductcode to the whole license text, so equal
    ''' input always gives the same 8-character code. VerifyLicense compares this result with the
    ''' code stored in T_LICENSE.
    ''' </summary>
    Public Function GetLicensecode(ByVal LicenseText As String) As String

        Try
            Dim ByteProductID As Byte()
            Dim UniEncoder As System.Text.UnicodeEncoding
            Dim md5Encoder As System.Security.Cryptography.MD5CryptoServiceProvider
            Dim HashedValue As Byte()
            Dim Name As System.Text.StringBuilder

            Dim TempCode As String
            Dim LetterCount As Integer
            Dim CharVar As Integer

            UniEncoder = New System.Text.UnicodeEncoding()
            ByteProductID = UniEncoder.GetBytes(LicenseText)
            md5Encoder = New System.Security.Cryptography.MD5CryptoServiceProvider()
            HashedValue = md5Encoder.ComputeHash(ByteProductID)

            Name = New System.Text.StringBuilder()
            Name.Append(Convert.ToBase64String(HashedValue))

            LetterCount = 0


            For CharVar = 0 To Name.Length - 1
                If System.Char.IsUpper(Name(CharVar)) Or _
                   System.Char.IsDigit(Name(CharVar)) Then

                    If Name(CharVar) = "0" Then
                        TempCode += "O"
                    Else
                        TempCode += Name(CharVar)
                    End If

                    LetterCount += 1

                    If LetterCount = 8 Then
                        Exit For ' exit the loop (enough characters)
                    End If
                End If
            Next

            ' Get some more so we have at least 8 characters....
            If (LetterCount < 8) Then
                For CharVar = 0 To Name.Length - 1
                    If System.Char.IsLower(Name(CharVar)) Then
                        TempCode += System.Char.ToUpper(Name(CharVar))

                        LetterCount += 1

                        If LetterCount = 8 Then
                            Exit For ' exit the loop (enough characters)
                        End If
                    End If
                Next
            End If


            Do While TempCode.Length < 8
                TempCode += TempCode.Substring(0, 1)
            Loop


            Return TempCode

        Catch
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Builds a machine fingerprint through WMI from each Win32_OperatingSystem instance: name,
    ''' version, manufacturer, computer name and Windows directory, concatenated with labels.
    ''' Renaming the computer or an OS version change gives a different fingerprint, and with it
    ''' different derived codes.
    ''' </summary>
    Public Function GetComputerID() As String
        Dim objMOS As System.Management.ManagementObject
        Dim objMOC As System.Management.ManagementObjectCollection

        Dim osQuery As New System.Management.ManagementObjectSearcher("SELECT * FROM Win32_OperatingSystem")
        Dim ID As New System.Text.StringBuilder

        objMOC = osQuery.Get

        For Each objMOS In objMOC
            ID.Append("Name: " + objMOS("name").ToString)
            ID.Append("Version: " + objMOS("version").ToString)
            ID.Append("Manufacturer: " + objMOS("manufacturer").ToString)
            ID.Append("Computer name: " + objMOS("csname").ToString)
            ID.Append("Windows Directory: ")
            ID.Append(objMOS("windowsdirectory").ToString)
        Next

        Return ID.ToString()

    End Function
    ''' <summary>
    ''' Checks every row of T_LICENSE. For each row it rebuilds the expected code from the customer
    ''' number, this machine's product code and the GUIDs of all active packages, then compares it
    ''' with the stored code. Returns True when the check ran; on any exception it shows the SQL and
    ''' the error and returns False, the Boolean default.
    ''' </summary>
    Public Function VerifyLicense() As Boolean

        Dim sql_code As String
        Try
            ' Without a database connection, the End statement terminates the whole application.
            If Not New_Connection(False) Then End
            license_ok = False
            Dim kdnr As String
            Dim code As String
            Dim key_product As String
            Dim dr, dr_pakete As OleDb.OleDbDataReader
            Dim computer_id As String
            Dim licensed_code As String

            sql_code = "select kundenr,lizenzcode from T_LICENSE"
            dr = sql_query(sql_code, dr)
            Do While dr.Read
                kdnr = dr(0).ToString()
                code = dr(1).ToString()

                computer_id = GetComputerID()
                ' The computer ID and product code do not depend on the row, so every row is
                ' checked against the same product code.
                key_product = GetProductcode("StarkeBerichte", computer_id)

                Dim licensed_text As New System.Text.StringBuilder
                licensed_text.Append(kdnr)
                licensed_text.Append(key_product)

                ' Packages are read in ID order so their GUIDs are appended in a stable order. The
                ' computed code depends on that order and on the active set, so changing either
                ' changes the expected code.
                dr_pakete = sql_query("select PAKET_GUID from T_TXB_PAKETE where aktiv = true order by ID", dr_pakete)


                ' With no active package, the license text is just the customer number plus the
                ' product code. In demo mode, every t_txb row with owner_version above zero is set
                ' to status 1 at this point.
                If Not dr_pakete.HasRows Then
                    If demo_version Then
                        sql_code = "update t_txb set status_id = 1 where owner_version > 0"
                        sql_cmd(sql_code, False)
                    End If
                Else
                    licensed = True
                    While dr_pakete.Read
                        licensed_text.Append(dr_pakete.GetValue(0))
                    End While
                    dr_pakete.Close()
                End If

                licensed_code = GetLicensecode(licensed_text.ToString)

                ' A match on any row is enough; later rows cannot clear license_ok.
                If code = licensed_code Then
                    license_ok = True
                    Current_License_Code = code
                End If
            Loop
            dr.Close()
            ' Only a valid license reapplies the package-based statuses. Otherwise, unless active
            ' packages were seen, all packages are deactivated and every t_txb row with
            ' owner_version above zero gets status 1. Demo mode is switched on in either failing
            ' case.
            If license_ok Then
                enable_textbaustein()
            Else
                'check if license is active for the paket
                If Not licensed Then
                    sql_code = "update T_TXB_PAKETE set aktiv = false"
                    sql_cmd(sql_code, False)

                    sql_code = "update t_txb set status_id = 1 where owner_version > 0"
                    sql_cmd(sql_code, False)
                End If

                demo_version = True
            End If

            Return True
        Catch ex As Exception
            MsgBox(sql_code.ToString + vbCr + ex.Message + vbCr + ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Lizenz Überprüfung")
        End Try
    End Function
    ''' <summary>
    ''' Recomputes t_txb statuses from the active packages. First every row with owner_version above
    ''' zero gets status 0, then each T_TXB row linked to an active package through T_GUID_TXB gets
    ''' status 1. The reset must run first, or rows from packages deactivated since the last run
    ''' would keep status 1. An error shows the last SQL text and stops the remaining updates.
    ''' </summary>
    Function enable_textbaustein()
        Dim sqlcode As String
        Try

            Dim dr_paketrangid, dr_package_txb As OleDb.OleDbDataReader
            Dim paketRangid, txb_id As Integer
            sqlcode = "update t_txb set status_id = 0 where owner_version > 0"
            sql_cmd(sqlcode, False)

            dr_paketrangid = sql_query("select ID from T_TXB_PAKETE where aktiv = true", dr_paketrangid)

            Do While dr_paketrangid.Read
                paketRangid = dr_paketrangid.GetValue(0)

                ' The package ID is concatenated into the SQL text as an Integer read just before.
                dr_package_txb = sql_query("SELECT TXB_ID from T_GUID_TXB where Paket_ID = " & paketRangid, dr_package_txb)
                Do While dr_package_txb.Read
                    txb_id = dr_package_txb.GetValue(0)

                    sqlcode = "UPDATE T_TXB set status_id = 1 where ID = " & txb_id
                    sql_cmd(sqlcode, False)

                Loop
                dr_package_txb.Close()
            Loop
            dr_paketrangid.Close()


        Catch ex As Exception
            MsgBox(sqlcode.ToString + vbCr + ex.Message + vbCr + ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Textbaustein Aktivierung")
        End Try
    End Function
    ''' <summary>
    ''' Sets demo_version. Internal use is never demo; otherwise demo mode is on exactly when no
    ''' package has aktiv = true. Example: two active packages give a count of 2, so demo_version
    ''' becomes False.
    ''' </summary>
    Function check_demo()
        Dim query_code As String
        Dim count As Integer

        If intern_use Then
            demo_version = False
        Else
            query_code = "select count(*) from T_TXB_PAKETE where aktiv = true"
            count = one_shot_query(query_code, False)
            If count > 0 Then
                demo_version = False
            Else
                demo_version = True

            End If
        End If

    End Function


    ''' <summary>
    ''' Adds one to BERICHTE. With no WHERE clause every row of T_BCOUNTER is incremented, and an
    ''' empty table stays unchanged.
    ''' </summary>
    Public Function update_bericht_counter()

        Dim sql_code As String
        sql_code = "UPDATE T_BCOUNTER SET BERICHTE = (BERICHTE + 1)"
        sql_cmd(sql_code, False)

    End Function

End Module
