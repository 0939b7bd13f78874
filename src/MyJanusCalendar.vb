Option Strict Off
Option Explicit On 

Public Class MyJanusCalendar
    Inherits Janus.Windows.CalendarCombo.CalendarCombo

    Public Sub New()
        Me.AutoSize = False
        Me.Width = 100
        Me.Height = 20
        ' MinDate doubles as the null marker in Value, so a real date equal to it reads back as
        ' Nothing.
        Me.MinDate = New Date(1800, 1, 1)
        Me.MaxDate = New Date(2099, 12, 31)
        Me.NullButtonText = "Kein"
        Me.TodayButtonText = "Heute"
        Me.ShowNullButton = True
        Me.Nullable = True
    End Sub

    Overridable Shadows Property Value() As Date
        Get
            'If the calendar is nullable, return Nothing if null. 
            If (Me.Nullable AndAlso Me.IsNullDate OrElse MyBase.Value = Me.MinDate) Then
                ' AndAlso binds tighter than OrElse, so a base value at MinDate returns Nothing
                ' even when Nullable is False.
                Return Nothing
            Else
                Return MyBase.Value
            End If
        End Get
        Set(ByVal value As Date)
            'If the calendar is nullable and the value passed in
            'is Nothing, set the "null" state of the Calendar.
            If Me.Nullable AndAlso (value = Nothing OrElse value = MinDate) Then
                MyBase.Value = MinDate
                Me.IsNullDate = True
                'Set the value in the normal way.
            Else
                Me.IsNullDate = False
                MyBase.Value = value
            End If
        End Set
    End Property
End Class
