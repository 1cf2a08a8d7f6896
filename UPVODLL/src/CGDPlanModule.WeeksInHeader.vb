' Sets the week-count captions on the bands of the header grid and the main grid, checks whether a
' plan column holds any data, and handles print events that draw the report header and footer on a
' single page only. Captions come from the plan's period settings and its per-course week counts.
Imports System.Data.SqlClient
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.Utils.Paint
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraPrinting
Imports FastReport.DevComponents.DotNetBar
Imports Shared_ELTARIO

Partial Public Class CGDPlanModule

#Region "Общие функции"
    Sub SetWeeksInHeader()
        ' With one period per course, the captions are left as they are.
        If fModPlan.RUP.CountI <> 1 Then
            For Col = 1 To fModPlan.CountC
                For I = 1 To fModPlan.RUP.CountI
                    Dim strIMstrCGD As String = fRUP.Settings.PeriodName
                    If fRUP.EduOO Then
                        ' These plans use a half-year label when a course has two periods and a
                        ' quarter label otherwise, and number periods within the course.
                        strIMstrCGD = If(fRUP.CountI = 2, "П/годие", "Четв.")
                    End If
                    ' Otherwise the number runs across courses: (Col - 1) * CountI + I, so course
                    ' 2, period 1 with two periods per course gives 3. This header grid always
                    ' shows the weeks.
                    MainGridHeader.Bands(("grCourseBandH" & Col.ToString)).Children((("grImBandH" & I.ToString))).Caption = _
                        strIMstrCGD & " " & If(fRUP.EduOO, I, Main.GetStrImestrNum((Col - 1) * fModPlan.RUP.CountI + I)) & " [" & fModPlan.RUP.GYP.Item(Col).Item(I).SCountSymItems(1) & " нед]"

                    ' The main grid adds the week count only when the print setting asks for it.
                    MainGrid.Bands(("grCourseBand" & Col.ToString)).Children((("grImBand" & I.ToString))).Caption = _
                      strIMstrCGD & " " & If(fRUP.EduOO, I, Main.GetStrImestrNum((Col - 1) * fModPlan.RUP.CountI + I)) & _
                      If(fModPlan.RUP.Settings.Print.Plan_PrintWeekInHeader, " [" & fModPlan.RUP.GYP.Item(Col).Item(I).SCountSymItems(1) & " нед]", "")

                Next
            Next
        End If
    End Sub

    ''' <summary>Проверяет заполнение таблицы стобца pl_</summary>
    Private Function ClIsEmpty(ByVal clname As String) As Boolean
        ' A column counts as filled only when its sum is positive. Table 2 is also checked for the
        ' plan types that set EduSPO_NPO.
        If Main.GetValueIsDBNull(fModPlan(1).Compute("Sum(" & clname & ")", "")) > 0 OrElse _
           (fRUP.EduSPO_NPO AndAlso Main.GetValueIsDBNull(fModPlan(2).Compute("Sum(" & clname & ")", "")) > 0) Then
            ClIsEmpty = False
        Else
            ClIsEmpty = True
        End If
    End Function 'ClIsEmpty

    ''' <summary>Проверяет заполнение таблицы стобца строкового типа PRKVL</summary>
    Private Function ClIsEmptyStringCol(ByVal clname As String) As Boolean
        ' Only table 1 is checked. One row with a non-empty string is enough to mark the column
        ' filled.
        If fModPlan(1).AsEnumerable.Where(Function(r) CStr(r(clname)).Length > 0).Select(Function(r) r("ID")).Distinct.Count > 0 
            ClIsEmptyStringCol = False
        Else
            ClIsEmptyStringCol = True
        End If
    End Function 'ClIsEmptyStringCol


#Region "События печати на новой странице"
    Private Sub PCL_CreateReportHeaderArea(ByVal sender As Object, ByVal e As CreateAreaEventArgs)
        CreateReportHeaderAreaCnt += 1 'увеличиваем счетчик на 1
        ' This counter is not reset here, so the header is drawn only on the first call.
        If CreateReportHeaderAreaCnt > 1 Then Exit Sub
        PrintHeaderFooter.CreateReportHeaderArea(sender, e, PDes, fRUP.Settings.EduPartCaption & " программы " & fRUP.Settings.EduType.ToLower)
    End Sub 'PCL_CreateReportHeaderArea

    Private Sub PCL_CreateReportFooterArea(ByVal sender As Object, ByVal e As CreateAreaEventArgs)
        CreateReportFooterAreaCnt += 1 'увеличиваем счетчик на 1
        ' The footer is drawn only on the call whose count equals CreateReportFooterAreaTestCnt.
        If CreateReportFooterAreaCnt <> CreateReportFooterAreaTestCnt Then Exit Sub
        PrintHeaderFooter.CreateReportFooterArea(sender, e, PDes)
    End Sub 'PCL_CreateReportFooterArea

#End Region

#End Region
End Class
