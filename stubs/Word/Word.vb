' Stand-in for Microsoft Word's automation object model (Microsoft.Office.Interop.Word).
Imports System.Runtime.InteropServices

Namespace Global.Microsoft.Office.Interop.Word

    Public Enum WdWindowState
        wdWindowStateNormal = 0
        wdWindowStateMaximize = 1
        wdWindowStateMinimize = 2
    End Enum

    Public Enum WdWordDialog
        wdDialogToolsSpellingAndGrammar = 828
    End Enum

    <ProgId("Word.Application")> _
    Public Class Application
        Friend Shared Running As Application
        Public Visible As Boolean
        Public WindowState As WdWindowState
        Public Top As Integer
        Public ReadOnly Documents As Documents
        Public ReadOnly Dialogs As Dialogs
        Public ReadOnly Options As New Options

        Public Sub New()
            Documents = New Documents(Me)
            Dialogs = New Dialogs(Me)
            Running = Me
        End Sub

        Public ReadOnly Property Version() As String
            Get
                ' Always 16.0 in this stub, whereas Word reports the version actually installed.
                Return "16.0"
            End Get
        End Property

        Public ReadOnly Property ActiveDocument() As Document
            Get
                If Documents.Items.Count = 0 Then Throw New COMException("Kein Dokument geöffnet.")
                Return Documents.Items(Documents.Items.Count - 1)
            End Get
        End Property

        Public Sub Activate()
        End Sub

        Public Sub Quit(Optional ByVal SaveChanges As Object = Nothing)
            Documents.Items.Clear()
            Visible = False
            If Running Is Me Then Running = Nothing
        End Sub
    End Class

    Public Class Documents
        Friend Items As New Collections.Generic.List(Of Document)
        Private mApp As Application

        Friend Sub New(ByVal app As Application)
            mApp = app
        End Sub

        Public Function Add(Optional ByVal Template As Object = Nothing) As Document
            Dim d As New Document(mApp)
            Items.Add(d)
            Return d
        End Function
    End Class

    Public Class Options
        Public CheckGrammarWithSpelling, SuggestSpellingCorrections, IgnoreUppercase As Boolean
        Public IgnoreInternetAndFileAddresses, IgnoreMixedDigits, ShowReadabilityStatistics As Boolean
    End Class

    Public Class Dialogs
        Private mApp As Application

        Friend Sub New(ByVal app As Application)
            mApp = app
        End Sub

        Default Public ReadOnly Property Item(ByVal index As WdWordDialog) As Dialog
            Get
                Return New Dialog(mApp)
            End Get
        End Property
    End Class

    Public Class Dialog
        Public ReadOnly Application As Application

        Friend Sub New(ByVal app As Application)
            Application = app
        End Sub

        Public Function Display(Optional ByVal TimeOut As Object = Nothing) As Integer
            ' Shows nothing and returns -1 at once, whereas Word displays the dialog and returns
            ' the value of the button the user chose.
            Return -1
        End Function
    End Class

    Public Class ProofreadingErrors
        Public ReadOnly Count As Integer
    End Class

    Public Class Document
        Friend Text As String = vbCr
        Public Saved As Boolean = True
        Private mApp As Application

        Friend Sub New(ByVal app As Application)
            mApp = app
        End Sub

        Public Function Range(Optional ByVal Start As Object = Nothing, Optional ByVal [End] As Object = Nothing) As Range
            Dim s As Integer = If(Start Is Nothing, 0, CInt(Start))
            Return New Range(Me, s, If([End] Is Nothing, Text.Length, CInt([End])))
        End Function

        Public ReadOnly Property Words() As Words
            Get
                Return New Words(Me)
            End Get
        End Property

        ''' <summary>
        ''' Both error collections always have Count 0 in this stub, whereas Word counts the errors
        ''' it finds in the document.
        ''' </summary>
        Public ReadOnly Property SpellingErrors() As ProofreadingErrors
            Get
                Return New ProofreadingErrors
            End Get
        End Property

        Public ReadOnly Property GrammaticalErrors() As ProofreadingErrors
            Get
                Return New ProofreadingErrors
            End Get
        End Property

        Public Sub [Select]()
        End Sub

        ''' <summary>
        ''' CheckGrammar and CheckSpelling do nothing here, whereas Word checks the document and can
        ''' show its proofing dialog.
        ''' </summary>
        Public Sub CheckGrammar()
        End Sub

        Public Sub CheckSpelling()
        End Sub

        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
            mApp.Documents.Items.Remove(Me)
        End Sub
    End Class

    Public Class Words
        Private mDoc As Document

        Friend Sub New(ByVal doc As Document)
            mDoc = doc
        End Sub

        Public ReadOnly Property First() As Range
            Get
                Dim n As Integer = mDoc.Text.IndexOfAny(New Char() {" "c, ControlChars.Cr})
                Return New Range(mDoc, 0, If(n > 0, n, 1))
            End Get
        End Property
    End Class

    Public Class Range
        Private mDoc As Document
        Private mStart, mEnd As Integer

        Friend Sub New(ByVal doc As Document, ByVal start As Integer, ByVal [end] As Integer)
            mDoc = doc : mStart = start : mEnd = [end]
        End Sub

        Public Property Text() As String
            Get
                Return mDoc.Text.Substring(mStart, mEnd - mStart)
            End Get
            Set(ByVal value As String)
                value = Paragraphs(value)
                If mEnd = mDoc.Text.Length AndAlso mStart = 0 Then
                    mEnd -= 1
                    If value.EndsWith(vbCr) Then value = value.Substring(0, value.Length - 1)
                End If
                mDoc.Text = mDoc.Text.Substring(0, mStart) & value & mDoc.Text.Substring(mEnd)
                mEnd = mStart + value.Length
                mDoc.Saved = False
            End Set
        End Property

        Private Shared Function Paragraphs(ByVal s As String) As String
            Return s.Replace(vbCrLf, vbCr).Replace(vbLf, vbCr)
        End Function

        Public Sub InsertBefore(ByVal Text As String)
            Text = Paragraphs(Text)
            mDoc.Text = mDoc.Text.Insert(mStart, Text)
            mEnd += Text.Length
            mDoc.Saved = False
        End Sub

        Public Sub Copy()
            Clipboard.SetText(Text.Replace(vbCr, vbCrLf))
        End Sub
    End Class

End Namespace

Namespace Global

    Public Module RunningObjectTable
        Public Function GetObject(Optional ByVal PathName As String = Nothing, Optional ByVal [Class] As String = Nothing) As Object
            If PathName = "" AndAlso String.Compare([Class], "Word.Application", True) = 0 _
               AndAlso Microsoft.Office.Interop.Word.Application.Running IsNot Nothing Then
                Return Microsoft.Office.Interop.Word.Application.Running
            End If
            Return Interaction.GetObject(PathName, [Class])
        End Function

        Public Function CreateObject(ByVal ProgId As String, Optional ByVal ServerName As String = "") As Object
            ' Word.Application is created in-process here instead of being started through COM;
            ' other ProgIds still go to the VB CreateObject.
            If String.Compare(ProgId, "Word.Application", True) = 0 Then Return New Microsoft.Office.Interop.Word.Application
            Return Interaction.CreateObject(ProgId, ServerName)
        End Function
    End Module

End Namespace
