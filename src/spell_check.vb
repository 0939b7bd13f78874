' Runs Word's own spelling or grammar check over a string. Each call starts a fresh hidden Word,
' loads the text into a new document, runs the check, reads the text back and quits Word. objWord
' is shared with close_word, so close_word can shut an instance that is still held.
#Region " Code des Namespace "

Public Class spell_check

    Private objWord, objTempDoc As Object

    Public Function close_word()
        If objWord Is Nothing Then Exit Function
        If objWord.Documents.Count > 0 Then objWord.ActiveDocument.Close()
        objWord.Quit()
        objWord = Nothing
    End Function

    ''' <summary>
    ''' Empty testo exits the Try before Word starts, so the function returns Nothing; COM or other
    ''' errors show a message and also return Nothing.
    ''' </summary>
    Public Function SpellOrGrammarCheck(ByVal blnSpellOnly As Boolean, ByVal testo As String) As String
        Dim strReturn As String
        Try
            If testo = "" Then
                Exit Try
            End If
            objWord = New Word.Application
            objTempDoc = objWord.Documents.Add()

            objWord.Visible = False

            objWord.WindowState = 1

            objWord.Top = -3000

            Application.DoEvents()

            With objTempDoc
                .content = testo
            End With

            Application.DoEvents()

            Application.DoEvents()

            objWord.visible = False

            objWord.WindowState = 0
            objWord.Top = -3000

            Application.DoEvents()

            If blnSpellOnly Then
                Application.DoEvents()
                objWord.WindowState = 1
                objWord.visible = False
                Application.DoEvents()
                objTempDoc.CheckSpelling()
            Else
                objTempDoc.CheckGrammar()
            End If

            strReturn = objTempDoc.content.text
            ' Word ends paragraphs with a bare Cr, so each one is widened to CrLf for Windows
            ' text.
            strReturn = Replace(strReturn, vbCr, vbCrLf)
            ' Strips the trailing paragraph mark; for example, content "Hallo" & vbCr becomes
            ' "Hallo" & vbCrLf, then "Hallo" & vbCr, then "Hallo".
            If Asc(Mid(strReturn, Len(strReturn), 1)) = Asc(vbLf) Then strReturn = Mid(strReturn, 1, Len(strReturn) - 1)
            If Asc(Mid(strReturn, Len(strReturn), 1)) = Asc(vbCr) Then strReturn = Mid(strReturn, 1, Len(strReturn) - 1)

            objWord.visible = False
            objWord.WindowState = 1

            ' Marking the document as saved lets Close discard it without prompting.
            objTempDoc.Saved = True
            objTempDoc.Close()

            objWord.Top = -3000
            objWord.Visible = False

            objWord.WindowState = 1

            objWord.Quit()
            objWord = Nothing
            Return strReturn
        Catch er As Runtime.InteropServices.COMException
            MsgBox("Bitte überprufen Sie die MS Word-Installation" & vbCr & er.Message & vbCr & er.Source, MsgBoxStyle.Exclamation, "Fehler: Spell Checker")
        Catch ex As Exception
            MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Grammar check")
        Finally
            ' On the success path objWord is already Nothing, so this only quits a Word left
            ' running after an exception.
            If objWord IsNot Nothing Then
                Try
                    objWord.Quit(0)
                Catch
                End Try
                objWord = Nothing
            End If
        End Try
    End Function
End Class

#End Region
