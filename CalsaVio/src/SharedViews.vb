''' <summary>
''' The two view instances that the screens share: the schedule, placed in each selection screen,
''' and the projects view. Kept apart from Globals so that Globals does not hang on the views.
''' </summary>
Public Module SharedViews
    Public WithEvents ScheduleUC As ucSchedule
    Public WithEvents ProjectsUC As ucProjects
End Module
