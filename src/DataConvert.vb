''' <summary>
''' Converts values between database fields, SQL text and quoted attribute text. The Read functions
''' turn a field value into a .NET value, mapping Nothing and DBNull to a default. The Write
''' functions turn .NET values into SQL literals and send most of those defaults back as Null, so a
''' default read in is written out as NULL again. Quote, QuoteGuid and QuoteString build
''' double-quoted text with markup characters escaped as entities. The enum lists kinds of controls,
''' and stammdaten_Info is a plain holder of contact fields.
''' </summary>
Public Enum DataDynamicsType
	''' <summary>
	''' Zero is the value that a field of this enum type has before anything is assigned to it.
	''' </summary>
	unbekannt = 0
	textbox = 1
	checkbox = 2
	picturebox = 3
	label = 4
	shape = 5
	line = 6
End Enum

Public Class DataConvert
	Public Shared Function ReadBoolean(ByVal value As Object) As Boolean
		If value Is Nothing OrElse IsDBNull(value) Then
			Return False
		End If

		Return CType(value, Boolean)
	End Function

	Public Shared Function ReadDateTime(ByVal value As Object) As Date
		If value Is Nothing OrElse IsDBNull(value) Then
			' Nothing here is Date.MinValue, which WriteDate, WriteDateTime, WriteTime and Quote
			' treat as empty.
			Return Nothing
		End If

		Return CType(value, Date)
	End Function

	Public Shared Function ReadDecimal(ByVal value As Object) As Decimal
		If value Is Nothing OrElse IsDBNull(value) Then
			Return 0
		End If

		Return CType(value, Decimal)
	End Function

	Public Shared Function ReadGuid(ByVal value As Object) As Guid
		If value Is Nothing OrElse IsDBNull(value) Then
			Return Guid.Empty
		End If

		Return CType(value, Guid)
	End Function

	Public Shared Function ReadInteger(ByVal value As Object) As Integer
		If value Is Nothing OrElse IsDBNull(value) Then
			Return 0
		End If

		Return CType(value, Integer)
	End Function

	Public Shared Function ReadLong(ByVal value As Object) As Long
		If value Is Nothing OrElse IsDBNull(value) Then
			Return 0
		End If

		Return CType(value, Long)
	End Function

	Public Shared Function ReadString(ByVal value As Object) As String
		If value Is Nothing OrElse IsDBNull(value) Then
			Return Nothing
		End If

		' Trailing blanks, such as the padding of fixed-length columns, are removed, while leading
		' blanks are kept.
		Return CType(value, String).TrimEnd
	End Function

	''' <summary>
	''' The branch is chosen by the exact runtime type, and Nothing or DBNull give an empty quoted
	''' pair.
	''' </summary>
	Public Shared Function Quote(ByVal value As Object) As String
		Dim valueType As Type, d As Date

		If value Is Nothing OrElse value Is DBNull.Value Then
			Return """"""
		End If

		valueType = value.GetType

		If valueType Is GetType(Boolean) Then
			Return """" & WriteBoolean(CType(value, Boolean)) & """"
		ElseIf valueType Is GetType(Date) Then
			d = CType(value, Date)
			' This compares with Date.MinValue, so only that value counts as an empty date.
			If d = Nothing Then
				Return """"""
			Else
				Return """" & d.ToString("dd.MM.yyyy") & """"
			End If
		ElseIf valueType Is GetType(Guid) Then
			Return QuoteGuid(CType(value, Guid))
		ElseIf valueType Is GetType(String) Then
			Return QuoteString(CType(value, String))
		Else
			' Any other type goes through ToString under the current culture and is not
			' entity-escaped.
			Return """" & value.ToString & """"
		End If
	End Function

	Public Shared Function QuoteGuid(ByVal value As Guid) As String
		If value.Equals(Guid.Empty) Then
			Return """"""
		Else
			Return """" & value.ToString & """"
		End If
	End Function

	''' <summary>
	''' Only DBNull is handled before ToString, and the escaping is applied only when the text is
	''' non-empty.
	''' </summary>
	Public Shared Function QuoteString(ByVal value As Object) As String
		Dim str As String = ""

		If value Is DBNull.Value Then
			Return """"""
		End If

		str = value.ToString

		If str > "" Then
			' The ampersand is replaced first so that the entities added by the later replacements
			' are not escaped a second time.
			str = str.Replace("&", "&amp;")
			str = str.Replace("<", "&lt;")
			str = str.Replace(">", "&gt;")
			str = str.Replace("'", "&apos;")
			str = str.Replace("""", "&quot;")
			' Only a full CR LF pair is encoded, so a lone CR or LF stays as it is.
			str = str.Replace(ChrW(13) & ChrW(10), "&#13;&#10;")
		End If

		Return """" & str & """"
	End Function

	Public Shared Function Write(ByVal value As Object) As String
		If value Is Nothing OrElse value Is DBNull.Value Then
			Return "Null"
		End If

		' The Type comparison needs an exact match, so for example a Short falls through to
		' ToString.
		Select Case value.GetType
			Case GetType(Boolean)
				Return WriteBoolean(CType(value, Boolean))
			Case GetType(Date)
				Return WriteDateTime(CType(value, Date))
			Case GetType(Decimal)
				Return WriteDecimal(CType(value, Decimal))
			Case GetType(Guid)
				Return WriteGuid(CType(value, Guid))
			Case GetType(Integer)
				Return WriteInteger(CType(value, Integer))
			Case GetType(Long)
				Return WriteLong(CType(value, Long))
			Case GetType(String)
				Return WriteString(CType(value, String))
			Case Else
				Return value.ToString
		End Select

	End Function

	Public Shared Function WriteBoolean(ByVal value As Boolean) As String
		If value = True Then
			Return "1"
		Else
			Return "0"
		End If
	End Function

	''' <summary>
	''' The time of day is dropped and midnight is written instead. Style 120 is the yyyy-mm-dd
	''' hh:mi:ss form, so year 7, month 3, day 5 gives '0007-03-05 0:0:0'.
	''' </summary>
	Public Shared Function WriteDate(ByVal value As Date) As String
		If value = Nothing Then
			Return "Null"
		Else
			Return _
				"CONVERT(DATETIME, '" & _
				value.Year.ToString("0000") & "-" & _
				CInt(value.Month).ToString("00") & "-" & _
				CInt(value.Day).ToString("00") & _
				" 0:0:0', 120)"
		End If
	End Function

	Public Shared Function WriteDateTime(ByVal value As Date) As String
		If value = Nothing Then
			Return "Null"
		Else
			' Every part is zero-padded to a fixed width, so the text matches style 120 whatever
			' the current culture is.
			Return _
				"CONVERT(DATETIME, '" & _
				value.Year.ToString("0000") & "-" & _
				CInt(value.Month).ToString("00") & "-" & _
				CInt(value.Day).ToString("00") & " " & _
				CInt(value.Hour).ToString("00") & ":" & _
				CInt(value.Minute).ToString("00") & ":" & _
				CInt(value.Second).ToString("00") & "', 120)"
		End If
	End Function

	''' <summary>
	''' A zero becomes Null. The invariant culture always writes a dot as the decimal separator, so
	''' 1234.5 gives 1234.5 even under a culture that uses commas.
	''' </summary>
	Public Shared Function WriteDecimal(ByVal value As Decimal) As String
		If value = 0 Then
			Return "Null"
		Else
			Return value.ToString(System.Globalization.CultureInfo.InvariantCulture)
		End If
	End Function

	Public Shared Function WriteGuid(ByVal value As Guid) As String
		If value.Equals(Guid.Empty) Then
			Return "Null"
		Else
			Return "'" & value.ToString & "'"
		End If
	End Function

	Public Shared Function WriteInteger(ByVal value As Integer) As String
		If value = 0 Then
			Return "Null"
		Else
			Return value.ToString
		End If
	End Function

	Public Shared Function WriteLong(ByVal value As Long) As String
		If value = 0 Then
			Return "Null"
		Else
			Return value.ToString
		End If
	End Function

	''' <summary>
	''' In Visual Basic an empty string compares equal to Nothing, so both Nothing and "" are
	''' written as Null.
	''' </summary>
	Public Shared Function WriteString(ByVal value As String) As String
		If value = Nothing Then
			Return "Null"
		Else
			' Each single quote is doubled, so the text it's becomes 'it''s'.
			Return "'" & Replace(value, "'", "''") & "'"
		End If
	End Function

	''' <summary>
	''' The date part is fixed at SQL Server's base date 1900-01-01. Only Date.MinValue gives Null,
	''' so midnight on any other day is written as 00:00:00.
	''' </summary>
	Public Shared Function WriteTime(ByVal value As Date) As String
		If value = Nothing Then
			Return "Null"
		Else
			Return "CONVERT(DATETIME, '1900-01-01 " & _
				CInt(value.Hour).ToString("00") & ":" & _
				CInt(value.Minute).ToString("00") & ":" & _
				CInt(value.Second).ToString("00") & "', 120)"
		End If
	End Function
End Class

''' <summary>
''' Holds contact fields as public members. The birth date is kept as a String, and aktiv is kept as
''' an Integer rather than a Boolean.
''' </summary>
Public Class stammdaten_Info
	Public anredekurz As String
	Public anredelang As String
	Public name As String
	Public vorname As String
	Public zusatz As String
	Public geburtsdatum As String
	Public strasse As String
	Public ort As String
	Public plz As String
	Public land As String
	Public telefon As String
	Public firma As String
	Public mobil As String
	Public fax As String
	Public email As String
	Public web As String
	Public titel As String
	Public fachrichtung As String
	Public aktiv As Integer
	Public nummer As String
	Public extra As String
End Class
