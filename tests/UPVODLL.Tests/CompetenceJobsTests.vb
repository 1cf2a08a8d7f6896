''' <summary>
''' Competences of a new higher-education plan in its plan window (tab Компетенции): an index typed into
''' Справочник компетенций and emptied again.
''' </summary>
Public Class CompetenceJobsTests
    Inherits PlanWindows

    ''' <summary>A new bachelor plan's window shown on its tab Компетенции (Справочник компетенций).</summary>
    Private Function CompetenceTab() As frnMain
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Answering(Function()
                      frm.Show()
                      Dim tabs = CType(frm.Controls.Find("TabMain", True)(0), TabControl)
                      tabs.SelectedTab = tabs.TabPages.Cast(Of TabPage)().First(Function(p) p.Text = "Компетенции")
                      Application.DoEvents()
                      Return True
                  End Function)
        Return frm
    End Function

    ''' <summary>An index typed into a row of Справочник компетенций (the stand-in's DataGridView), as a user types it; the messages it shows.</summary>
    Private Shared Function TypeIndex(frm As frnMain, row As Integer, text As String) As List(Of String)
        Dim list = frm.Designer.DCmpt.GridList
        Dim cells = list.GridControl.Controls.OfType(Of DataGridView)().Single()
        Dim column As Integer = cells.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.Tag Is list.Columns("ШифрКомпетенции")).Index
        Dim messages As New List(Of String)
        Answering(Function()
                      cells.Focus()
                      cells.CurrentCell = cells.Rows(row).Cells(column)
                      cells.Rows(row).Cells(column).Value = text
                      Application.DoEvents()
                      Return True
                  End Function, Sub(f)
                                    messages.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                                    f.Close()
                                End Sub)
        Return messages
    End Function

    ''' <summary>The grid row of Справочник компетенций that shows the index.</summary>
    Private Shared Function RowShowing(frm As frnMain, index As String) As Integer
        Dim list = frm.Designer.DCmpt.GridList
        Dim cells = list.GridControl.Controls.OfType(Of DataGridView)().Single()
        Dim column As Integer = cells.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.Tag Is list.Columns("ШифрКомпетенции")).Index
        Return Enumerable.Range(0, cells.RowCount).Where(Function(r) CStr(cells.Rows(r).Cells(column).Value) = index).DefaultIfEmpty(-1).First()
    End Function

    <Fact>
    Public Sub EmptiedIndex_IsRefusedWithItsMessage_AndTheCompetenceKeepsIt()
        Dim frm As frnMain = CompetenceTab()
        Dim cells = frm.Designer.DCmpt.GridList.GridControl.Controls.OfType(Of DataGridView)().Single()
        ' УК-1 typed into the new-entry row (the last), the row left; its group opened.
        TypeIndex(frm, cells.RowCount - 1, "УК-1")
        frm.Designer.DCmpt.GridList.UpdateCurrentRow()
        frm.Designer.DCmpt.GridList.ExpandAllGroups()
        Application.DoEvents()
        Dim competence = frm.myRUP.PlanDS.ПланыКомпетенции.Single()

        Assert.Equal({"Индекс компетенции не может быть пустой строкой."}, TypeIndex(frm, RowShowing(frm, "УК-1"), ""))
        Assert.Equal("УК-1", competence.ШифрКомпетенции)
        Assert.NotEqual(-1, RowShowing(frm, "УК-1"))
    End Sub
End Class
