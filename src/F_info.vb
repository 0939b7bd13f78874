''' <summary>
''' Plain record of public fields with no logic of its own; datum is stored as a string rather than
''' a date.
''' </summary>
Public Class F_info
    Public f_id As Integer
    Public author_id As Integer
    Public datum As String
    Public title As String
    Public version As Integer
    Public group_id As Integer
    Public context_id As Integer
    Public behaviour As Integer
End Class
