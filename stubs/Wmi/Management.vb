' Stand-in for System.Management (WMI): Win32_OperatingSystem of this machine.
Imports System.IO
Imports System.Text.RegularExpressions

Namespace Global.System.Management

    Public Class ManagementObjectSearcher
        Private mQuery As String

        Public Sub New(ByVal queryString As String)
            mQuery = queryString
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            ' Only the query SELECT * FROM Win32_OperatingSystem is answered here, and any other
            ' text throws NotSupportedException. System.Management runs any WQL query against WMI
            ' and takes its values from WMI, not from /etc/os-release and /proc.
            Dim m As Match = Regex.Match(mQuery, "^\s*SELECT\s+\*\s+FROM\s+(\w+)\s*$", RegexOptions.IgnoreCase)
            If Not m.Success OrElse String.Compare(m.Groups(1).Value, "Win32_OperatingSystem", True) <> 0 Then
                Throw New NotSupportedException("Ungültige Abfrage: " & mQuery)
            End If
            Dim os As New ManagementObject
            Dim release As Collections.Generic.Dictionary(Of String, String) = OsRelease()
            Dim caption As String = If(release.ContainsKey("PRETTY_NAME"), release("PRETTY_NAME"), Environment.OSVersion.Platform.ToString())
            os.Props("Caption") = caption
            os.Props("Name") = caption
            os.Props("Version") = ReadLine("/proc/sys/kernel/osrelease", Environment.OSVersion.Version.ToString())
            os.Props("Manufacturer") = If(release.ContainsKey("NAME"), release("NAME"), ReadLine("/proc/sys/kernel/ostype", ""))
            os.Props("CSName") = Environment.MachineName
            os.Props("WindowsDirectory") = Path.GetPathRoot(Environment.CurrentDirectory)
            Dim col As New ManagementObjectCollection
            col.Items.Add(os)
            Return col
        End Function

        Private Shared Function ReadLine(ByVal file As String, ByVal fallback As String) As String
            If Not IO.File.Exists(file) Then Return fallback
            Return IO.File.ReadAllText(file).Trim()
        End Function

        Private Shared Function OsRelease() As Collections.Generic.Dictionary(Of String, String)
            Dim d As New Collections.Generic.Dictionary(Of String, String)
            If Not File.Exists("/etc/os-release") Then Return d
            For Each line As String In File.ReadAllLines("/etc/os-release")
                Dim i As Integer = line.IndexOf("="c)
                If i > 0 Then d(line.Substring(0, i).Trim()) = line.Substring(i + 1).Trim().Trim(""""c, "'"c)
            Next
            Return d
        End Function
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable
        Friend Items As New ArrayList

        Public ReadOnly Property Count() As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function
    End Class

    Public Class ManagementObject
        Friend Props As New Collections.Generic.Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                ' An unknown property throws ArgumentException in this stub, whereas
                ' System.Management throws ManagementException with NotFound.
                If Not Props.ContainsKey(propertyName) Then Throw New ArgumentException("Nicht gefunden: " & propertyName)
                Return Props(propertyName)
            End Get
        End Property
    End Class

End Namespace
