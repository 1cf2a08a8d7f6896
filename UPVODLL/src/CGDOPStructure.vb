' Maintains the plan's educational-program structure table and shows it in a banded grid. The
' constructor seeds or normalises the rows, adds three computed hour columns, binds the grid and
' applies the filter and layout, so it must run before any other member. Rows are linked by their
' Type code: 0 disciplines, 1 practices, 2 final attestation, 3 and 4 the total-volume rows for
' the two education bases. LoadDataFromDB (through FillFgosData) fills the required MinH/MaxH,
' FillData fills the plan's actual hours, and the grid handlers format and colour cells by
' comparing them. While Print runs, flagPrinting suppresses that colouring.
Imports System.IO
Imports System.Drawing.Printing
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports System.Data.OleDb
Imports SOLBEFEN

Public Class CGDOPStructure

    ''' <summary>
    ''' Supplies RUP and the form controls; Dispose clears it, after which anything that reads RUP
    ''' throws NullReferenceException.
    ''' </summary>
    Dim PDes As CGD_RUP
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below bind to this view's display, validation and
    ''' style events.
    ''' </summary>
    Dim WithEvents GV As MyXtraGrid.MyBandedGridView
    ''' <summary>
    ''' True only between the start and the Finally block of Print.
    ''' </summary>
    Dim flagPrinting As Boolean = False

    ''' <summary>
    ''' An empty table is seeded with five rows only when RUP.EduSPO4p is set; otherwise it stays
    ''' empty. A non-empty table is left as is, except that names equal to eduOksm0Str are
    ''' rewritten.
    ''' </summary>
    Public Sub New(ByRef parent_designer As CGD_RUP, ByRef vGrid As MyXtraGrid.MyBandedGridView)
        PDes = parent_designer
        GV = vGrid

        ' The two strings differ only in one phrase; stored rows holding the first are rewritten
        ' to the second below, and the second is what new rows get.
        Dim eduOksm0Str = "на базе основного общего образования, включая получение среднего общего образования в соответствии с требованиями федерального государственного образовательного стандарта среднего общего образования"
        Dim eduOksm1Str = "на базе основного общего образования, включая получение среднего общего образования на основе требований федерального государственного образовательного стандарта среднего общего образования"

        If RUP.PlanDS.ПланыСтруктураОП.Count = 0 Then
            If RUP.EduSPO4p Then
                Dim newRow As dsSOLBEFEN.ПланыСтруктураОПRow
                newRow = RUP.PlanDS.ПланыСтруктураОП.NewПланыСтруктураОПRow
                newRow.КодПлана = RUP.MyPlanRow.Код
                newRow.Наименование = "Дисциплины (модули)"
                newRow.Type = 0
                newRow.GroupId = 0
                RUP.PlanDS.ПланыСтруктураОП.AddПланыСтруктураОПRow(newRow)

                newRow = RUP.PlanDS.ПланыСтруктураОП.NewПланыСтруктураОПRow
                newRow.КодПлана = RUP.MyPlanRow.Код
                newRow.Наименование = "Практики"
                newRow.Type = 1
                newRow.GroupId = 0
                RUP.PlanDS.ПланыСтруктураОП.AddПланыСтруктураОПRow(newRow)

                newRow = RUP.PlanDS.ПланыСтруктураОП.NewПланыСтруктураОПRow
                newRow.КодПлана = RUP.MyPlanRow.Код
                newRow.Наименование = "Государственная итоговая аттестация"
                newRow.Type = 2
                newRow.GroupId = 0
                RUP.PlanDS.ПланыСтруктураОП.AddПланыСтруктураОПRow(newRow)

                newRow = RUP.PlanDS.ПланыСтруктураОП.NewПланыСтруктураОПRow
                newRow.КодПлана = RUP.MyPlanRow.Код
                ' GroupId 1 marks the total-volume rows; CustomColumnDisplayText shows the group
                ' label only for them.
                newRow.Наименование = "на базе среднего общего образования"
                newRow.Type = 3
                newRow.GroupId = 1
                RUP.PlanDS.ПланыСтруктураОП.AddПланыСтруктураОПRow(newRow)

                newRow = RUP.PlanDS.ПланыСтруктураОП.NewПланыСтруктураОПRow
                newRow.КодПлана = RUP.MyPlanRow.Код
                newRow.Наименование = eduOksm1Str
                newRow.Type = 4
                newRow.GroupId = 1
                RUP.PlanDS.ПланыСтруктураОП.AddПланыСтруктураОПRow(newRow)
            End If
        Else

            For Each pan As dsSOLBEFEN.ПланыСтруктураОПRow In RUP.PlanDS.ПланыСтруктураОП
                If Not pan.IsНаименованиеNull Then
                    If pan.Наименование = eduOksm0Str Then
                        pan.Наименование = eduOksm1Str
                    End If
                End If
            Next
        End If

        ' Each column is added only if absent, because adding an existing name to
        ' DataColumnCollection throws; this lets the constructor run again on the same dataset.
        ' FillData writes these columns by name.
        If Not RUP.PlanDS.ПланыСтруктураОП.Columns.Contains("HoursInRUP") Then RUP.PlanDS.ПланыСтруктураОП.Columns.Add("HoursInRUP", GetType(Single))
        If Not RUP.PlanDS.ПланыСтруктураОП.Columns.Contains("HoursInRUPExpert") Then RUP.PlanDS.ПланыСтруктураОП.Columns.Add("HoursInRUPExpert", GetType(Single))
        If Not RUP.PlanDS.ПланыСтруктураОП.Columns.Contains("HoursInRUPBaseH") Then RUP.PlanDS.ПланыСтруктураОП.Columns.Add("HoursInRUPBaseH", GetType(Single))

        ' The columns must exist before binding so the grid can show them.
        GV.Rup = RUP
        GV.GridControl.DataSource = RUP.PlanDS.ПланыСтруктураОП
        SetFilter()
        SetView()
    End Sub

    ''' <summary>
    ''' Exactly one of the two total-volume rows stays visible: with a base code and isBase_SO the
    ''' filter is "Type &lt;&gt; 4", so the Type 3 row shows; otherwise it is "Type &lt;&gt; 3".
    ''' </summary>
    Public Sub SetFilter()
        Dim isBase As Boolean = Not RUP.MyPlanRow.IsКодБазыNull AndAlso RUP.isBase_SO
        GV.ActiveFilterString = "Type <> " & If(isBase, 4, 3) ' Скрываем СПО на базе ОО
    End Sub

    Protected ReadOnly Property RUP As CRUP
        Get
            Return PDes.RUP
        End Get
    End Property

    ''' <summary>
    ''' Setting a WithEvents field to Nothing also detaches its Handles handlers, so the grid stops
    ''' calling into this object.
    ''' </summary>
    Public Sub Dispose()
        PDes = Nothing
        GV = Nothing
    End Sub

    ''' <summary>
    ''' In view 1 both MinH and MaxH columns show, MinH with its caption at width 80, and the header
    ''' prints. In any other view MaxH is hidden and MinH widens to 160.
    ''' </summary>
    Public Sub SetView()
        PDes.Form.UcOOPStruct1.clOPMaxH.Visible = RUP.Settings.OPStructView = 1
        PDes.Form.UcOOPStruct1.clOPMinH.OptionsColumn.ShowCaption = RUP.Settings.OPStructView = 1
        GV.OptionsPrint.PrintHeader = RUP.Settings.OPStructView = 1
        PDes.Form.UcOOPStruct1.clOPMinH.Width = If(RUP.Settings.OPStructView = 1, 80, 160)
    End Sub

    'Загрузку из БД для СПО
    Public Sub LoadDataFromDB()
        ' OOPRow.Код is the query key below, so loading cannot proceed without it.
        If RUP.OOPRow Is Nothing Then
            MessageBox.Show("В учебном плане не указан код специальности! Загрузка значений показателей невозможна.", "Отмена", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If MessageBox.Show("Вы действительно хотите подгрузить значения показателей из базы Норд-Лаб?" & vbNewLine _
                           & "ВНИМАНИЕ! После загрузки показателей всё-равно убедитесь, что они соответствуют стандарту, по которому сделан текущий учебный план!", "Подтвердите", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
            Dim fileMDB As String = Main.CorPath("Dat\CompetenceSPO.mdb")
            If Not IO.File.Exists(fileMDB) Then
                MessageBox.Show("Отсутствует файл '" & fileMDB & "'. Данные ФГОС недоступны!", "Отмена", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If


            Dim conString As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source='" & fileMDB & "'"
            Using DBConnection As New OleDbConnection(conString)

                Try
                    DBConnection.Open()
                    ' OleDb binds "?" parameters by position, so only the order of AddWithValue
                    ' calls matters.
                    Dim daAll As New OleDbDataAdapter("SELECT * FROM госЦиклы WHERE КодГОС = ?", DBConnection)
                    daAll.SelectCommand.Parameters.AddWithValue("КодГОС", RUP.OOPRow.Код)

                    Dim state As New DataTable
                    daAll.Fill(state)
                    ' Exit Sub inside the Using still closes the connection.
                    If state.Rows.Count = 0 Then
                        MessageBox.Show("В базе отсутствуют данные для '" & RUP.OOPRow.Шифр & "'", "Отмена", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    For Each stateRow As DataRow In state.Rows
                        ' Both bounds come from the same Часов field; the disciplines and practice
                        ' branches zero the maximum, so only a minimum is kept there.
                        Dim minru As Single = Main.GetValueIsDBNull(stateRow.Item("Часов"))
                        Dim maxru As Single = Main.GetValueIsDBNull(stateRow.Item("Часов"))

                        ' The secondary-base test runs first, so a name such as "ОООП: на базе
                        ' среднего общего образования" goes to Type 3 and never reaches the
                        ' basic-base branch. Database rows whose name matches no branch are
                        ' ignored.
                        If stateRow.Item("Название").ToString = "ОООП: на базе среднего общего образования" OrElse
                            stateRow.Item("Название").ToString = "ОООП на базе среднего общего образования" OrElse
                            stateRow.Item("Название").ToString.ToLower.Contains("на базе среднего общего образования") Then
                            FillFgosData(3, minru, maxru)
                            'данные в "ОООП: на базе основного общего образования"
                        ElseIf stateRow.Item("Название").ToString = "ОООП: на базе основного общего образования" OrElse
                                stateRow.Item("Название").ToString = "ОООП на базе основного общего образования" OrElse
                                stateRow.Item("Название").ToString.ToLower.Contains("на базе основного общего образования") Then
                            FillFgosData(4, minru, maxru)
                        ElseIf stateRow.Item("Название").ToString = "Дисциплины (модули)" Then
                            maxru = 0
                            FillFgosData(0, minru, maxru)
                        ElseIf stateRow.Item("Название").ToString = "Практика" Then
                            maxru = 0
                            FillFgosData(1, minru, maxru)
                        ElseIf stateRow.Item("Название").ToString = "Государственная итоговая аттестация" Then
                            FillFgosData(2, minru, maxru)
                        End If
                    Next
                    state.Clear()
                    state = Nothing

                Catch ex As Exception
                    ' A failure part-way through the loop leaves the rows already filled with
                    ' their new values.
                    MessageBox.Show("Ошибка при загрузке данных." & vbNewLine & ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Select() with no filter returns an array of the table's current rows. Every row of the given
    ''' Type gets the same pair, rows with a null Type are skipped, and nothing happens if no row
    ''' has that Type.
    ''' </summary>
    Private Sub FillFgosData(ByVal type As Integer, ByVal minv As Single, ByVal maxv As Single)
        Dim rows() As DataRow = RUP.PlanDS.ПланыСтруктураОП.Select
        For Each r As dsSOLBEFEN.ПланыСтруктураОПRow In rows
            If Not r.IsTypeNull AndAlso r.Type = type Then
                r("MinH") = minv
                r("MaxH") = maxv
            End If
        Next
    End Sub

    ''' <summary>
    ''' Across all five Hours methods, argument 2 goes to HoursInRUP, 0 to HoursInRUPExpert and 1 to
    ''' HoursInRUPBaseH. Only the disciplines row also passes the OOHoursInStructSum flag, which is
    ''' defaulted to False when null so a Boolean can be passed.
    ''' </summary>
    Public Sub FillData()
        If RUP.PlanParamRow.IsOOHoursInStructSumNull Then RUP.PlanParamRow.OOHoursInStructSum = False
        Dim rows() As DataRow = RUP.PlanDS.ПланыСтруктураОП.Select
        For Each r As dsSOLBEFEN.ПланыСтруктураОПRow In rows
            If Not r.IsTypeNull Then
                If r.Type = 0 Then
                    r("HoursInRUP") = RUP.ModulPlan.HoursSPODisc(RUP.PlanParamRow.OOHoursInStructSum, 2)
                    r("HoursInRUPExpert") = RUP.ModulPlan.HoursSPODisc(RUP.PlanParamRow.OOHoursInStructSum, 0)
                    r("HoursInRUPBaseH") = RUP.ModulPlan.HoursSPODisc(RUP.PlanParamRow.OOHoursInStructSum, 1)
                ElseIf r.Type = 1 Then
                    r("HoursInRUP") = RUP.ModulPlan.HoursSPOPract(2)
                    r("HoursInRUPExpert") = RUP.ModulPlan.HoursSPOPract(0)
                    r("HoursInRUPBaseH") = RUP.ModulPlan.HoursSPOPract(1)
                ElseIf r.Type = 2 Then
                    r("HoursInRUP") = RUP.ModulPlan.HoursSPOGIA(2)
                    r("HoursInRUPExpert") = RUP.ModulPlan.HoursSPOGIA(0)
                    r("HoursInRUPBaseH") = RUP.ModulPlan.HoursSPOGIA(1)
                ElseIf r.Type = 4 Then
                    r("HoursInRUP") = RUP.ModulPlan.HoursSPO_OO(2)
                    r("HoursInRUPExpert") = RUP.ModulPlan.HoursSPO_OO(0)
                    r("HoursInRUPBaseH") = RUP.ModulPlan.HoursSPO_OO(1)
                ElseIf r.Type = 3 Then
                    r("HoursInRUP") = RUP.ModulPlan.HoursSPO_SO(2)
                    r("HoursInRUPExpert") = RUP.ModulPlan.HoursSPO_SO(0)
                    r("HoursInRUPBaseH") = RUP.ModulPlan.HoursSPO_SO(1)
                End If
            End If
        Next
        ' Re-applied so the visible total-volume row follows the current base setting.
        SetFilter()
    End Sub

    Private Sub GV_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles GV.CustomColumnDisplayText
        ' The display event gives a data-source index, so it is converted to a row handle before
        ' fetching the row; r can be Nothing.
        Dim r As dsSOLBEFEN.ПланыСтруктураОПRow = GV.GetDataRow(GV.GetRowHandle(e.ListSourceRowIndex))

        If e.Column.FieldName = "GroupId" Then
            ' Rows outside group 1 show a blank GroupId cell.
            If e.Value = 1 Then
                e.DisplayText = "Общий объем образовательной программы:"
            Else
                e.DisplayText = ""
            End If
        ElseIf e.Column.FieldName = "MinH" Then
            ' A zero or null MinH shows blank. In view 0 the disciplines and practices rows show,
            ' for example, a MinH of 1404 as "не менее 1404"; other rows show the raw value.
            If Main.GetValueIsDBNull(e.Value) = 0 Then
                e.DisplayText = ""
            ElseIf RUP.Settings.OPStructView = 0 AndAlso r IsNot Nothing AndAlso (r.Type = 0 OrElse r.Type = 1) Then
                e.DisplayText = "не менее " & e.Value
            End If
        ElseIf e.Column.FieldName = "MaxH" OrElse e.Column.FieldName = "HoursInRUP" OrElse e.Column.FieldName = "HoursInRUPExpert" OrElse e.Column.FieldName = "HoursInRUPBaseH" Then
            If Main.GetValueIsDBNull(e.Value) = 0 Then
                e.DisplayText = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies only to MinH and MaxH edits. "1,5" becomes "1.5", "-20" becomes "20", empty or
    ''' DBNull becomes "0", and text still not numeric after the replacements becomes "0".
    ''' </summary>
    Private Sub GV_ValidatingEditor(sender As Object, e As DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventArgs) Handles GV.ValidatingEditor
        Dim aView As GridView = TryCast(sender, GridView)
        Dim row As dsSOLBEFEN.ПланыСтруктураОПRow = aView.GetDataRow(aView.FocusedRowHandle)
        Dim val As String = If(IsDBNull(e.Value), "", e.Value)
        If aView.FocusedColumn.FieldName = "MinH" OrElse aView.FocusedColumn.FieldName = "MaxH" Then
            If val <> "" Then
                val = Replace(val, ",", ".")
                val = Replace(val, "-", "") ' Добавлено, 13.06.2018
                If Not IsNumeric(val) Then
                    val = "0"
                End If
            Else
                val = "0"
            End If
            e.Value = val
        End If
    End Sub

    Private Sub GV_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles GV.RowCellStyle
        ' Skipped during Print so the exported or printed grid carries no highlight colours.
        If Not flagPrinting Then
            Dim r As dsSOLBEFEN.ПланыСтруктураОПRow = GV.GetDataRow(e.RowHandle)
            If r IsNot Nothing AndAlso Not r.IsTypeNull Then

                If e.Column.FieldName = "MinH" Then
                    ' In view 0 the attestation and total-volume rows must match MinH exactly:
                    ' HoursInRUP 216 against MinH 216 stays plain, while any difference is coral.
                    ' In all other cases MinH is coral only when HoursInRUP falls below it.
                    If (RUP.Settings.OPStructView = 0 AndAlso (r.Type = 2 OrElse r.Type = 4 OrElse r.Type = 3)) Then 'Учет часов ГИА (13.02.2017)
                        If Main.GetValueIsDBNull(r("HoursInRUP")) <> Main.GetValueIsDBNull(r("MinH")) Then e.Appearance.BackColor = Color.Coral
                    ElseIf (Main.GetValueIsDBNull(r("HoursInRUP")) < Main.GetValueIsDBNull(r("MinH"))) Then
                        e.Appearance.BackColor = Color.Coral
                    End If

                ElseIf e.Column.FieldName = "MaxH" Then
                    ' MaxH is coral when the plan's hours exceed it.
                    If (Main.GetValueIsDBNull(r("HoursInRUP")) > Main.GetValueIsDBNull(r("MaxH"))) Then e.Appearance.BackColor = Color.Coral
                ElseIf e.Column.FieldName = "HoursInRUP" Then
                    ' HoursInRUP is coral whenever it differs from the HoursInRUPExpert figure
                    ' computed for the same row.
                    If Main.GetValueIsDBNull(r("HoursInRUP")) <> Main.GetValueIsDBNull(r("HoursInRUPExpert")) Then e.Appearance.BackColor = Color.Coral
                End If
            End If
        End If
    End Sub

    Public Sub Print(Optional ByVal flagPreview As Boolean = True, Optional ByVal CopyT As Integer = 0, Optional ByVal fileSheetName As String = "") ' CopyT - 0=Печать; CopyT - 1=Копирование excel; CopyT - 2=Копирование pdf
        Dim pcl As PrintableComponentLink = Main.GetPrintableComponentLink
        Dim parText As String = "СТРУКТУРА ОП  " & RUP.RUPInfoForPrint()


        Dim phf As PageHeaderFooter = pcl.PageHeaderFooter
        ' The header and footer are filled first, then emptied if the print settings hide them.
        Main.FillPageHeaderFooter(phf, RUP, CopyT, parText)

        If RUP.Settings.Print.HideHeaderFooter Then
            phf.Header.Content.Clear()
            phf.Footer.Content.Clear()
        End If

        ' Everything from here to the output call runs inside Try so the Finally block always
        ' restores the planning button, the indent and the flag, even if export fails.
        flagPrinting = True
        Try

        GV.LevelIndent = 0
        PDes.Form.UcOOPStruct1.bPlanning.Visible = False
        pcl.Landscape = True
        pcl.Component = GV.GridControl

        pcl.CreateDocument()

        ' Set after CreateDocument, once the document exists.
        pcl.PrintingSystem.Document.ScaleFactor = 1

        If CopyT = 1 Then
            Dim linkOptions As XlsExportOptions = New XlsExportOptions()
            linkOptions.ExportMode = XlsExportMode.SingleFile
            pcl.ExportToXls(Main.CorPath(fileSheetName), linkOptions)
        ElseIf CopyT = 2 Then
            pcl.ExportToPdf(Main.CorPath(fileSheetName))
        Else
            If flagPreview Then
                pcl.ShowPreviewDialog()
            Else
                Try
                    ' A new PrinterSettings names the system default printer, so printing without
                    ' preview goes there without a dialog.
                    Dim PrintSet As New PrinterSettings
                    pcl.Print(PrintSet.PrinterName)
                Catch ex As Exception
                    MessageBox.Show("Ошибка при печати." & vbNewLine & ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If

        Finally
        PDes.Form.UcOOPStruct1.bPlanning.Visible = True
        ' Returns LevelIndent to -1 after printing used 0.
        GV.LevelIndent = -1

        flagPrinting = False
        End Try

    End Sub

End Class
