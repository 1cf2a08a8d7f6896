' Lets a user review and fill the practice targets, linked outside employers and task/object
' contents of the current plan held in fRUP, and copy them in from another plan file. The
' constructor binds three grids straight to tables of fRUP.PlanDS and the passed table, so grid
' edits and imports change those tables in place. The import handler opens the chosen file as a
' clsWorkSpace and reads its plds dataset and PRow plan row. It then overwrites employer links,
' the Zad and Object columns, and ЦелиОсвоения of matching practice rows. bEdit opens the report
' template, whose path the constructor resolves, in the FastReport designer.
Imports SOLBEFEN.DocumentType
Imports SOLBEFEN
Imports SOLBEFEN.Constants
Imports System.Data.SqlClient

Partial Public Class FormTORLATIA
    Inherits System.Windows.Forms.Form

#Region "Переменные"

    ''' <summary>
    ''' fRUP is the plan whose dataset every handler reads and writes; sFN is the template path,
    ''' fixed once in the constructor and used by bEdit.
    ''' </summary>
    Private fRUP As CRUP, sFN As String = ""
    
#End Region

#Region "Инициализация формы"

    Public Sub New(ByVal vRUP As CRUP, ByVal dtTORLATIA As DataTable)
        InitializeComponent()
        fRUP = vRUP
        ' With NetPath empty, the path comes from CorPath. Otherwise the NetPath copy is used only
        ' if that file exists, else it falls back to CorPath.
        If NetPath = "" Then
            sFN = CorPath("Dat\МГУТиУOPOP.frx")
        Else
            If System.IO.File.Exists(System.IO.Path.Combine(NetPath, "Dat\МГУТиУOPOP.frx")) = False Then
                sFN = CorPath("Dat\МГУТиУOPOP.frx")
            Else
                sFN = System.IO.Path.Combine(NetPath, "Dat\МГУТиУOPOP.frx")
            End If
        End If
        'Практическая работа
        Dim dvPractTarget As New DataView(fRUP.PlanDS.ПланыСтроки)
        ' The import builds its source selection from this same type, count flag and non-empty
        ' discipline filter, so both sides hold the same kind of rows.
        dvPractTarget.RowFilter = "[ТипОбъекта]=" & 3 & " AND [СчитатьВПлане]=True AND [Дисциплина]<>''"
        dvPractTarget.Sort = "Порядок ASC"
        gcPractTarget.DataSource = dvPractTarget
        'Сотрудники предприятий
        Dim dvExtOff As DataView
        ' The lookup shows the Company name but stores the Id, which the employer rows keep in
        ' IdExtOfficials.
        Dim repLKPExtOff As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit = repLookUpEditExtOff
        dvExtOff = New DataView(fRUP.PlanDS.ExternalOfficials)
        With repLKPExtOff
            .DataSource = dvExtOff
            .DisplayMember = "Company"
            .ValueMember = "Id"
        End With
        ' Bound to the whole link table, not a view, so rows added or deleted here change
        ' fRUP.PlanDS directly.
        gcEmployer.DataSource = fRUP.PlanDS.PlanyExternalOfficials
        'Содержание МГУТУ и ОПОП
        gcTORLATIA.DataSource = dtTORLATIA
        'формирование списка подсказок
        AddToolTip()
    End Sub

#End Region

