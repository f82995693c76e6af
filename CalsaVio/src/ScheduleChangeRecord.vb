' Records a pending schedule view action and its schedule name; ResetChange restores DoNothing and
' a blank name.
Imports System.Runtime.CompilerServices


Public Class ScheduleChangeRecord

    Sub New()
        ResetChange()
    End Sub

    Sub ResetChange()
        Me.CurrentAction = ViewAction.DoNothing
        Me.ScheduleName = ""
    End Sub
    Property CurrentAction As ViewAction
    Property ScheduleName As Object

End Class
