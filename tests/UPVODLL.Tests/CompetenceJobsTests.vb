Imports DevExpress.XtraGrid.Views.Grid

''' <summary>
''' Competences of a new higher-education plan (no direction chosen yet) in its plan window, tab Компетенции:
''' indexes typed into Справочник компетенций, and a discipline's "Формируемые компетенции" dialog.
''' </summary>
Public Class CompetenceJobsTests
    Inherits PlanWindows

    ''' <summary>A new bachelor plan's window shown on its tab Компетенции (Справочник компетенций).</summary>
    Private Function CompetenceTab() As frnMain
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        EnterTab(frm, "Компетенции")
        Return frm
    End Function

    ''' <summary>A value typed into a cell of a grid (the stand-in's DataGridView), as a user types it; the messages it shows.</summary>
    Private Shared Function TypeInto(view As GridView, row As Integer, field As String, value As Object) As List(Of String)
        Dim cells = view.GridControl.Controls.OfType(Of DataGridView)().Single()
        Dim column As Integer = cells.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.Tag Is view.Columns(field)).Index
        Dim messages As New List(Of String)
        Answering(Function()
                      cells.Focus()
                      cells.CurrentCell = cells.Rows(row).Cells(column)
                      cells.Rows(row).Cells(column).Value = value
                      Application.DoEvents()
                      Return True
                  End Function, Sub(f)
                                    messages.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                                    f.Close()
                                End Sub)
        Return messages
    End Function

    ''' <summary>The grid row that shows the text in the field's column, or -1.</summary>
    Private Shared Function RowShowing(view As GridView, field As String, text As String) As Integer
        Dim cells = view.GridControl.Controls.OfType(Of DataGridView)().Single()
        Dim column As Integer = cells.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.Tag Is view.Columns(field)).Index
        Return Enumerable.Range(0, cells.RowCount).Where(Function(r) CStr(cells.Rows(r).Cells(column).Value) = text).DefaultIfEmpty(-1).First()
    End Function

    ''' <summary>A competence typed into the new-entry row (the last) of Справочник компетенций, with its wording if given; the row left and its group opened.</summary>
    Private Shared Function TypeCompetence(frm As frnMain, index As String, Optional wording As String = Nothing) As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow
        Dim list As GridView = frm.Designer.DCmpt.GridList
        TypeInto(list, list.GridControl.Controls.OfType(Of DataGridView)().Single().RowCount - 1, "ШифрКомпетенции", index)
        list.UpdateCurrentRow()
        list.ExpandAllGroups()
        Application.DoEvents()
        If wording IsNot Nothing Then TypeInto(list, RowShowing(list, "ШифрКомпетенции", index), "Наименование", wording)
        Return frm.myRUP.PlanDS.ПланыКомпетенции.Single(Function(c) c.ШифрКомпетенции = index)
    End Function

    ''' <summary>A competence ticked in a discipline's "Формируемые компетенции" dialog, then OK.</summary>
    Private Shared Sub TickFor(frm As frnMain, discipline As DataRow, index As String)
        Answering(Function()
                      frm.myRUP.ModulPlan.CheckedCmpt(discipline)
                      Return True
                  End Function, Sub(f)
                                    Dim view = CType(CType(f.Controls.Find("GridControl1", True)(0), DevExpress.XtraGrid.GridControl).MainView, GridView)
                                    TypeInto(view, RowShowing(view, "ШифрКомпетенции", index), "Select", True)
                                    CType(f.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                                End Sub)
    End Sub

    <Fact>
    Public Sub EmptiedIndex_IsRefusedWithItsMessage_AndTheCompetenceKeepsIt()
        Dim frm As frnMain = CompetenceTab()
        Dim competence = TypeCompetence(frm, "УК-1")
        Dim list As GridView = frm.Designer.DCmpt.GridList

        Assert.Equal({"Индекс компетенции не может быть пустой строкой."}, TypeInto(list, RowShowing(list, "ШифрКомпетенции", "УК-1"), "ШифрКомпетенции", ""))
        Assert.Equal("УК-1", competence.ШифрКомпетенции)
        Assert.NotEqual(-1, RowShowing(list, "ШифрКомпетенции", "УК-1"))
    End Sub

    <Fact>
    Public Sub CompetenceWithItsIndexOnly_IsOfferedForADiscipline()
        ' Математика's cell of competences in the plan grid opens "Формируемые компетенции"; the indexes it offers.
        Dim frm As frnMain = CompetenceTab()
        TypeCompetence(frm, "УК-1")
        Dim grid = frm.Designer.DPlanModule.MainGrid
        Dim math = grid.GetDataRow(AddDiscipline(frm, CompulsoryPart(frm.myRUP), "Математика"))
        Dim offered As New List(Of String)
        Answering(Function()
                      frm.myRUP.ModulPlan.CheckedCmpt(math)
                      Return True
                  End Function, Sub(f)
                                    Dim view = CType(CType(f.Controls.Find("GridControl1", True)(0), DevExpress.XtraGrid.GridControl).MainView, GridView)
                                    offered.AddRange(Enumerable.Range(0, view.DataRowCount).Select(Function(h) CStr(view.GetDataRow(h)("ШифрКомпетенции"))))
                                    f.Close()
                                End Sub)
        Assert.Equal({"УК-1"}, offered)
    End Sub

    <Fact>
    Public Sub CompetencesTickedForMathematics_AreLinkedAndShown()
        ' On the plan, which has no direction yet: УК-1 ticked in Математика's "Формируемые компетенции", OK.
        Dim frm As frnMain = CompetenceTab()
        Dim competence = TypeCompetence(frm, "УК-1", "Способен осуществлять поиск информации")
        Dim grid = frm.Designer.DPlanModule.MainGrid
        Dim math = grid.GetDataRow(AddDiscipline(frm, CompulsoryPart(frm.myRUP), "Математика"))
        TickFor(frm, math, "УК-1")

        Dim link = frm.myRUP.PlanDS.ПланыКомпетенцииДисциплины.Single()
        Assert.Equal({competence.Код, CInt(math("ID"))}, {link.КодКомпетенции, link.КодСтроки})
        Assert.Equal("УК-1", math("Cmpt"))
        ' Распределение компетенций shows it on Математика's row.
        Dim tabs = CType(frm.Controls.Find("tabCmpt", True)(0), TabControl)
        tabs.SelectedTab = tabs.TabPages.Cast(Of TabPage)().First(Function(p) p.Text = "Распределение компетенций")
        Application.DoEvents()
        Dim nodes As Func(Of IEnumerable(Of DevExpress.XtraTreeList.Nodes.TreeListNode), IEnumerable(Of DevExpress.XtraTreeList.Nodes.TreeListNode)) = Nothing
        nodes = Function(level) level.SelectMany(Function(n) {n}.Concat(nodes(n.Nodes)))
        Assert.Equal("УК-1", nodes(frm.Designer.DCmpt.TlDisc.Nodes).Single(Function(n) Equals(n("Name"), "Математика"))("Cmpt"))
    End Sub

    <Fact>
    Public Sub DisciplineTickedForACompetenceWithAnIndicator_IsListedForIt_InTheOPOPData()
        ' УК-1 ticked in Математика's "Формируемые компетенции", then УК-1.1 added to УК-1 as its indicator, with
        ' no discipline of its own: the ОПОП report data (as CreateOPOP_General fills it) lists Математика for УК-1.
        Dim frm As frnMain = CompetenceTab()
        Dim competence = TypeCompetence(frm, "УК-1", "Способен осуществлять поиск информации")
        Dim math = frm.Designer.DPlanModule.MainGrid.GetDataRow(AddDiscipline(frm, CompulsoryPart(frm.myRUP), "Математика"))
        TickFor(frm, math, "УК-1")
        Dim indicator = frm.myRUP.PlanDS.ПланыКомпетенции.NewПланыКомпетенцииRow()
        indicator.ШифрКомпетенции = "УК-1.1" : indicator.Наименование = "Находит информацию" : indicator.КодРодителя = competence.Код
        frm.myRUP.PlanDS.ПланыКомпетенции.AddПланыКомпетенцииRow(indicator)

        Dim data As New clDataReport(frm.myRUP, New clParamProt(frm.myRUP))
        data.FillDataRep()
        Assert.Equal({"Математика"}, data.Cmpt.Single(Function(c) c.Индекс = "УК-1").ДисциплиныКомпет.Select(Function(d) d.Наименование))
    End Sub
End Class
