' Drives a practice-planning screen with a banded master view (fGrid) and a detail view (fDGrid).
' The master view lists practice rows of ПланыНовыеЧасы with work kind 51. The detail view lists
' their per-department split rows from ПланыРазбиения through the relation
' FK_ПланыРазбиения_ПланыНовыеЧасы. The constructor stores the views and runs RunDesigner for
' captions, lookups and column widths, and FillData must then bind the data and seed the split
' rows. Edits in the detail view recompute Трудоемкость with CalculateTrud and UpdateTrud and
' refresh the summaries. CustomSummaryCalculate counts weeks and sixths of a week in two shared
' fields and tags a mismatch that the footer painter marks with an icon.
Imports SOLBEFEN.dsSOLBEFEN
Imports TableStyles
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.BandedGrid.ViewInfo
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils.Drawing
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports System.Text.RegularExpressions

Public Class CGDPractice
    ''' <summary>
    ''' Source of the plan data set (RUP.PlanDS) and of the helpers that add split rows and
    ''' recompute labour; PDes gives the form, its repository items and its grid control.
    ''' </summary>
    Private myPlanMod As CPlanModule
    Private PDes As CGD_RUP
    ''' <summary>
    ''' fGrid shows one row per practice; fDGrid, registered in FillData as the child level, shows
    ''' that practice's department rows, including one row with no department for entering the next
    ''' one.
    ''' </summary>
    Private WithEvents fGrid As BandedGridView
    Private WithEvents fDGrid As GridView
    ''' <summary>
    ''' The constructor replaces this instance with the form's own lookup item, so the WithEvents
    ''' binding follows the editor that is actually used in the grid.
    ''' </summary>
    Private WithEvents LookUpEditKafNum As New RepositoryItemLookUpEdit
    Private focusedRow As DataRow = Nothing
    Private flagPrinting As Boolean = False
    ''' <summary>
    ''' Rebuilt from scratch on every call of GetChildRowsHandles; it holds data-row handles only,
    ''' with no duplicates.
    ''' </summary>
    Dim childRows = New List(Of Integer)
    ''' <summary>
    ''' Accumulators shared by every summary item in fGrid_CustomSummaryCalculate; each item's Start
    ''' pass resets them to zero, so they carry only the item currently being computed.
    ''' </summary>
    Private sumfield As Integer
    Private sumDays As Integer

    ''' <summary>
    ''' Field name of the practice name column, used for widths, row height, drawing and the delete
    ''' key; it is "Название" unless EduSPO_NPO is set, and then "Name".
    ''' </summary>
    Private ReadOnly Property clName() As String
        Get
            If Not PDes.RUP.EduSPO_NPO Then
                Return "Название"
            End If
            Return "Name"
        End Get
    End Property

    ''' <summary>
    ''' RunDesigner runs last because it reads PDes.Form, the plan and both views assigned above;
    ''' FillData is not called here and must follow before the grid shows data.
    ''' </summary>
    Public Sub New(ByRef vPDes As CGD_RUP, ByRef vPlanMod As CPlanModule, ByRef vFxGrid As BandedGridView, ByRef vDGrid As GridView)
        myPlanMod = vPlanMod
        PDes = vPDes
        fGrid = vFxGrid
        fDGrid = vDGrid
        LookUpEditKafNum = PDes.Form.RepositoryItemLookUpEditKafNum
        childRows = New List(Of Integer)()
        RunDesigner()

    End Sub

    ''' <summary>
    ''' Drops the references to the plan module, the designer and the master view; later calls that
    ''' reach myPlanMod or PDes would then fail on Nothing.
    ''' </summary>
    Public Sub Dispose()
        myPlanMod = Nothing
        PDes = Nothing
        fGrid = Nothing
    End Sub

    Public ReadOnly Property Grid() As BandedGridView
        Get
            Return fGrid
        End Get
    End Property

    Public ReadOnly Property DGrid() As GridView
        Get
            Return fDGrid
        End Get
    End Property

    ''' <summary>
    ''' Sets up the grids once: bands and captions, the department lookup, the check editor and
    ''' detail widths that match the master columns, then it expands every master row with children.
    ''' </summary>
    Private Sub RunDesigner()
        PDes.Form.clNamePr.FieldName = clName
        With fGrid
            ' The semester column and the gridBandIm band are shown only when the plan's CountS is
            ' 0.
            .Columns("Семестр").Visible = myPlanMod.RUP.CountS = 0
            .Bands("gridBandIm").Visible = myPlanMod.RUP.CountS = 0


            'Check for changes EduForm
            Dim StrStud As String = "Студ."
            Dim StrStudPerInW As String = "на студента"
            ' Any education form not listed keeps the default student captions "Студ." and "на
            ' студента"; the per-week caption is the per-student caption plus " в неделю".
            Select Case myPlanMod.RUP.EduForm
                Case EduForm.Аспирантура
                    StrStudPerInW = "на аспиранта"
                    StrStud = "Асп."
                Case EduForm.АссистСтажерство
                    StrStudPerInW = "на ассист.- стажера"
                    StrStud = "Ассист"
                Case EduForm.Интернатура
                    StrStudPerInW = "на интерна"
                    StrStud = "Инт."
                Case EduForm.Ординатура
                    StrStudPerInW = "на ординатора"
                    StrStud = "Орд."
            End Select
            .Bands("gridBandStud").Caption = StrStud
            .Bands("gridBandHours").Children("gridBandOnStud").Caption = StrStudPerInW
            .Bands("gridBandHours").Children("gridBandOnStudInW").Caption = StrStudPerInW & " в неделю"
        End With
        With PDes.Form.RepositoryItemLookUpEditKafNum
            .ShowHeader = False
            .ShowFooter = False
            ' The popup lists the department number and name; the cell shows "Номер" while the
            ' stored value is "Код", so КодКафедры in the split rows holds the department code,
            ' not its number.
            .Columns.Add(New LookUpColumnInfo("Номер", 10))
            .Columns.Add(New LookUpColumnInfo("Название"))
            .BestFitMode = BestFitMode.BestFitResizePopup
            .NullText = ""
            .DisplayMember = "Номер"
            .ValueMember = "Код"

            ' Deleted departments are hidden from the list; the filter treats a null Удалена as
            ' not deleted.
            Dim vDV As New DataView(myPlanMod.RUP.PlanDS.Кафедры)
            vDV.RowFilter = "([Удалена]=false or IsNull([Удалена],0)=0)"
            .DataSource = vDV
        End With
        ' Boolean cells are shown and exported as "+" or "-" instead of a check box glyph.
        With PDes.Form.RepositoryItemCheckEdit1
            .ExportMode = ExportMode.Value
            .DisplayValueChecked = "+"
            .DisplayValueUnchecked = "-"
        End With

        With fDGrid
            .BeginUpdate()
            ' Detail columns whose field name also exists in the master view take the master
            ' column's width, so the detail rows line up under the master columns.
            For Each Col As GridColumn In .Columns
                If fGrid.Columns(Col.FieldName) IsNot Nothing Then
                    Col.Width = fGrid.Columns(Col.FieldName).Width
                End If
            Next
            ' The detail name column spans name, course and, when visible, semester, less 43
            ' pixels; for example 200 + 40 with the semester hidden gives 197.
            .Columns("Наименование").Width = fGrid.Columns(clName).Width + fGrid.Columns("Курс").Width + (If(fGrid.Columns("Семестр").Visible, fGrid.Columns("Семестр").Width, 0)) - 43
            .Columns("НормативНаСтуд").Width = fGrid.Bands("gridBandHours").Children("gridBandOnStud").Width
            .Columns("НормативНаСтудВНед").Width = fGrid.Bands("gridBandHours").Children("gridBandOnStudInW").Width
            .Columns("НормативНаПодгр").Width = fGrid.Bands("gridBandHours").Children("gridBandOnGroup").Width
            .Columns("НормативНаПодгрВНед").Width = fGrid.Bands("gridBandHours").Children("gridBandOnGroupInW").Width

            .EndUpdate()
        End With

        ' Master rows that have child rows are expanded so their split rows show at once; FillData
        ' repeats this after binding the data.
        For i As Integer = 0 To fGrid.DataRowCount - 1
            If Not fGrid.IsMasterRowEmpty(i) Then
                fGrid.SetMasterRowExpanded(i, True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Binds the master view to the practice rows of the current plan and then, per practice, makes
    ''' sure the split rows carry the plan line's department and recomputes their labour. The
    ''' isFillKaf argument is not read in this body.
    ''' </summary>
    Public Sub FillData(Optional ByVal isFillKaf As Boolean = False)
        ' Lookup table for the days column: ID n means n sixths of a week, from 0 (shown blank) up
        ' to 5 ("5/6"); the summary code uses the same texts.
        Dim vDaysDT As DataTable = New DataTable("Days")
        vDaysDT.Columns.Add("ID", Type.GetType("System.Int32"))
        vDaysDT.Columns.Add("Value", Type.GetType("System.String"))

        vDaysDT.Rows.Add(0, "")
        vDaysDT.Rows.Add(1, "1/6")
        vDaysDT.Rows.Add(2, "1/3")
        vDaysDT.Rows.Add(3, "1/2")
        vDaysDT.Rows.Add(4, "2/3")
        vDaysDT.Rows.Add(5, "5/6")

        PDes.Form.RepositoryItemPictureEdit1.NullText = " "
        PDes.Form.RepositoryItemPictureEdit1.SizeMode = PictureSizeMode.Squeeze
        With PDes.Form.RepositoryItemLookUpEditVidPr
            .DataSource = myPlanMod.RUP.PlanDS.СправочникВидыПрактик
            .DisplayMember = myPlanMod.RUP.PlanDS.СправочникВидыПрактик.НаименованиеColumn.ColumnName
            .ValueMember = myPlanMod.RUP.PlanDS.СправочникВидыПрактик.КодColumn.ColumnName
        End With

        With PDes.Form.RepositoryItemLookUpEditDays
            .DataSource = vDaysDT
            .DisplayMember = "Value"
            .ValueMember = "ID"
        End With

        ' Empty split rows are rebuilt only once per request, because the flag is cleared right
        ' after InitEmpyRazd.
        If myPlanMod.RUP.needToUpdateDistPractice Then
            myPlanMod.RUP.ModulPlan.InitEmpyRazd(False, True)
            myPlanMod.RUP.needToUpdateDistPractice = False
        End If

        ' The plan lines selected below are those with ТипОбъекта 3, not hidden in this tab,
        ' ВидОбъекта 1 or 2, and an ООП code (null read as 0) equal to either the active or the
        ' plan's own ООП code.
        Dim cm As New DataViewManager(myPlanMod.RUP.PlanDS)
        Dim dv As DataView = cm.CreateDataView(myPlanMod.RUP.PlanDS.ПланыНовыеЧасы)
        Dim vClause As String = ""
        'фильтр выбирает из вида занятий не только практики, но и то что НЕ входит в НП 
        'для рассредоточенных занятий на практике выводится все что входит в ООП
        '(не уникальная запись для объекта) можно было не выводить
        'пустые значения ООП на которые сверху наложили Null
        Dim PrRab As DataRow() = myPlanMod.RUP.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & 3 & " and NOT HideInTabPract and (ВидОбъекта=1 or ВидОбъекта=2) and (IsNull(КодООП,0) = " & GetValueIsDBNull(myPlanMod.RUP.MyPlanRow!КодАктивногоООП) & " or IsNull(КодООП,0)=" & GetValueIsDBNull(myPlanMod.RUP.MyPlanRow!КодООП) & ")")

        vClause = "КодВидаРаботы=" & 51 & If(PrRab.Length > 0, " and (", "")
        For Each pr As DataRow In PrRab
            ' A trailing "(" means no code has been added yet, so the first code gets no " or "
            ' prefix.
            vClause += If(Microsoft.VisualBasic.Right(vClause, 1) = "(", "КодОбъекта=", " or КодОбъекта=") & pr!Код
        Next
        If PrRab.Length > 0 Then vClause += ")"

        dv.RowFilter = vClause

        ' The detail view is attached as the child level under the relation name, so each master
        ' row shows its own ПланыРазбиения rows.
        Me.fGrid.GridControl.DataSource = dv
        fGrid.ChildGridLevelName = "FK_ПланыРазбиения_ПланыНовыеЧасы"
        With Me.fGrid.GridControl
            .LevelTree.Nodes.Add("FK_ПланыРазбиения_ПланыНовыеЧасы", fDGrid)
        End With
        ' Expansion happens before the split rows are changed, so the loop still covers every row
        ' the filter returned.
        For i As Integer = 0 To fGrid.DataRowCount - 1
            If Not fGrid.IsMasterRowEmpty(i) Then
                fGrid.SetMasterRowExpanded(i, True)
            End If
            'Выписываем распределение по кафедрам из плана
            Dim vPlanNRow As ПланыНовыеЧасыRow = fGrid.GetDataRow(i)
            If vPlanNRow IsNot Nothing Then
                Dim vPlanSRow As ПланыСтрокиRow
                Dim vPlanDefRow As ПланыРазбиенияRow
                Dim vPlanDefRows As DataRow()
                Dim vPlanDefNullRow As ПланыРазбиенияRow()
                ' Only with PrKafFromPlan set is the plan line's department pushed to the split
                ' rows. With no row holding a department, the blank row takes it, or a new row is
                ' added if no blank row exists. With exactly one, that row is retargeted. With two
                ' or more, the rows stay as they are.
                If CBool(myPlanMod.RUP.PlanParamRow!PrKafFromPlan) Then
                    vPlanSRow = myPlanMod.RUP.PlanDS.ПланыСтроки.FindByКод(GetValueIsDBNull(vPlanNRow!КодОбъекта))
                    If Not vPlanSRow.IsКодКафедрыNull Then
                        vPlanDefRows = myPlanMod.RUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & vPlanNRow!Код & " and IsNull(КодКафедры,0)<>0")
                        If vPlanDefRows.Length = 0 Then
                            vPlanDefNullRow = DirectCast(myPlanMod.RUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & vPlanNRow!Код & " and IsNull(КодКафедры,0)=0"), ПланыРазбиенияRow())
                            If vPlanDefNullRow.Length = 0 Then
                                myPlanMod.AddDistr(vPlanNRow.Код, vPlanSRow.КодКафедры, 0, 0, 0, 0, 0, 0, 0, False, "", 0, False)
                            Else
                                vPlanDefNullRow(0).КодКафедры = vPlanSRow.КодКафедры
                            End If
                        ElseIf vPlanDefRows.Length = 1 Then
                            'переносим кафедры из плана на номинальном уровне
                            UpdateKafNumOrig(vPlanSRow, vPlanNRow)
                        End If
                    End If
                End If
                ' After the department is placed, a row without department is asked for again so
                ' the user can enter another department.
                myPlanMod.AddNullKafRow(vPlanNRow!Код)
                ' Each split row's labour is recomputed first, then UpdateTrud sums all of them
                ' into the practice row, so the practice total reflects every department.
                For Each vPlanDefRow In vPlanNRow.GetПланыРазбиенияRows
                    myPlanMod.CalculateTrud(vPlanDefRow!Код)
                    UpdateTrud(vPlanDefRow)
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Takes a row from a table with an ID column holding a plan line code and pushes that line's
    ''' department to all of its practice split rows. Rows without an ID column, or with no matching
    ''' plan line, change nothing. pch is not passed on.
    ''' </summary>
    Public Sub UpdateKafNum(ByVal row As DataRow, Optional ByVal pch As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = Nothing)
        If row.Table.Columns.Contains("ID") Then
            Dim p() As DataRow = myPlanMod.RUP.PlanDS.ПланыСтроки.Select("Код=" & row!ID)
            If p.Length > 0 Then
                UpdateKafNumOrig(p(0), Nothing)
            End If
        End If
    End Sub
    ''' <summary>
    ''' переносим кафедры из плана на номинальном уровне
    ''' </summary>
    Public Sub UpdateKafNumOrig(ByVal pstr As ПланыСтрокиRow, Optional ByVal pch As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow = Nothing)
        ' Nothing happens when the plan line has no department. With pch given, only that practice
        ' row is handled; otherwise every ПланыНовыеЧасы row of the plan line is.
        If Not pstr.IsКодКафедрыNull Then
            Dim childPnRows As DataRow()
            If pch Is Nothing Then
                childPnRows = myPlanMod.RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & pstr!Код)
            Else
                childPnRows = New SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow() {pch}
            End If
            For Each PN As ПланыНовыеЧасыRow In childPnRows
                ' Only rows with a department that differs from the plan's are changed, and blank
                ' rows are left alone. With plan department 12 and rows 5, 12 and null, only the 5
                ' becomes 12.
                Dim childPrRows As DataRow() = myPlanMod.RUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & PN!Код & " and IsNull(КодКафедры,0) <> 0 and IsNull(КодКафедры,0) <> " & pstr.КодКафедры)
                For Each PR As ПланыРазбиенияRow In childPrRows
                    PR.КодКафедры = pstr.КодКафедры
                Next
            Next
        End If
    End Sub


    ''' <summary>
    ''' Looks up, for each master row, the practice row named by its КодПланыНовыеЧасы. When the
    ''' plan line has a department and no split row holds one, it adds a split row with that
    ''' department and adds a blank row if none exists.
    ''' </summary>
    Private Sub FillKafFromPlan()
        For i As Integer = 0 To fGrid.DataRowCount - 1
            'Выписываем распределение по кафедрам из плана
            Dim vRow As ПланыНовыеЧасыRow = fGrid.GetDataRow(i)
            If vRow IsNot Nothing Then
                Dim vPlanNRow As ПланыНовыеЧасыRow = myPlanMod.RUP.PlanDS.ПланыНовыеЧасы.FindByКод(GetValueIsDBNull(vRow!КодПланыНовыеЧасы))
                If vPlanNRow IsNot Nothing Then
                    Dim vPlanSRow As ПланыСтрокиRow

                    vPlanSRow = myPlanMod.RUP.PlanDS.ПланыСтроки.FindByКод(GetValueIsDBNull(vPlanNRow!КодОбъекта))
                    ' Uses non-short-circuit And, so the Select runs even when the plan line has
                    ' no department.
                    If Not vPlanSRow.IsКодКафедрыNull And myPlanMod.RUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & vRow!Код & " and IsNull(КодКафедры,0)<>0").Length = 0 Then
                        myPlanMod.AddDistr(vRow.Код, vPlanSRow.КодКафедры, 0, 0, 0, 0, 0, 0, 0, False, "", 0, False)
                        If myPlanMod.RUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & vRow!Код & " and IsNull(КодКафедры,0)=0").Length = 0 Then
                            myPlanMod.AddNullKafRow(vRow!Код)
                        End If
                    End If

                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs before the new value is committed. It opens an edit on the data row so the Changed
    ''' handler can end or cancel it, and toggles Суммировать at once so the week totals follow the
    ''' click.
    ''' </summary>
    Private Sub fDGrid_CellValueChanging(ByVal sender As Object, ByVal e As CellValueChangedEventArgs) Handles fDGrid.CellValueChanging
        Dim grid As GridView = TryCast(sender, GridView)
        Dim row As DataRow = grid.GetDataRow(e.RowHandle)
        ' The practice start date column is left without an opened edit.
        If Not (row Is Nothing) And grid.FocusedColumn.FieldName <> "ДатаНачалаПрактики" Then
            row.BeginEdit()
        End If
        ' focusedRow is set only while the department column is being edited and reset for any
        ' other column.
        If grid.FocusedColumn.FieldName = "КодКафедры" Then
            focusedRow = row
        Else
            focusedRow = Nothing
        End If

        ' A null Суммировать becomes False rather than True; a set value is inverted.
        If grid.FocusedColumn.FieldName = "Суммировать" Then
            If Not IsDBNull(row("Суммировать")) Then
                row("Суммировать") = Not row("Суммировать")
            Else
                row("Суммировать") = False
            End If

            ' Pushing the row and refreshing both summary levels makes the weeks and days totals
            ' include or exclude this row immediately.
            grid.UpdateCurrentRow()
            Me.fGrid.UpdateGroupSummary()
            Me.fGrid.UpdateTotalSummary()
            Me.DGrid.RefreshData()
        End If

    End Sub

    'Изменилось значение одного из полей в строке (введено значение кафедры)
    Private Sub fDGrid_CellValueChanged(ByVal sender As Object, ByVal e As CellValueChangedEventArgs) Handles fDGrid.CellValueChanged
        ' Runs after a detail cell is committed. A department change is checked and propagated
        ' upward and may add a new blank row; any other column only ends the edit. Both cases then
        ' recompute labour and the summaries.
        Dim grid As GridView = TryCast(sender, GridView)
        Dim row As DataRow = grid.GetDataRow(e.RowHandle)
        If Not (row Is Nothing) Then

            Select Case e.Column.FieldName
                Case "КодКафедры"
                    ' A cleared department is rejected: the edit is rolled back and focus returns
                    ' to the department cell. Exit Sub skips the labour recomputation.
                    If IsDBNull(row("КодКафедры")) Then
                        MsgBox("Код кафедры должен быть целым положительным числом!", vbCritical, "Ошибка данных")
                        row.CancelEdit()
                        grid.FocusedRowHandle = e.RowHandle
                        grid.FocusedColumn = grid.Columns("КодКафедры")
                        grid.Focus()
                        Exit Sub
                    Else
                        Dim vPlanDRow As ПланыНовыеЧасыRow
                        Dim vPlanSRow As ПланыСтрокиRow

                        ' A row that gets a department counts toward the sums by default.
                        row("Суммировать") = True
                        row.EndEdit()
                        vPlanDRow = myPlanMod.RUP.PlanDS.ПланыНовыеЧасы.FindByКод(GetValueIsDBNull(row!КодПланыНовыеЧасы))
                        If vPlanDRow IsNot Nothing Then
                            vPlanSRow = myPlanMod.RUP.PlanDS.ПланыСтроки.FindByКод(GetValueIsDBNull(vPlanDRow!КодОбъекта))
                            ' The plan line takes this department only when it has none; per the
                            ' comment, this keeps it for a later removal of the distribution.
                            If vPlanSRow.IsКодКафедрыNull Then
                                'Для последующего удаления распределения
                                vPlanSRow("КодКафедры") = row!КодКафедры
                            End If
                            ' Rows of the plan module's table for this nesting level with ID equal
                            ' to the plan line code get Kaf and KafName set to the department
                            ' code; any exception here is swallowed.
                            Try
                                If Not vPlanSRow.IsУровеньВложенияNull Then
                                    For Each rw1 As DataRow In myPlanMod((vPlanSRow).УровеньВложения).Select("ID = " & vPlanSRow.Код)
                                        rw1("Kaf") = row!КодКафедры
                                        rw1("KafName") = row!КодКафедры
                                    Next
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                        ' When the row just filled was the only blank one, a new blank row is
                        ' added so another department can still be entered.
                        Dim dr As DataRow() = myPlanMod.RUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & row!КодПланыНовыеЧасы & " and IsNull(КодКафедры,0)=0")
                        If dr.Length = 0 Then
                            myPlanMod.AddNewRazbRow(row)
                        End If

                    End If
                Case Else
                    row.EndEdit()
            End Select

            ' The row's own labour is recomputed before UpdateTrud sums all split rows into the
            ' practice row.
            myPlanMod.CalculateTrud(row!Код)
            UpdateTrud(row)
            Me.fGrid.UpdateGroupSummary()
            Me.fGrid.UpdateTotalSummary()
        End If
    End Sub

    ''' <summary>
    ''' A click on the Delete column removes the focused split row after confirmation; any answer
    ''' other than No proceeds. Only the master summaries are refreshed afterwards.
    ''' </summary>
    Private Sub fDGrid_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles fDGrid.Click
        Dim g As GridView = TryCast(Sender, GridView)
        Dim rowToDelete As DataRow = g.GetFocusedDataRow()
        If g.FocusedColumn.FieldName = "Delete" AndAlso MsgBox("Вы действительно хотите удалить строку?", MsgBoxStyle.YesNo, "Подтверждение") <> MsgBoxResult.No Then
            rowToDelete.Delete()
            Me.fGrid.UpdateGroupSummary()
            Me.fGrid.UpdateTotalSummary()
        End If
    End Sub
    ''' <summary>
    ''' Prints, previews or exports the practices grid. CopyT 1 writes an XLS single file and CopyT
    ''' 2 a PDF, both to CorPath(fileSheetName). Any other value shows a preview or prints to the
    ''' default printer.
    ''' </summary>
    Public Sub Print(Optional ByVal flagPreview As Boolean = True, Optional CopyT As Integer = 0, Optional ByVal fileSheetName As String = "")
        Dim link As PrintableComponentLink = GetPrintableComponentLink()
        Dim vFormCaption As String = "ПРАКТИКИ     " & myPlanMod.RUP.RUPInfoForPrint(False, True)
        Dim vphf As PageHeaderFooter = TryCast(link.PageHeaderFooter, PageHeaderFooter)
        FillPageHeaderFooter(vphf, myPlanMod.RUP, CopyT, vFormCaption, "", "")

        If myPlanMod.RUP.Settings.Print.HideHeaderFooter Then
            vphf.Header.Content.Clear()
            vphf.Footer.Content.Clear()
        End If

        ' Layout and handler changes made for output are undone after output in the same order of
        ' columns, so the interactive grid looks as before.
        Me.fDGrid.Columns("Наименование").Width += 1
        Me.fGrid.Columns("Delete").Visible = False
        Me.fGrid.Bands("gridBandDel").Visible = False
        Me.fDGrid.Columns("Delete").Visible = False
        ' Without the style handler, printed detail cells keep their plain appearance instead of
        ' the on-screen green, white and grey colouring.
        RemoveHandler fDGrid.RowCellStyle, AddressOf fDGrid_RowCellStyle
        ' Blank department rows (КодКафедры not above 0) are left out of the printed detail; the
        ' filter is cleared again below.
        fDGrid.ActiveFilter.Add(fDGrid.Columns("КодКафедры"), New ColumnFilterInfo("[КодКафедры] > 0", ""))
        link.Landscape = True
        link.Component = PDes.Form.GridControlPractices
        link.CreateDocument()
        link.PrintingSystem.Document.ScaleFactor = 1.0F
        ' With CopyT 1 or 2, flagPreview is ignored.
        If CopyT = 1 Then
            Dim opt As New XlsExportOptions
            opt.ExportMode = XlsExportMode.SingleFile
            link.ExportToXls(CorPath(fileSheetName), opt)
        ElseIf CopyT = 2 Then
            link.ExportToPdf(CorPath(fileSheetName))
        Else
            If flagPreview Then
                link.ShowPreviewDialog()
            Else
                Try
                    ' A new PrinterSettings gives the default printer name.
                    Dim p As New System.Drawing.Printing.PrinterSettings
                    link.Print(p.PrinterName)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If

        'Возвращаем что поменяли
        Me.fDGrid.Columns("Наименование").Width -= 1
        ' Delete band and columns come back visible no matter how they were set before printing.
        Me.fGrid.Bands("gridBandDel").Visible = True
        Me.fGrid.Columns("Delete").Visible = True
        Me.fDGrid.Columns("Delete").Visible = True
        flagPrinting = False
        Me.fDGrid.ActiveFilter.Clear()
        AddHandler fDGrid.RowCellStyle, AddressOf fDGrid_RowCellStyle
    End Sub
    ''' <summary>
    ''' Grows the master row to fit the name wrapped at spaces. Each line starts with a 36-pixel
    ''' allowance, and every word but the last also adds a space width.
    ''' </summary>
    Private Sub fGrid_CalcRowHeight(ByVal sender As Object, ByVal e As RowHeightEventArgs) Handles fGrid.CalcRowHeight
        If e.RowHandle < 0 Then Return
        Dim gv As GridView = TryCast(sender, GridView)
        Dim row As DataRow = gv.GetDataRow(e.RowHandle)
        Dim ds As Integer = 5
        Dim faa As Font = Nothing
        For Each col As GridColumn In gv.VisibleColumns
            If col.FieldName = clName Then
                faa = col.AppearanceCell.Font
                Dim strs() As String = gv.GetRowCellDisplayText(e.RowHandle, col).Split(" ")
                Dim curwidth As Single = 36
                Dim hR As Integer = 1
                Dim spaceW As Single = gv.GetViewInfo().GInfo.Graphics.MeasureString(" ", faa).Width
                For iii As Integer = 0 To strs.Length - 1
                    ' A word that no longer fits the column width starts a new line, whose width
                    ' begins at 36 plus that word.
                    If curwidth + gv.GetViewInfo().GInfo.Graphics.MeasureString(strs(iii), faa).Width + If(iii = strs.Length - 1, 0, spaceW) <= col.Width Then
                        curwidth += gv.GetViewInfo().GInfo.Graphics.MeasureString(strs(iii), faa).Width + If(iii = strs.Length - 1, 0, spaceW)
                    Else
                        hR += 1
                        curwidth = 36 + gv.GetViewInfo().GInfo.Graphics.MeasureString(strs(iii), faa).Width + If(iii = strs.Length - 1, 0, spaceW)
                    End If
                Next
                ' The first line is 20 pixels and each further line adds 15; three lines give 3*20
                ' - 5*2 = 50. The height never drops below what the grid had already calculated.
                e.RowHeight = Math.Max(hR * 20 - ds * (hR - 1), e.RowHeight)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Delete on the name cell, after confirmation, removes every split row of that practice that
    ''' has a department. The blank row and the practice row itself stay.
    ''' </summary>
    Private Sub fGrid_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles fGrid.KeyDown
        Dim gv As BandedGridView = TryCast(sender, BandedGridView)
        Dim row As DataRow = gv.GetFocusedDataRow()
        If row IsNot Nothing Then
            If gv.FocusedColumn.FieldName = clName And e.KeyCode = Keys.Delete AndAlso MsgBox("Вы действительно хотите удалить всю информацию о практике """ & row(clName) & """?", MsgBoxStyle.YesNo, "Подтверждение") <> MsgBoxResult.No Then
                Dim dR As DataRow() = myPlanMod.RUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & row("Код") & " AND КодКафедры is not null")
                For Each pr As DataRow In dR
                    pr.Delete()
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only the Delete column is drawn here, and only on rows with a department: a grey cell with a
    ''' 16-pixel icon centred vertically. Blank rows get the default drawing, showing they cannot be
    ''' deleted this way.
    ''' </summary>
    Private Sub fDGrid_CustomDrawCell(ByVal sender As Object, ByVal e As RowCellCustomDrawEventArgs) Handles fDGrid.CustomDrawCell

        Dim gv As GridView = TryCast(sender, GridView)
        Dim row As DataRow = gv.GetDataRow(e.RowHandle)
        If Not (e.Column.FieldName <> "Delete" And e.Column.FieldName <> "Недель" And e.Column.FieldName <> "Дней") Then
            If e.Column.FieldName = "Delete" And (Not IsDBNull(row("КодКафедры"))) Then
                e.Graphics.FillRectangle(System.Drawing.Brushes.LightGray, e.Bounds)
                e.Graphics.DrawImage(My.Resources.clear_t, New Rectangle(e.Bounds.X, e.Bounds.Y + e.Bounds.Height / 2 - 8, 16, 16))
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Colours detail cells. Labour is grey and the rest pale green. On a row without department,
    ''' every cell but the department cell is white. Weeks and days are grey italic when the row is
    ''' not summed.
    ''' </summary>
    Private Sub fDGrid_RowCellStyle(ByVal sender As Object, ByVal e As RowCellStyleEventArgs) Handles fDGrid.RowCellStyle
        Dim gridRow As DataRow = TryCast(sender, GridView).GetDataRow(e.RowHandle)
        Dim res As Boolean = False
        If gridRow IsNot Nothing Then
            If Not IsDBNull(gridRow("Суммировать")) Then
                res = gridRow("Суммировать")
            End If
            ' The labour column always stays grey, even on rows without a department.
            If e.Column.FieldName = "Трудоемкость" Then
                e.Appearance.BackColor = System.Drawing.Color.LightGray
            End If
            If e.Column.FieldName <> "Трудоемкость" Then
                e.Appearance.BackColor = Constants.cPaleGreen
                If e.Column.FieldName <> "КодКафедры" And (IsDBNull(gridRow("КодКафедры"))) Then
                    e.Appearance.BackColor = Color.White
                End If
                ' A null Суммировать counts as not summed, so such rows show their weeks and days
                ' greyed out.
                If (e.Column.FieldName = "Недель" Or e.Column.FieldName = "Дней") And Not res Then
                    e.Appearance.Font = New Font(e.Appearance.Font.FontFamily, e.Appearance.Font.Size, FontStyle.Italic)
                    e.Appearance.ForeColor = Color.Gray
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' On a row with no department, only the department and labour cells open an editor, so a
    ''' department must be chosen before other values can be entered.
    ''' </summary>
    Private Sub fDGrid_ShowingEditor(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles fDGrid.ShowingEditor
        Dim v = TryCast(sender, GridView)
        Dim gridRow As DataRow = v.GetFocusedDataRow
        If gridRow IsNot Nothing Then
            If v.FocusedColumn.FieldName <> "Трудоемкость" And v.FocusedColumn.FieldName <> "КодКафедры" And (IsDBNull(gridRow("КодКафедры"))) Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' A cell that shows "0" opens with empty text, so typing replaces it rather than appending to
    ''' it.
    ''' </summary>
    Private Sub fDGrid_ShownEditor(ByVal sender As Object, ByVal e As EventArgs) Handles fDGrid.ShownEditor
        Dim view As GridView = TryCast(sender, GridView)
        If view IsNot Nothing AndAlso view.ActiveEditor IsNot Nothing AndAlso view.ActiveEditor.Text = "0" Then
            view.ActiveEditor.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Master-view cell values that are empty, non-numeric or numerically zero are stored as
    ''' DBNull. fDGrid_ValidatingEditor handles this event as well.
    ''' </summary>
    Private Sub fGrid_ValidatingEditor(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventArgs) Handles fGrid.ValidatingEditor
        Dim myRow As DataRow = TryCast(sender, GridView).GetFocusedDataRow()
        Dim DText As String = If(IsDBNull(e.Value), "", e.Value)
        If DText <> "" Then
            If Not IsNumeric(DText) Then
                DText = "0"
            End If
        Else
            DText = "0"
        End If
        ' DText is a string here; VB converts it for the numeric comparison, so "0.0" also counts
        ' as zero.
        If DText = 0 Then
            e.Value = DBNull.Value
        End If
    End Sub

    ''' <summary>
    ''' Strips the column caption from the practice-kind group row, so "Вид: Учебная" shows as
    ''' "Учебная". Summaries are then drawn into the group row itself.
    ''' </summary>
    Private Sub gridView1_CustomDrawGroupRow(sender As Object, e As RowObjectCustomDrawEventArgs) Handles fGrid.CustomDrawGroupRow
        Dim view As GridView = TryCast(sender, GridView)
        Dim info As GridGroupRowInfo = TryCast(e.Info, GridGroupRowInfo)
        If info IsNot Nothing Then
            If info.Column.FieldName = "ВидПрактики" Then
                info.GroupText = info.GroupText.Remove(0, info.GroupText.IndexOf(":"c) + 1).TrimStart()
            End If
        End If

        ' With no summary items the group row is drawn by the grid; otherwise
        ' CDisplayedSummaryIntoRow paints the background and values, and the default drawing is
        ' suppressed.
        Dim drawer As New CDisplayedSummaryIntoRow()
        Dim summaryItems As ArrayList = drawer.ExtractSummaryItems(view)
        If summaryItems.Count = 0 Then
            Return
        End If
        drawer.DrawBackground(e, view)
        drawer.DrawSummaryValues(e, view, summaryItems, PDes)
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Stores on the practice row the sum of Трудоемкость over all its split rows; for example 36
    ''' and 72 give 108. Compute returns DBNull with no rows, which GetValueIsDBNull and
    ''' SetValueIsDBNull handle on the way in and out.
    ''' </summary>
    Private Sub UpdateTrud(ByVal vRow As DataRow)
        Dim vRowN As ПланыНовыеЧасыRow = myPlanMod.RUP.PlanDS.ПланыНовыеЧасы.FindByКод(vRow!КодПланыНовыеЧасы)
        If vRowN IsNot Nothing Then
            Dim t As Single
            t = GetValueIsDBNull(myPlanMod.RUP.PlanDS.ПланыРазбиения.Compute("Sum(Трудоемкость)", "КодПланыНовыеЧасы=" & vRowN!Код))
            vRowN!Трудоемкость = SetValueIsDBNull(t)
        End If
    End Sub

    ''' <summary>
    ''' Computes the master footer and group summaries: labour sums, whole weeks plus sixths of a
    ''' week and plan values from the plan module. It also tags the days total "{&lt;&gt;}" when the
    ''' counted weeks and days differ from the second summary items.
    ''' </summary>
    Private Sub fGrid_CustomSummaryCalculate(ByVal sender As Object, ByVal e As DevExpress.Data.CustomSummaryEventArgs) Handles fGrid.CustomSummaryCalculate
        Dim gridView1 As GridView = DirectCast(sender, GridView)
        Dim sumItem As GridSummaryItem = DirectCast(e.Item, GridSummaryItem)
        If e.IsTotalSummary = True Then
            'Total Summary calculation  
        Else
            'Group Summary calculation  
        End If
        ' Start resets both accumulators, so each summary item begins at zero.
        If e.SummaryProcess = CustomSummaryProcess.Start Then
            'Initialize your resources, declare variables, etc.  
            sumfield = 0
            sumDays = 0
        End If
        If e.SummaryProcess = CustomSummaryProcess.Calculate Then
            ' The name column's summary is a caption only; nothing is accumulated for it.
            If sumItem.FieldName = clName Then
                Return
            End If
            If sumItem.FieldName = "Трудоемкость" Then
                'Calculate your resources CustomSummaryEventArgs.FieldValue - value taken from the current row depending  
                'on the SummaryItem.FieldName property e.RowHandle - Summary item handle (the grouping row handle or the GridControl.TotalSumId constant) e.IsTotalSummary - defines if the current summary item is a group or a total one  
                sumfield += GetValueIsDBNull(e.FieldValue)
            End If
            ' Weeks and days come from the split rows of each practice, not from the practice row
            ' itself. sumfield gets the item's own column and sumDays always gets Дней.
            If sumItem.FieldName = "Недель" Or sumItem.FieldName = "Дней" Then
                Dim groupRows = gridView1.GetDataRow(e.RowHandle).GetChildRows("FK_ПланыРазбиения_ПланыНовыеЧасы")
                For Each ss As DataRow In groupRows
                    ' Split rows whose Суммировать is null or false are skipped entirely.
                    If GetValueIsDBNull(ss("Суммировать")) = 0 Then
                        Continue For
                    End If
                    If Not IsDBNull(ss(sumItem.FieldName)) Then
                        sumfield += Convert.ToInt32(ss(sumItem.FieldName))
                    End If
                    sumDays += GetValueIsDBNull(ss("Дней"))
                Next
            End If
        End If
        ' Finalize adds the plan-level totals for the plan items before the days are carried into
        ' weeks.
        If e.SummaryProcess = CustomSummaryProcess.Finalize Then
            If sumItem.FieldName = "НедельПлан" Then
                sumfield += myPlanMod.PlanWeeks_Sum(0, 0, 0, True, True)
                sumDays += myPlanMod.PlanDays_Sum(0, 0, 0, True, True)
            End If
            If sumItem.FieldName = "ДнейПлан" Then
                sumfield += myPlanMod.PlanDays_Sum(0, 0, 0, True, True)
            End If

            ' Every 6 days carry into one week; 3 weeks with days 4 and 3 give sumDays 7, so the
            ' total becomes 4 weeks. The leftover sixth is shown by the days item.
            If sumItem.FieldName = "Недель" Or sumItem.FieldName = "НедельПлан" = True Then
                If sumDays >= 6 Then sumfield += sumDays \ 6
            End If

            Select Case sumItem.FieldName
                Case "План"
                    e.TotalValue = If(e.IsTotalSummary, "Итого по плану", "План")
                Case "Факт"
                    e.TotalValue = If(e.IsTotalSummary, "Итого по факту", "Факт")
                Case Else
                    'Потому что при circle Недель может быть до 6, а даже если по 0 дней не считаем
                    If sumItem.FieldName = "Дней" Or sumItem.FieldName = "ДнейПлан" Then

                    Else
                        ' Numeric items other than the days items get their accumulated value, and
                        ' sumfield is reset.
                        e.TotalValue = SetValueIsDBNull(sumfield)
                        sumfield = 0
                    End If
            End Select

            ' The mismatch tag is cleared first, so a total that matches again loses its warning
            ' icon.
            If sumItem.FieldName = "Дней" Then
                gridView1.Columns("Дней").Summary(0).Tag = ""
            End If

            ' Days totals are shown only as the remainder of a week, taken modulo 6. A sum of 7
            ' gives 1, shown as "1/6". A sum of 6 gives 0, shown blank.
            If sumItem.FieldName = "Дней" Or sumItem.FieldName = "ДнейПлан" = True Then
                Dim curweeks As Integer = GetValueIsDBNull(gridView1.Columns("Недель").Summary(0).SummaryValue)
                If sumfield > 5 Then sumfield -= (sumfield \ 6) * 6
                Select Case sumfield
                    Case 1
                        e.TotalValue = "1/6"
                    Case 2
                        e.TotalValue = "1/3"
                    Case 3
                        e.TotalValue = "1/2"
                    Case 4
                        e.TotalValue = "2/3"
                    Case 5
                        e.TotalValue = "5/6"
                    Case Else
                        e.TotalValue = ""
                End Select

                If sumItem.FieldName = "Дней" Then
                    'Потом точно суммарные дни
                    Dim sumW As Integer = GetValueIsDBNull(gridView1.Columns("Недель").Summary(1).SummaryValue) * 6

                    If Not IsDBNull(gridView1.Columns("Дней").Summary(1).SummaryValue) Then
                        Dim Dday = gridView1.Columns("Дней").Summary(1).SummaryValue.ToString
                        Select Case Dday

                            Case "1/6"
                                sumW += 1
                            Case "1/3"
                                sumW += 2
                            Case "1/2"
                                sumW += 3
                            Case "2/3"
                                sumW += 4
                            Case "5/6"
                                sumW += 5
                        End Select
                    End If
                    gridView1.Columns("Дней").Summary(0).Tag = ""
                    ' The current weeks total times 6 plus the remainder is compared with that
                    ' figure; 2 weeks plus "1/3" (14) against 2 weeks plus "1/2" (15) sets the
                    ' tag.
                    If curweeks * 6 + sumfield <> sumW Then
                        gridView1.Columns("Дней").Summary(0).Tag = "{<>}"
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Paints the master total footer: centred text with the name left-aligned, plan items in the
    ''' even-row colour and the others in a vertical gradient, a dark grey border, and a warning
    ''' icon at the right when the item is tagged "{&lt;&gt;}".
    ''' </summary>
    Private Sub fGrid_CustomDrawFooterCell(ByVal sender As Object, ByVal e As FooterCellCustomDrawEventArgs) Handles fGrid.CustomDrawFooterCell
        Dim borderRect1 As Rectangle = e.Bounds

        e.Info.Appearance.TextOptions.VAlignment = VertAlignment.Center
        e.Info.Appearance.TextOptions.HAlignment = HorzAlignment.Center


        If e.Column.FieldName = clName Then e.Info.Appearance.TextOptions.HAlignment = HorzAlignment.Near

        If e.Info.SummaryItem.FieldName = "План" Or e.Info.SummaryItem.FieldName = "НедельПлан" Or e.Info.SummaryItem.FieldName = "ДнейПлан" Then
            e.Info.Appearance.BackColor = Constants.cColorEvenRow
        Else
            e.Info.Appearance.BackColor = Constants.cColorGroupRow
            e.Info.Appearance.BackColor2 = Constants.cColorGroupRow2
            e.Info.Appearance.GradientMode = Drawing2D.LinearGradientMode.Vertical
        End If
        e.Info.BackAppearance.DrawBackground(e.Cache, borderRect1)
        ControlPaint.DrawBorder(e.Graphics, borderRect1, Color.DarkGray, ButtonBorderStyle.Solid)
        If e.Info.SummaryItem.Tag = "{<>}" Then
            e.Appearance.TextOptions.HAlignment = HorzAlignment.Near
            e.Graphics.DrawImage(My.Resources._58.ToBitmap(), e.Bounds.Right - 15, e.Bounds.Top + e.Bounds.Height \ 2 - 8, 14, 14)
        End If
        e.Appearance.DrawString(e.Cache, e.Info.DisplayText, e.Bounds)

        e.Handled = True
    End Sub

    ''' <summary>
    ''' Row footer cells are centred, name left, on a silver background; the painting itself is left
    ''' to the cell's own painter.
    ''' </summary>
    Private Sub fGrid_CustomDrawRowFooterCell(ByVal sender As Object, ByVal e As FooterCellCustomDrawEventArgs) Handles fGrid.CustomDrawRowFooterCell
        e.Info.Appearance.TextOptions.VAlignment = VertAlignment.Center
        e.Info.Appearance.TextOptions.HAlignment = HorzAlignment.Center

        If e.Column.FieldName = clName Then e.Info.Appearance.TextOptions.HAlignment = HorzAlignment.Near

        e.Appearance.BackColor = Color.Silver

        ' Call ObjectPainter.DrawObject to paint the row footer cell.
        Dim painter As ObjectPainter = e.Painter
        painter.DrawObject(e.Info)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' The row footer is filled with a flat Gainsboro fill and a dark grey border.
    ''' </summary>
    Private Sub fGrid_CustomDrawRowFooter(ByVal sender As Object, ByVal e As RowObjectCustomDrawEventArgs) Handles fGrid.CustomDrawRowFooter
        Dim brush As New LinearGradientBrush(e.Bounds, Constants.cColorGroupRow, Constants.cColorGroupRow2, 90.0F)


        e.Graphics.FillRectangle(Brushes.Gainsboro, e.Bounds)
        ControlPaint.DrawBorder(e.Graphics, e.Bounds, Color.DarkGray, ButtonBorderStyle.Solid)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' In the detail view, numeric zero shows as empty text; the name and both date columns are
    ''' excluded from this.
    ''' </summary>
    Private Sub fDGrid_CustomColumnDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles fDGrid.CustomColumnDisplayText
        If e.Column.FieldName <> "Наименование" And e.Column.FieldName <> "ДатаНачалаПрактики" And e.Column.FieldName <> "ДатаОкончанияПрактики" Then
            If Not IsDBNull(e.Value) Then
                If e.Value = 0 Then
                    e.DisplayText = ""
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' In the master view, the days cell gets a warning icon when myPlanMod.IsEqual reports a
    ''' difference for the practice. The name of a dispersed practice (РассредПрактика) gets a small
    ''' crimson mark and italic text.
    ''' </summary>
    Private Sub fGrid_CustomDrawCell(ByVal sender As Object, ByVal e As RowCellCustomDrawEventArgs) Handles fGrid.CustomDrawCell
        Dim gv As GridView = sender
        Dim row As DataRow = gv.GetDataRow(e.RowHandle)
        If e.Column.FieldName = "Дней" Then
            e.Appearance.TextOptions.HAlignment = HorzAlignment.Center
            e.Appearance.BackColor = Constants.cColorEvenRow
            ' With a mismatch, the text moves left so the 14-pixel icon at the right edge does not
            ' cover it.
            If Not myPlanMod.IsEqual(row!Код) Then

                e.Appearance.TextOptions.HAlignment = HorzAlignment.Near
                e.Bounds.Inflate(1, 1)
                e.Graphics.FillRectangle(New SolidBrush(Constants.cColorEvenRow), e.Bounds)
                e.Graphics.DrawImage(My.Resources._58.ToBitmap(), e.Bounds.Right - 15, e.Bounds.Top + e.Bounds.Height \ 2 - 8, 14, 14)
                e.Appearance.DrawString(e.Cache, e.DisplayText, e.Bounds)
                e.Handled = True
            End If
        End If
        If e.Column.FieldName = clName Then
            Dim vPlanSRow As ПланыСтрокиRow
            vPlanSRow = myPlanMod.RUP.PlanDS.ПланыСтроки.FindByКод(row!КодОбъекта)
            If Not vPlanSRow Is Nothing Then
                ' The mark is a 3x3 square just inside the top-left corner, and the text is inset
                ' 5 pixels on each side to clear it.
                If GetValueIsDBNull(vPlanSRow!РассредПрактика) Then
                    Dim tr As Rectangle = e.Bounds
                    tr.Inflate(-1, -1)
                    tr.Width = 3
                    tr.Height = 3
                    e.Graphics.FillRectangle(System.Drawing.Brushes.Crimson, tr)
                    tr = e.Bounds
                    tr.Inflate(-5, 0)
                    e.Appearance.DrawString(e.Cache, e.DisplayText, tr, New Font(e.Appearance.Font.Name, e.Appearance.Font.Size, FontStyle.Italic), New StringFormat())
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles both views, after fGrid_ValidatingEditor for the master view. Name and date columns
    ''' are left as typed. Empty, non-numeric or zero input becomes DBNull, and any other value is
    ''' kept as its text.
    ''' </summary>
    Private Sub fDGrid_ValidatingEditor(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventArgs) Handles fGrid.ValidatingEditor, fDGrid.ValidatingEditor
        Dim view As GridView = TryCast(sender, GridView)
        If view.FocusedColumn.FieldName = "Наименование" Or view.FocusedColumn.FieldName = "ДатаНачалаПрактики" Or view.FocusedColumn.FieldName = "ДатаОкончанияПрактики" Then
            Exit Sub
        End If
        Dim DText As String = If(IsDBNull(e.Value), "", e.Value)
        If DText <> "" Then
            ' A decimal comma is turned into a point before the numeric check, so "1,5" is stored
            ' as "1.5".
            DText = Replace(DText, ",", ".")
            If Not IsNumeric(DText) Then
                DText = "0"
            End If
        Else
            DText = "0"
        End If
        If DText = 0 Then
            e.Value = DBNull.Value
        Else
            e.Value = DText
        End If
    End Sub
    ''' <summary>
    ''' Fills childRows with the data-row handles directly under a group row; for a handle that is
    ''' not a group row the list stays empty.
    ''' </summary>
    Public Sub GetChildRowsHandles(ByVal view As DevExpress.XtraGrid.Views.Grid.GridView, ByVal groupRowHandle As Integer)
        ' Reset a list of child row handles.   
        childRows = New List(Of Integer)
        If Not view.IsGroupRow(groupRowHandle) Then
            Return
        End If
        ' Iterate through child rows and store their handles to a list.   
        For i As Integer = 0 To view.GetChildRowCount(groupRowHandle)
            Dim childRowHandle As Integer = view.GetChildRowHandle(groupRowHandle, i)
            If (Not view.IsDataRow(childRowHandle)) Then
                Continue For
            End If
            If Not childRows.Contains(childRowHandle) Then
                childRows.Add(childRowHandle)
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Shows or hides the labour band and column. When shown, the detail labour column takes the
    ''' Delete column's position. The grid control grows or shrinks by 60 pixels on each call.
    ''' </summary>
    Public Sub ShowTrud(ByVal vis As Boolean)
        Me.Grid.Bands("gridBandT").Visible = vis
        Me.Grid.Columns("Трудоемкость").Visible = vis
        If vis Then
            DGrid.Columns("Трудоемкость").VisibleIndex = DGrid.Columns("Delete").VisibleIndex
        Else
            DGrid.Columns("Трудоемкость").Visible = False
        End If
        With Me.Grid.GridControl
            ' The width change is applied on every call, so calling twice with the same value
            ' changes it twice.
            .Width += If(vis, 1, -1) * 60
        End With
    End Sub
    ''' <summary>
    ''' Shows the practice date columns when the plan's FlagVisibleDatePr is set; with no parameter
    ''' row they stay hidden. The grid changes only when visibility actually changes, so the
    ''' 170-pixel width adjustment is not applied twice.
    ''' </summary>
    Public Sub ShowDatePr()
        Dim vis As Boolean
        If Me.myPlanMod.RUP.PlanParamRow IsNot Nothing Then
            vis = GetValueIsDBNull(Me.myPlanMod.RUP.PlanParamRow!FlagVisibleDatePr)
        End If
        If Me.Grid.Bands("gridBandDatePr").Visible <> vis Then
            Me.Grid.Bands("gridBandDatePr").Visible = vis
            Me.Grid.Bands("gridBandDatePr").Children("grBandStartPr").Visible = vis
            Me.Grid.Bands("gridBandDatePr").Children("grBandEndPr").Visible = vis
            Me.Grid.Columns("ДатаНачалаПрактики").Visible = vis
            Me.Grid.Columns("ДатаОкончанияПрактики").Visible = vis
            If vis Then
                Me.DGrid.Columns("ДатаНачалаПрактики").Visible = True
                Me.DGrid.Columns("ДатаОкончанияПрактики").Visible = True
                ' Both date columns are moved to the Delete column's position in turn, so they end
                ' up before Delete.
                Me.DGrid.Columns("ДатаНачалаПрактики").VisibleIndex = Me.DGrid.Columns("Delete").VisibleIndex
                Me.DGrid.Columns("ДатаОкончанияПрактики").VisibleIndex = Me.DGrid.Columns("Delete").VisibleIndex

            Else
                Me.DGrid.Columns("ДатаНачалаПрактики").Visible = False
                Me.DGrid.Columns("ДатаОкончанияПрактики").Visible = False
            End If
            With Me.Grid.GridControl
                .Width += If(vis, 2, -2) * 85
            End With
            Me.Grid.GridControl.Update()
        End If
    End Sub

    ''' <summary>
    ''' A click on a band header sorts the master view. If the band's key column is already the
    ''' first sort, its direction flips. Otherwise sorting is rebuilt with grouping by practice kind
    ''' and a fixed column order.
    ''' </summary>
    Private Sub fGrid_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles fGrid.MouseDown
        Dim hi As BandedGridHitInfo = fGrid.CalcHitInfo(e.Location)
        If hi Is Nothing Then Return
        If hi.Band IsNot Nothing AndAlso hi.HitTest = BandedGridHitTest.Band Then
            Me.Grid.BeginSort()
            If hi.Band.Name = "gridBandName" Then
                If fGrid.Columns("ДисциплинаКод") IsNot Nothing Then
                    ' The name band sorts by ДисциплинаКод, then the first column of gridBandC,
                    ' then the first column of gridBandIm.
                    If fGrid.Columns("ДисциплинаКод").SortIndex = 0 Then
                        If fGrid.Columns("ДисциплинаКод").SortOrder = ColumnSortOrder.Ascending Then
                            fGrid.Columns("ДисциплинаКод").SortOrder = ColumnSortOrder.Descending
                        Else
                            fGrid.Columns("ДисциплинаКод").SortOrder = ColumnSortOrder.Ascending
                        End If
                    Else
                        fGrid.ClearSorting()
                        fGrid.Columns("ВидПрактики").GroupIndex = 0
                        fGrid.SortInfo.Add(fGrid.Columns("ДисциплинаКод"), fGrid.Columns("ДисциплинаКод").SortOrder)
                        fGrid.SortInfo.Add(fGrid.Bands("gridBandC").Columns(0), fGrid.Bands("gridBandC").Columns(0).SortOrder)
                        fGrid.SortInfo.Add(fGrid.Bands("gridBandIm").Columns(0), fGrid.Bands("gridBandIm").Columns(0).SortOrder)
                    End If
                End If
            ElseIf hi.Band.Name = "gridBandC" Then
                ' The gridBandC band sorts by its first column, then the first column of
                ' gridBandIm in the same direction, then ДисциплинаКод.
                If hi.Band.Columns.Count > 0 Then
                    If hi.Band.Columns(0).SortIndex = 0 Then
                        If hi.Band.Columns(0).SortOrder = ColumnSortOrder.Ascending Then
                            hi.Band.Columns(0).SortOrder = ColumnSortOrder.Descending
                        Else
                            hi.Band.Columns(0).SortOrder = ColumnSortOrder.Ascending
                        End If
                    Else
                        fGrid.ClearSorting()
                        fGrid.Columns("ВидПрактики").GroupIndex = 0
                        fGrid.SortInfo.Add(hi.Band.Columns(0), hi.Band.Columns(0).SortOrder)
                        fGrid.SortInfo.Add(fGrid.Bands("gridBandIm").Columns(0), hi.Band.Columns(0).SortOrder)
                        fGrid.SortInfo.Add(fGrid.Columns("ДисциплинаКод"), fGrid.Columns("ДисциплинаКод").SortOrder)
                    End If
                End If
            End If
            Me.Grid.EndSort()
        End If
    End Sub

End Class
