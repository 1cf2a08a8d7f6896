Partial Public Class CGDPlanCourse

    ''' <summary>
    ''' Hour-form columns (interactive, distance, practical training) follow the settings and the
    ''' view; ShowMode lays them out with the rest of the period columns.
    ''' </summary>
    Public Sub ChangeVisibleHoursForm(ByVal Full As Boolean)
        ShowMode(Full)
    End Sub

    ''' <summary>
    ''' Shows or hides the department names (ПараметрыПлана.FlagVisibleKafNameInCourses): the
    ''' shared column and, through ShowMode, the period columns.
    ''' </summary>
    Public Sub ChangeVisibleKafName()
        Dim tmp = RemoveHandler_Grid()
        fGrid.Column(ClKafName).Visible = Not myPlan.RUP.flagForMINOTIX AndAlso Main.GetValueIsDBNull(myPlan.RUP.PlanParamRow("FlagVisibleKafNameInCourses"))
        AddHandler_Grid(tmp)
        ShowMode(isFullView)
    End Sub

End Class
