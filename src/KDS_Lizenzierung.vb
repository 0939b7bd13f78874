Imports System.Text
''' <summary>
''' Form that builds a license code from a customer number, a product code and the packages checked
''' in list_packete.
''' </summary>
Public Class KDS_Lizenzierung

#Region " Windows Form-Designer-Generierter Code "

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Fügen Sie die Initialisierungen nach dem InitializeComponent()-Aufruf hinzu

    End Sub
 
#End Region

    Private Sub Frm_Lizenzierung_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WSS.New_Connection(False)

        Dim l As New list_of_tables
        ' Each list entry is the package name, then 100 spaces, then '###', then the package GUID,
        ' so get_checked can recover the GUID by splitting on '###'.
        l.Fill_ListBox_With_Sql(WSS.access_connection, "select (name  + SPACE(100) + '###' + PAKET_GUID) as myDescPackete  from T_TXB_PAKETE order by ID", Me.list_packete)
    End Sub

    Private Sub cmd_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_cancel.Click
        Me.Close()
    End Sub

    Private Sub cmd_test_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_test.Click
        ' Shows the code that the current inputs produce.
        txt_test.Text = Me.get_licensecode_from_checked
    End Sub
    ''' <summary>
    ''' Joins the GUIDs of all checked items in list order with no separator; for example, checked
    ''' entries 'A ###g1' and 'B ###g2' give 'g1g2', and no checked items give an empty string.
    ''' </summary>
    Private Function get_checked(ByVal lbox As CheckedListBox) As String
        Dim itemarray
        Dim enumerator As System.Collections.IEnumerator
        Dim bers_str_build As New Text.StringBuilder

        enumerator = lbox.CheckedItems.GetEnumerator
        While enumerator.MoveNext = True
            itemarray = Split(enumerator.Current, "###")
            bers_str_build.Append(Trim(itemarray(1)))
        End While
        Return bers_str_build.ToString
    End Function
    ''' <summary>
    ''' Customer number, product code and GUIDs are concatenated without separators before hashing,
    ''' so changing any field or any checked package changes the code.
    ''' </summary>
    Private Function get_licensecode_from_checked() As String
        Dim strBuilder As New StringBuilder
        strBuilder.Append(txt_kundennr.Text)
        strBuilder.Append(txt_produktcode.Text)
        strBuilder.Append(get_checked(list_packete))
        Return Lizenzierung.GetLicensecode(strBuilder.ToString)
    End Function
End Class
