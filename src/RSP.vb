''' <summary>
''' Walks a tree node and every descendant depth-first, replacing each node's text with the
''' spell-only result of the spell_check held in c. It raises complete with the root node only if
''' abbrechen is still false after the walk; node and c must be set before correct_treenode runs.
''' </summary>
Public Class RSP

    Event complete(ByVal node As System.Windows.Forms.TreeNode)

    Public node As System.Windows.Forms.TreeNode
    Public c As spell_check
    Public abbrechen As Boolean
    Public Sub correct_treenode()
        Try
            Me.spellcheck_zweig(node, c)
            If Not abbrechen Then
                RaiseEvent complete(node)
            End If
        Catch ex As System.Threading.ThreadAbortException
            MsgBox(ex.Message & vbCr & ex.StackTrace, MsgBoxStyle.Exclamation, "Fehler: Knot Textkorrektur")
        End Try

    End Sub
    Private Sub spellcheck_zweig(ByVal node As TreeNode, ByRef c As spell_check)
        ' Checked before each node, so setting abbrechen stops the walk before the next node and
        ' also suppresses complete.
        If Me.abbrechen Then
            Exit Sub
        End If
        node.Text = c.SpellOrGrammarCheck(True, node.Text)
        Dim uknoten As TreeNode
        For Each uknoten In node.Nodes
            spellcheck_zweig(uknoten, c)
        Next
    End Sub
End Class
