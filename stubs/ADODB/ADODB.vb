' Stand-in for ADODB: connection to the Jet database and its user roster schema.
Imports System.IO

Namespace Global.ADODB

    Public Enum SchemaEnum
        adSchemaProviderSpecific = -1
    End Enum

    Public Class Connection
        Private Const JetUserRoster As String = "{947bb102-5d43-11d1-bdbf-00c04fb92675}"
        Private mFile As String

        Private Declare Function readlink Lib "libc" (ByVal path As String, ByVal buf As Byte(), ByVal size As IntPtr) As IntPtr

        Private Shared Function LinkTarget(ByVal link As String) As String
            Dim buf(4095) As Byte
            Dim n As Integer = readlink(link, buf, New IntPtr(buf.Length)).ToInt32()
            If n <= 0 Then Return Nothing
            Return System.Text.Encoding.UTF8.GetString(buf, 0, n)
        End Function

        ''' <summary>
        ''' Open ignores UserID, Password and Options and only resolves the file path from Data
        ''' Source; unlike ADO, it keeps no handle on the database open after it returns.
        ''' </summary>
        Public Sub Open(ByVal ConnectionString As String, Optional ByVal UserID As String = "", _
                        Optional ByVal Password As String = "", Optional ByVal Options As Integer = -1)
            Dim csb As New System.Data.Common.DbConnectionStringBuilder
            csb.ConnectionString = ConnectionString
            Dim source As String = CStr(csb("Data Source"))
            Using fs As New FileStream(source, FileMode.Open, FileAccess.Read, FileShare.ReadWrite Or FileShare.Delete)
                mFile = LinkTarget("/proc/self/fd/" & fs.SafeFileHandle.DangerousGetHandle().ToInt32())
            End Using
            If mFile Is Nothing Then mFile = Path.GetFullPath(source)
        End Sub

        Public Function OpenSchema(ByVal Schema As SchemaEnum, Optional ByVal Restrictions As Object = Nothing, _
                                   Optional ByVal SchemaID As Object = Nothing) As Recordset
            If mFile Is Nothing Then Throw New InvalidOperationException("Die Verbindung ist geschlossen.")
            If Schema <> SchemaEnum.adSchemaProviderSpecific OrElse _
               String.Compare(CStr(SchemaID), JetUserRoster, True) <> 0 Then
                Throw New NotSupportedException("Schema wird nicht unterstützt.")
            End If
            ' Unlike the Jet user roster, which lists one row per connected user with fields such
            ' as LOGIN_NAME, this stub gives only COMPUTER_NAME and at most one row, the local
            ' machine name.
            Dim rs As New Recordset("COMPUTER_NAME")
            If DatabaseInUse() Then rs.Rows.Add(New Object() {Environment.MachineName})
            Return rs
        End Function

        Private Function DatabaseInUse() As Boolean
            For Each proc As String In Directory.GetDirectories("/proc")
                If Not IsNumeric(Path.GetFileName(proc)) Then Continue For
                Try
                    For Each fd As String In Directory.GetFiles(proc & "/fd")
                        If LinkTarget(fd) = mFile Then Return True
                    Next
                Catch ex As Exception
                End Try
            Next
            Return False
        End Function

        Public Sub Close()
            mFile = Nothing
        End Sub
    End Class

    Public Class Field
        Private mRs As Recordset
        Private mIndex As Integer
        Public ReadOnly Name As String

        Friend Sub New(ByVal rs As Recordset, ByVal index As Integer, ByVal name As String)
            mRs = rs : mIndex = index : Me.Name = name
        End Sub

        Public ReadOnly Property Value() As Object
            Get
                If mRs.EOF Then Throw New InvalidOperationException("BOF oder EOF ist True.")
                Return mRs.Rows(mRs.Position)(mIndex)
            End Get
        End Property
    End Class

    Public Class Fields
        Private mFields As New Collections.Generic.List(Of Field)

        Friend Sub Add(ByVal f As Field)
            mFields.Add(f)
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                ' A name that is not found gives Nothing in this stub, unlike ADO, which raises an
                ' error.
                If TypeOf Index Is String Then Return mFields.Find(Function(f As Field) String.Compare(f.Name, CStr(Index), True) = 0)
                Return mFields(CInt(Index))
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return mFields.Count
            End Get
        End Property
    End Class

    Public Class Recordset
        Friend Rows As New Collections.Generic.List(Of Object())
        Friend Position As Integer
        Public ReadOnly Fields As New Fields

        Friend Sub New(ByVal ParamArray names() As String)
            For i As Integer = 0 To names.Length - 1
                Fields.Add(New Field(Me, i, names(i)))
            Next
        End Sub

        Public ReadOnly Property EOF() As Boolean
            Get
                Return Position >= Rows.Count
            End Get
        End Property

        Public Sub MoveNext()
            If EOF Then Throw New InvalidOperationException("BOF oder EOF ist True.")
            Position += 1
        End Sub

        Public Sub Close()
            Rows.Clear()
        End Sub
    End Class

End Namespace