#Region "Подсказки"

    ''' <summary>
    ''' Добавление списка подсказок
    ''' </summary>
    Private Sub AddToolTip()
        Dim ToolTip1 As New ToolTip()
        ToolTip1.SetToolTip(Me.bEdit, "Редактировать шаблон ОПОП")
    End Sub

#End Region

#Region "Обработчики элементов формы"

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

#Region "Трудоустроено сотрудников предприятия"

    Private Sub gvEmployer_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles gvEmployer.CellValueChanged
        ' A cleared lookup leaves IdExtOfficials as DBNull, and the row is deleted rather than
        ' kept empty. A filled one is stamped with the current plan code and active OOP code, so
        ' rows entered by hand get the same keys as imported ones.
        Dim Row As DataRow = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView).GetDataRow(e.RowHandle)
        If Not Row Is Nothing Then
            If IsDBNull(Row("IdExtOfficials")) Then
                Row.Delete()
            Else
                Row("IdPlan") = fRUP.MyPlanRow.Код
                Row("IdOOP") = fRUP.MyPlanRow("КодАктивногоООП")
            End If
        End If
    End Sub

    Private Sub repLookUpEditExtOff_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles repLookUpEditExtOff.KeyDown
        ' Delete puts DBNull into the editor, which the cell-change handler above turns into
        ' deleting the row.
        If e.KeyCode = Keys.Delete Then
            TryCast(sender, DevExpress.XtraEditors.LookUpEdit).EditValue = System.DBNull.Value
        End If
    End Sub

#End Region

#Region "Импорт данных"

    Private Sub btnImportFromRUP_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImportFromRUP.Click
        Dim od As New OpenFileDialog
        od.Filter = FilterOpenFile
        od.Title = "Выберите файл учебного плана ВО"
        If od.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim w = New clsWorkSpace(od.FileName, True, "", "", "", OfflineDB, Nothing)
            '------------------------------------------------ Стороннии специалист
            Dim drsExtOff As dsSOLBEFEN.PlanyExternalOfficialsRow() = CType(fRUP.PlanDS.PlanyExternalOfficials.Select("IdOOP=" & GetValueIsDBNull(fRUP.MyPlanRow("КодАктивногоООП"))), dsSOLBEFEN.PlanyExternalOfficialsRow())
            For i As Integer = 0 To drsExtOff.Length - 1
                drsExtOff(i).Delete()
            Next
            Dim drsExtOff1 As DataRow() = w.plds.PlanyExternalOfficials.Select("IdOOP=" & GetValueIsDBNull(w.PRow("КодАктивногоООП")))
            For i As Integer = 0 To drsExtOff1.Length - 1
                Dim r As dsSOLBEFEN.PlanyExternalOfficialsRow = CType(drsExtOff1(i), dsSOLBEFEN.PlanyExternalOfficialsRow)
                ' An official missing from the target table is copied in with ImportRow before
                ' linking, so the new link's IdExtOfficials points at an existing row. An official
                ' already present is reused as it is.
                Dim RowExtOff As dsSOLBEFEN.ExternalOfficialsRow = fRUP.PlanDS.ExternalOfficials.FindById(GetValueIsDBNull(r("IdExtOfficials")))
                If RowExtOff Is Nothing Then
                    fRUP.PlanDS.ExternalOfficials.ImportRow(r.ExternalOfficialsRow)
                End If
                Dim drNew As dsSOLBEFEN.PlanyExternalOfficialsRow = fRUP.PlanDS.PlanyExternalOfficials.NewPlanyExternalOfficialsRow
                drNew.IdPlan = fRUP.MyPlanRow.Код
                drNew("IdOOP") = fRUP.MyPlanRow("КодАктивногоООП")
                drNew("IdExtOfficials") = r("IdExtOfficials")
                fRUP.PlanDS.PlanyExternalOfficials.AddPlanyExternalOfficialsRow(drNew)
            Next
            '-------------------------------------------- Содержание МГУТУ и ОПОП из Приложения №2 Правил ВО
            Dim dr As DataRow
            For Each dr In TryCast(gcTORLATIA.DataSource, DataTable).Rows
                ' КодГруппыПС is matched with null treated as 0, and only the first match is used.
                ' Rows with no match keep their current Zad and Object.
                Dim r() As dsSOLBEFEN.ПланыПрофСтандартыRow = CType(w.plds.ПланыПрофСтандарты.Select("IsNull(КодГруппыПС,0)=" & dr("IDGroupPS")), dsSOLBEFEN.ПланыПрофСтандартыRow())
                If r.Length = 0 Then Continue For
                dr("Zad") = r(0)("Tasks")
                dr("Object") = r(0)("Objects")
            Next
            '-------------------------------------------- Правка Объемов практик из Учебного плана ВО
            Dim str As String = ""
            ' Source practice rows are narrowed by OOP only when both plans share КодООП;
            ' otherwise str stays empty and all of them are candidates. Example: shared КодООП 5
            ' and shared active code 7 give " AND (IsNull(КодООП,0)= 5 OR IsNull(КодООП,0)= 7)".
            If GetValueIsDBNull(fRUP.MyPlanRow("КодООП")) = _
               GetValueIsDBNull(w.PRow("КодООП")) Then
                str = " AND (IsNull(КодООП,0)= " & GetValueIsDBNull(w.PRow("КодООП"))
                If GetValueIsDBNull(fRUP.MyPlanRow("КодАктивногоООП")) = _
                   GetValueIsDBNull(w.PRow("КодАктивногоООП")) Then
                    str = str & " OR IsNull(КодООП,0)= " & GetValueIsDBNull(w.PRow("КодАктивногоООП"))
                ElseIf w.plds.ПланыПрофили.Rows.Count > 0 Then
                    If w.plds.ПланыПрофили.Select("КодООП=" & GetValueIsDBNull(fRUP.MyPlanRow("КодАктивногоООП"))).Length > 0 Then
                        str = str & " OR IsNull(КодООП,0)= " & GetValueIsDBNull(fRUP.MyPlanRow("КодАктивногоООП"))
                    Else
                        str = str & " OR IsNull(КодООП,0)= " & GetValueIsDBNull(w.PRow("КодАктивногоООП"))
                    End If
                Else
                    str = str & " OR IsNull(КодООП,0)= " & GetValueIsDBNull(w.PRow("КодАктивногоООП"))
                End If
                str &= ")"
            End If
            Dim drsPractTarget As dsSOLBEFEN.ПланыСтрокиRow() = CType(w.plds.ПланыСтроки.Select("ТипОбъекта=" & 3 & " And СчитатьВПлане=True And Дисциплина<>''" & str), dsSOLBEFEN.ПланыСтрокиRow())
            ' This walks the current rows of the filtered view. Names are
            ' compared lowercased after TrueStringShort.
            For Each drvPract As DataRowView In TryCast(gcPractTarget.DataSource, DataView)
                ' Only rows visible through the view's filter are updated; each takes ЦелиОсвоения
                ' from a source row with the same normalized discipline name.
                Dim drPract As dsSOLBEFEN.ПланыСтрокиRow = CType(drvPract.Row, dsSOLBEFEN.ПланыСтрокиRow)
                For Each r As dsSOLBEFEN.ПланыСтрокиRow In drsPractTarget
                    If TrueStringShort(LCase(r("Дисциплина"))) = TrueStringShort(LCase(drPract("Дисциплина"))) Then
                        drPract("ЦелиОсвоения") = r("ЦелиОсвоения")
                        Continue For
                    End If
                Next
            Next
        End If
    End Sub

#End Region

#End Region

    Private Sub bEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bEdit.Click
        Dim TemplateFileName As String = sFN
        ' Checking the file first lets a missing template be reported with its path, rather than
        ' failing inside Load.
        If Not System.IO.File.Exists(TemplateFileName) Then
            MsgBox(System.Convert.ToString("Не найден шаблон протокола! Путь: ") & TemplateFileName, MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Using disposes the report once Design returns.
        Using report As New FastReport.Report
        report.Load(sFN)
        If report Is Nothing Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        report.Design()
        End Using
    End Sub
End Class
