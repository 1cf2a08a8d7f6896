' Builds the in-memory table of signatory positions, keyed by ID, and fills it with two fixed
' rows.
Imports System.Data.SqlClient
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports FastReport
Imports System.Drawing.Printing

Partial Public Class CRUP

    ' Create table DolgSignM (signatory positions)
    Private Sub CreateTableDolgSignM(ByRef dtDolgSignM As DataTable)
        With dtDolgSignM
            .BeginInit()
            .Columns.Add("ID", Type.GetType("System.Int32"))
            .Columns("ID").AutoIncrement = True
            .Columns.Add("NameUtv", Type.GetType("System.String"))
            .Columns.Add("IdDolgSign", Type.GetType("System.Int32"))

            ' The key on ID rejects any added row whose ID already exists.
            .PrimaryKey = New DataColumn() {.Columns("ID")}

            .EndInit()

            ' Values fill the columns in order, so IdDolgSign is left empty in both rows.
            .Rows.Add(1, "Руководитель подразделения")
            .Rows.Add(2, "Руководитель ОПОП ВО")
        End With
    End Sub


End Class
