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

    ''' <summary>
    ''' Department columns follow CRUP.FlagVisibleKaf; ShowMode lays them out.
    ''' </summary>
    Public Sub ChangeVisibleKaf()
        ShowMode(isFullView)
    End Sub

    ''' <summary>
    ''' The course sheet of a MINOTIX plan: the grid already carries the MINOTIX layout
    ''' (RunDesigner with flagForMINOTIX), so it prints as Print does.
    ''' </summary>
    Public Sub PrintForMINOTIX(Optional ByVal flagPreview As Boolean = True, Optional ByVal CopyT As Integer = 0, Optional ByVal fileSheetName As String = "")
        Print(flagPreview, CopyT, fileSheetName)
    End Sub


End Class
