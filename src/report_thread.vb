''' <summary>
''' Holds a viewer and a report object; run_preview disables the viewer and gives it the report's
''' Document.
''' </summary>
Public Class report_thread
    Event complete()
    Public obj As Object
    Public pan_preview As pan_preview
    Public flag As Boolean
    Public viewer1 As Object
    Public rpt As Object

    Public Sub run_preview()
        viewer1.enabled = False
        viewer1.Document = rpt.Document
    End Sub
End Class
