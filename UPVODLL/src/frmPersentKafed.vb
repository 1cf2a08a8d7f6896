' Summarises, per department, how many counted plan rows it owns, their summed hours and credits,
' and its share of all hours, in a read-only grid. The constructor builds the grid and a close
' button, then binds the table that GetKafTable computes from fRUP's plan data.
Imports SOLBEFEN

''' <summary>
''' Share of each department in the plan: disciplines and practices counted in the plan, their
''' hours (ЧасовПоПлану) and credits (ЗЕТфакт), and the percent of all hours.
''' </summary>
Public Class frmPersentKafed
    Inherits System.Windows.Forms.Form

    Friend WithEvents gridKaf As DataGridView
    Friend WithEvents OK_Button As Button
    Private fRUP As CRUP

    Public Sub New(ByVal vRUP As CRUP)
        fRUP = vRUP
        gridKaf = New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
        OK_Button = New Button With {.Text = "Закрыть", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
        Me.Controls.Add(gridKaf)
        Me.Controls.Add(OK_Button)
        Me.AcceptButton = OK_Button
        Me.CancelButton = OK_Button
        Me.Text = "Доля кафедр в учебном плане"
        Me.ClientSize = New Size(600, 400)
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        ' Must run after fRUP is assigned, because GetKafTable reads the plan from it.
        gridKaf.DataSource = GetKafTable()
    End Sub

    Private Function GetKafTable() As DataTable
        Dim dt As New DataTable("Kaf")
        dt.Columns.Add("Кафедра", GetType(String))
        dt.Columns.Add("Объектов", GetType(Integer))
        dt.Columns.Add("Часов", GetType(Decimal))
        dt.Columns.Add("ЗЕТ", GetType(Decimal))
        dt.Columns.Add("%", GetType(Decimal))
        ' Keys are department codes. Rows are appended to the table in order of first appearance,
        ' not sorted by code.
        Dim byKaf As New SortedDictionary(Of Integer, DataRow)
        Dim total As Decimal = 0
        For Each r As DataRow In fRUP.PlanDS.ПланыСтроки.Select("Дисциплина<>'' and СчитатьВПлане=true and " & fRUP.DefFilterOOPCode("КодООП", 0))
            Dim kaf As Integer = GetValueIsDBNull(r("КодКафедры"))
            Dim hours As Decimal = GetValueIsDBNull(r("ЧасовПоПлану"))
            Dim dr As DataRow = Nothing
            If Not byKaf.TryGetValue(kaf, dr) Then
                dr = dt.NewRow
                ' Code 0 and codes missing from Кафедры both get the "(не указана)" label, but
                ' each code still has its own row.
                Dim kafRow As DataRow = If(kaf = 0, Nothing, fRUP.PlanDS.Кафедры.Rows.Find(kaf))
                dr("Кафедра") = If(kafRow Is Nothing, "(не указана)", GetStrValueIsDBNull(kafRow("Название")))
                dr("Объектов") = 0 : dr("Часов") = 0D : dr("ЗЕТ") = 0D
                byKaf.Add(kaf, dr)
                dt.Rows.Add(dr)
            End If
            dr("Объектов") += 1
            dr("Часов") += hours
            dr("ЗЕТ") += CDec(GetValueIsDBNull(r("ЗЕТфакт")))
            total += hours
        Next
        For Each dr As DataRow In dt.Rows
            ' A zero total gives 0 instead of dividing by zero. For example, 30 of 120 hours gives
            ' 25.0. Rounded shares may not add up to exactly 100.
            dr("%") = If(total = 0, 0D, Math.Round(100D * dr("Часов") / total, 1))
        Next
        Return dt
    End Function

End Class
