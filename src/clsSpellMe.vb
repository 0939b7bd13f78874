''' <summary>
''' Drives a Word instance through COM to check a string with Word's spelling and grammar dialog.
''' InitializeMe attaches to a running Word or starts one, and records in mbKillMe whether it
''' started it. SpellMe writes the text into a temporary document and shows the dialog only if Word
''' reports errors. It reads the corrected text back through the clipboard. abbrechen hides and
''' quits whatever instance moApp holds.
''' </summary>
Public Class clsSpellMe

	Friend moApp As Word.Application
	Private mbKillMe As Boolean


	Public Sub New()


	End Sub

	''' <summary>
	''' Returns at once when no instance is held; otherwise quits Word and pumps pending messages so
	''' the UI stays responsive.
	''' </summary>
	Public Sub abbrechen()


		If moApp Is Nothing Then


			Exit Sub

		End If

		With moApp
			.Visible = False
			.Quit()
		End With

		moApp = Nothing

		System.Windows.Forms.Application.DoEvents()

	End Sub

	''' <summary>
	''' Reading this property calls InitializeMe first, so each read can attach to or start Word.
	''' </summary>
	Property KillMe() As Boolean
		Get
			InitializeMe()

			Return mbKillMe
		End Get
		Set(ByVal bNewValue As Boolean)

			mbKillMe = bNewValue

		End Set
	End Property

	''' <summary>
	''' A cached moApp is probed by reading Version, and it is dropped if that call fails. If
	''' GetObject then throws while moApp is Nothing, a new Word is created and mbKillMe marks it as
	''' started here. If moApp still holds the earlier reference, a warning is shown instead.
	''' </summary>
	Public Sub InitializeMe()

		Try
			If moApp IsNot Nothing Then
				Try
					Dim v As String = moApp.Version
				Catch
					moApp = Nothing
				End Try
			End If
			moApp = GetObject(, "Word.Application")
		Catch ex As Exception
			If TypeName(moApp) = "Nothing" Then
				moApp = CreateObject("Word.Application")
				mbKillMe = True
			Else
				MessageBox.Show(ex.Message, "Rechtschreibprüfung Initialisation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			End If
		End Try

	End Sub

	Public Function SpellMe(ByVal msSpell As String) As String

		' Empty input leaves the function without assigning a result, so it returns Nothing.
		If msSpell = String.Empty Then
			Exit Function
		End If

		Dim mldoc As Word.Document = Nothing

		Try
			InitializeMe()

			Dim mlPos As Integer
			Dim mlNum As Integer
			Dim mlNumGrammar As Integer
			Dim maux As Integer

			Dim msTmp As String
			Dim maVersion As Integer

			' Takes the major version from the text before the first dot; for example, "16.0"
			' gives maux 3, Mid(…,1,2) gives "16", and maVersion is 16.
			maux = InStr(moApp.Version, ".")
			If maux > 0 Then
				maVersion = CInt(Mid(moApp.Version, 1, maux - 1))
			Else
				maVersion = CInt(moApp.Version)
			End If

			Select Case maVersion
				Case Is >= 8
					mldoc = moApp.Documents.Add()

				Case Else

					MessageBox.Show("Bitte überprufen Sie die MS Word-Installation", "Rechtschreibprüfung", MessageBoxButtons.OK, MessageBoxIcon.Warning)
					Exit Function
			End Select

			mldoc.Words.First.InsertBefore(msSpell)

			' When both counts are zero, the dialog is skipped and the input is returned
			' unchanged.
			mlNum = mldoc.SpellingErrors.Count
			mlNumGrammar = mldoc.GrammaticalErrors.Count


			If mlNum > 0 Or mlNumGrammar > 0 Then
				With moApp
					.Visible = False
					If .WindowState = Word.WdWindowState.wdWindowStateNormal Or .WindowState = Word.WdWindowState.wdWindowStateMaximize Then
						.WindowState = Word.WdWindowState.wdWindowStateMinimize
					Else
						.WindowState = Word.WdWindowState.wdWindowStateMinimize
					End If
					.Dialogs.Item(Word.WdWordDialog.wdDialogToolsSpellingAndGrammar).Application.Options.CheckGrammarWithSpelling = True
					.Dialogs.Item(Word.WdWordDialog.wdDialogToolsSpellingAndGrammar).Application.Options.SuggestSpellingCorrections = True
					.Dialogs.Item(Word.WdWordDialog.wdDialogToolsSpellingAndGrammar).Application.Options.IgnoreUppercase = True
					.Dialogs.Item(Word.WdWordDialog.wdDialogToolsSpellingAndGrammar).Application.Options.IgnoreInternetAndFileAddresses = True
					.Dialogs.Item(Word.WdWordDialog.wdDialogToolsSpellingAndGrammar).Application.Options.IgnoreMixedDigits = False
					.Dialogs.Item(Word.WdWordDialog.wdDialogToolsSpellingAndGrammar).Application.Options.ShowReadabilityStatistics = False
				End With

				moApp.Visible = True
				moApp.Activate()

				' und Dialog aufrufen
				mlPos = moApp.Dialogs.Item(Word.WdWordDialog.wdDialogToolsSpellingAndGrammar).Display

				' A negative Display result reads the document back by selecting it and copying it
				' to the clipboard.
				If mlPos < 0 Then
					moApp.Visible = True
					mldoc.Select()
					mldoc.Range.Copy()
					msTmp = DirectCast(System.Windows.Forms.Clipboard.GetDataObject().GetData("System.String", True), String)
					' Removes one trailing CrLf; for "abc" & vbCrLf the length is 5, InStrRev
					' gives 4, which equals 5-1, so the result is "abc".
					If InStrRev(msTmp, vbCrLf) = Len(msTmp) - 1 Then
						msTmp = Mid(msTmp, 1, Len(msTmp) - 2)
					End If

					SpellMe = msTmp

				ElseIf mlPos = 0 Then
					' On cancel, WSS.spellcheck is switched off and the original text is returned.
					MessageBox.Show("Rechtschreibprüfung abgebrochen !", "Rechtschreibprüfung", MessageBoxButtons.OK, MessageBoxIcon.Warning)
					WSS.spellcheck = False
					SpellMe = msSpell
				End If

			Else
				SpellMe = msSpell

			End If

			' The temporary document is closed without saving whichever branch produced the
			' result.
			mldoc.Close(False)

			mldoc = Nothing
			If KillMe Then
				moApp.Visible = False
			End If
		Catch ex As Exception

			' On any failure the temporary document is closed if possible, spell checking is
			' disabled through WSS.spellcheck, and the function returns Nothing.
			If mldoc IsNot Nothing Then
				Try
					mldoc.Close(False)
				Catch
				End Try
				mldoc = Nothing
			End If

			MessageBox.Show("Bitte überprufen Sie die MS Word-Installation", "Rechtschreibprüfung", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			WSS.spellcheck = False
			Exit Function
		End Try

	End Function

End Class
