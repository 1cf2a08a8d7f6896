' Rebuilds the main form's tabs for the plan held in myRUP. It empties TabMain and TabIGA, then
' re-adds pages in a fixed order chosen by the plan's education flags. The flag branches are
' tested in turn: EduAsp or EduAssist, then EduOrd_Int, then EduDPO, then any plan that is not
' EduOO. Each main page is also recorded in ListTabPages, and a final pass removes pages that
' ParamMng switches off. The toolbar is refreshed only after TabMain holds its final pages.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

Partial Public Class frnMain
    Inherits System.Windows.Forms.Form

#Region "Show Module"
    ''' <summary>
    ''' Показать модуль
    ''' </summary>
    Public Sub ShowModule()
        ' TabMain stays hidden until the rebuild and the ParamMng filter below are both finished.
        TabMain.Visible = False
        For Each tp As TabPage In TabMain.TabPages.Cast(Of TabPage).ToArray() ' a copy: Mono's page list changes under the loop
            TabMain.TabPages.Remove(tp)
        Next

        For Each tp As TabPage In TabIGA.TabPages.Cast(Of TabPage).ToArray()
            TabIGA.TabPages.Remove(tp)
        Next

        ' Nothing in this method adds these two pages back. Once a call with IsCALVOVIO false
        ' removes them, they stay off tabCmpt on later calls.
        If Not myRUP.IsCALVOVIO Then
            tabCmpt.TabPages.Remove(tabpOrgRequire)
            tabCmpt.TabPages.Remove(tabpWishesOfGraduates)
        End If

        ' Cleared so that ListTabPages holds exactly the pages this call adds to TabMain, which
        ' the filter loop at the end walks.
        ListTabPages.Clear()
        TabMain.TabPages.Add(etpTitle)
        ListTabPages.Add(etpTitle)

        TabMain.TabPages.Add(etpGYP)
        ListTabPages.Add(etpGYP)
        If myRUP.EduSPO4p Then
            TabMain.TabPages.Add(etpOPStructure)
            ListTabPages.Add(etpOPStructure)
        End If

        TabMain.TabPages.Add(etpNewPlan)
        ListTabPages.Add(etpNewPlan)

        ' Or, not OrElse, so both settings are read, and either one adds the page.
        If myRUP.Settings.Sokr Or myRUP.Settings.Indiv Then
            TabMain.TabPages.Add(etpReduceNew)
            ListTabPages.Add(etpReduceNew)
        End If

        If myRUP.EduAsp OrElse myRUP.EduAssist Then
            If myRUP.asAspFGT2022 Then
                TabMain.TabPages.Add(etpNIRAsp)
                ListTabPages.Add(etpNIRAsp)
            End If

            ' The comparison is strict: OST 3.0 gets no competence page, 3.5 does.
            If myRUP.OST > 3.0F Then
                TabMain.TabPages.Add(etpCompetence)
                ListTabPages.Add(etpCompetence)
            End If

            If myRUP.EduAsp OrElse myRUP.EduAssist Then
                TabMain.TabPages.Add(etpCourse)
                ListTabPages.Add(etpCourse)
            End If

            TabMain.TabPages.Add(etpPivotTbl)
            ListTabPages.Add(etpPivotTbl)

            TabMain.TabPages.Add(etpPrPrep)
            ListTabPages.Add(etpPrPrep)
            If Not myRUP.asAspFGT2022 Then
                TabMain.TabPages.Add(etpDC)
                ListTabPages.Add(etpDC)
            End If

            TabMain.TabPages.Add(etpNorms)
            ListTabPages.Add(etpNorms)

            TabMain.TabPages.Add(etpKaf)
            ListTabPages.Add(etpKaf)

            TabMain.TabPages.Add(etpKP)
            ListTabPages.Add(etpKP)

            TabMain.TabPages.Add(etpPractices)
            ListTabPages.Add(etpPractices)

            TabMain.TabPages.Add(etpIGA)
            ListTabPages.Add(etpIGA)

            TabIGA.TabPages.Add(etpIGAGAK)
            ' Counts ПланыРазбиения rows that are not deleted and whose КодПланыНовыеЧасы matches
            ' the Код of a non-deleted ПланыНовыеЧасы row with ТипКомиссии = 2. The inner query is
            ' evaluated again for each outer row.
            Dim QAsp = (From dr In myRUP.PlanDS.ПланыРазбиения Where dr.RowState <> DataRowState.Deleted AndAlso (From r In myRUP.PlanDS.ПланыНовыеЧасы Where r.RowState <> DataRowState.Deleted AndAlso r.ТипКомиссии = 2 Select r.Код).Contains(dr.КодПланыНовыеЧасы) Select dr.Код).Count

            ' For example, asAspFGT2022 true with QAsp 0 leaves TabIGA with only etpIGAGAK. With
            ' asAspFGT2022 false, etpIGAGEK is always added.
            If (Not myRUP.asAspFGT2022) OrElse (QAsp > 0) Then
                TabIGA.TabPages.Add(etpIGAGEK)
            End If

        ElseIf myRUP.EduOrd_Int Then
            If myRUP.OST > 3.0F Then
                TabMain.TabPages.Add(etpCompetence)
                ListTabPages.Add(etpCompetence)
            End If
            ' EduOrd always gets the course page. EduInt gets it only when OST equals exactly
            ' 3.75.
            If (myRUP.EduOrd) OrElse (myRUP.EduInt AndAlso myRUP.OST = 3.75F) Then
                TabMain.TabPages.Add(etpCourse)
                ListTabPages.Add(etpCourse)
            End If
            TabMain.TabPages.Add(etpPrPrep)
            ListTabPages.Add(etpPrPrep)
            TabMain.TabPages.Add(etpPivotTbl)
            ListTabPages.Add(etpPivotTbl)
            TabMain.TabPages.Add(etpDC)
            ListTabPages.Add(etpDC)
            TabMain.TabPages.Add(etpNorms)
            ListTabPages.Add(etpNorms)
            TabMain.TabPages.Add(etpKaf)
            ListTabPages.Add(etpKaf)
            TabMain.TabPages.Add(etpKP)
            ListTabPages.Add(etpKP)
            TabMain.TabPages.Add(etpPractices)
            ListTabPages.Add(etpPractices)
            TabMain.TabPages.Add(etpIGA)
            ListTabPages.Add(etpIGA)
            TabIGA.TabPages.Add(etpIGAGEK)
        ElseIf myRUP.EduDPO Then
            TabMain.TabPages.Add(etpCompetence)
            ListTabPages.Add(etpCompetence)
            TabMain.TabPages.Add(etpCourse)
            ListTabPages.Add(etpCourse)
            TabMain.TabPages.Add(etpPrPrep)
            ListTabPages.Add(etpPrPrep)
            TabMain.TabPages.Add(etpPivotTbl)
            ListTabPages.Add(etpPivotTbl)

            TabMain.TabPages.Add(etpKaf)
            ListTabPages.Add(etpKaf)

            TabMain.TabPages.Add(etpPractices)
            ListTabPages.Add(etpPractices)
            TabMain.TabPages.Add(etpIGA)
            ListTabPages.Add(etpIGA)
            TabIGA.TabPages.Add(etpIGAGAK)
            TabIGA.TabPages.Add(etpIGAGEK)
        ElseIf Not myRUP.EduOO Then
            TabMain.TabPages.Add(etpCompetence)
            ListTabPages.Add(etpCompetence)
            TabMain.TabPages.Add(etpCourse)
            ListTabPages.Add(etpCourse)
            TabMain.TabPages.Add(etpPrPrep)
            ListTabPages.Add(etpPrPrep)
            TabMain.TabPages.Add(etpPivotTbl)
            ListTabPages.Add(etpPivotTbl)
            TabMain.TabPages.Add(etpDC)
            ListTabPages.Add(etpDC)
            TabMain.TabPages.Add(etpNorms)
            ListTabPages.Add(etpNorms)
            If myRUP.EduSPO_NPO Then
                TabMain.TabPages.Add(etpAuds)
                ListTabPages.Add(etpAuds)
            End If
            TabMain.TabPages.Add(etpKaf)
            ListTabPages.Add(etpKaf)
            TabMain.TabPages.Add(etpKP)
            ListTabPages.Add(etpKP)
            TabMain.TabPages.Add(etpPractices)
            ListTabPages.Add(etpPractices)
            TabMain.TabPages.Add(etpIGA)
            ListTabPages.Add(etpIGA)
            TabIGA.TabPages.Add(etpIGAGAK)
            TabIGA.TabPages.Add(etpIGAGEK)
            If myRUP.EduMag Then
                TabIGA.TabPages.Add(etpIGAVEx)
            End If
        End If
        ' Spec and Note are added after the branch, so they always come last in TabMain.
        If Not myRUP.EduOO Then
            TabMain.TabPages.Add(etpSpec)
            ListTabPages.Add(etpSpec)
        End If
        If myRUP.EduSPO_NPO Then
            etpSpec.Text = "Комплексные"
        End If
        TabMain.TabPages.Add(etpNote)
        ListTabPages.Add(etpNote)

        ' ListTabPages is walked while pages are removed from TabMain, a different collection. A
        ' page with no ParamMng entry stays. A page whose entry holds anything but "1", for
        ' example "0", is removed. Pages on TabIGA are not filtered here.
        For Each tp As TabPage In ListTabPages
            If myRUP.ParamMng(tp.Name) IsNot Nothing AndAlso myRUP.ParamMng(tp.Name).Value <> "1" Then
                TabMain.TabPages.Remove(tp)
            End If
        Next
        TabMain.Visible = True

        ' ShowToolStrip runs last, once TabMain holds its final, filtered pages.
        ShowToolStrip(Me)

    End Sub

#End Region

End Class
