' Lets the user pick, per kind of work, how much of its planned hours is moved into the plan's
' Inter and Dist columns, as either a percentage or an hour cap, and writes that into the plan
' when OK is pressed. The constructor builds four in-memory tables with one shared schema: a
' percent/hours pair for Inter and another for Elect. They are filled from the plan's selected
' work kinds and bound to four grids that stay disabled until their checkbox is ticked. Grid
' events keep the two tables of a pair exclusive per kind and normalise typed values. Nothing in
' the plan changes until bOK_Click runs DistrInterElectHours inside a data-update bracket on the
' main plan grids.
Imports SOLBEFEN.dsSOLBEFEN

Public Class frmElectInterHours
    ''' <summary>
    ''' Used only in bOK_Click, to hold back refreshes of the main plan grid and its footer while
    ''' hours are rewritten.
    ''' </summary>
    Private DesRUP As CGD_RUP
    ''' <summary>
    ''' Supplies the work-kind lists and planned hours, and receives every write made in
    ''' DistrInterElectHours.
    ''' </summary>
    Private fRup As CRUP
    ''' <summary>
    ''' Each of the four tables holds one row per work kind keyed by ID, with IsSelect, the value
    ''' columns and IsEnable, which decides whether the row may be edited.
    ''' </summary>
    Private VZInterPercentTable As DataTable
    Private VZInterHoursTable As DataTable
    Private VZElectPercentTable As DataTable
    Private VZElectHoursTable As DataTable

    ''' <summary>
    ''' Builds the tables before binding them, so the grids see complete data from the start; no
    ''' plan data is written here.
    ''' </summary>
    Public Sub New(ByVal vDesRUP As CGD_RUP, ByVal vRUP As CRUP)

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        DesRUP = vDesRUP
        fRup = vRUP
        VZInterPercentTable = New DataTable("VZInterPercent")
        With VZInterPercentTable
            .Columns.Add("ID", Type.GetType("System.Int32"))
            .Columns.Add("IsSelect", Type.GetType("System.Boolean"))
            .Columns.Add("Name", Type.GetType("System.String"))
            .Columns.Add("InterPercent", Type.GetType("System.Int32"))
            .Columns.Add("InterHours", Type.GetType("System.Int32"))
            .Columns.Add("ElectPercent", Type.GetType("System.Int32"))
            .Columns.Add("ElectHours", Type.GetType("System.Int32"))
            .Columns.Add("IsEnable", Type.GetType("System.Boolean"))
            .Columns("IsSelect").DefaultValue = False
            .Columns("IsEnable").DefaultValue = True
            ' A new Elect row starts at 100 percent, so a selected Elect percent row left unedited
            ' moves the full planned amount.
            .Columns("ElectPercent").DefaultValue = 100

            ' Rows.Find in Grid_CellValueChanged depends on this key; a work kind code appearing
            ' twice in the selection would make Rows.Add throw a constraint error.
            .PrimaryKey = New DataColumn() {.Columns("ID")}
        End With
        Dim newRow As DataRow
        VZInterHoursTable = New DataTable("VZInterHours")
        VZElectPercentTable = New DataTable("VZElectPercent")
        VZElectHoursTable = New DataTable("VZElectHours")

        ' Clone copies the columns, defaults and key but no rows, so all four tables keep an
        ' identical layout.
        VZInterHoursTable = VZInterPercentTable.Clone
        ' Each clone must get its own name, because Grid_CellValueChanged tells the tables apart
        ' only by TableName; left as "VZInterPercent", every change would hit the first Case.
        VZInterHoursTable.TableName = "VZInterHours"
        VZElectPercentTable = VZInterPercentTable.Clone
        VZElectPercentTable.TableName = "VZElectPercent"
        VZElectHoursTable = VZInterPercentTable.Clone
        VZElectHoursTable.TableName = "VZElectHours"

        ' Only selected kinds with a code are offered, and a kind missing from the reference table
        ' is skipped; one kind can land in both pairs if both flags are set.
        For Each VZRow As ВыбранныеВидыРаботRow In fRup.PlanDS.ВыбранныеВидыРабот.Select("not КодВидаРабот is null")
            Dim VZRowSpr As СправочникВидыРаботRow = fRup.PlanDS.СправочникВидыРабот.FindByКод(VZRow.КодВидаРабот)
            If Not VZRowSpr Is Nothing Then
                ' HasDistr feeds the Elect pair and HasInter the Inter pair, and each pair always
                ' receives the kind in both its tables, so the partner lookup later finds it.
                If VZRowSpr.HasDistr Then
                    newRow = VZElectPercentTable.NewRow
                    newRow.Item("ID") = VZRow.КодВидаРабот
                    newRow.Item("Name") = VZRow.СправочникВидыРаботRow.Название
                    VZElectPercentTable.Rows.Add(newRow)
                    newRow = VZElectHoursTable.NewRow
                    newRow.Item("ID") = VZRow.КодВидаРабот
                    newRow.Item("Name") = VZRow.СправочникВидыРаботRow.Название
                    VZElectHoursTable.Rows.Add(newRow)
                End If
                If VZRowSpr.HasInter Then
                    newRow = VZInterPercentTable.NewRow
                    newRow.Item("ID") = VZRow.КодВидаРабот
                    newRow.Item("Name") = VZRow.СправочникВидыРаботRow.Название
                    VZInterPercentTable.Rows.Add(newRow)
                    newRow = VZInterHoursTable.NewRow
                    newRow.Item("ID") = VZRow.КодВидаРабот
                    newRow.Item("Name") = VZRow.СправочникВидыРаботRow.Название
                    VZInterHoursTable.Rows.Add(newRow)
                End If
            End If
        Next
        ' Grids edit the tables directly; DistrInterElectHours later reads the same row objects.
        GridControlPInter.DataSource = VZInterPercentTable
        GridControlHInter.DataSource = VZInterHoursTable
        GridControlPElect.DataSource = VZElectPercentTable
        GridControlHElect.DataSource = VZElectHoursTable

        ' Each grid stays read-only until its matching chk...Edit box is ticked, see the
        ' CheckedChanged handlers.
        GridControlPInter.Enabled = False
        GridControlHInter.Enabled = False
        GridControlPElect.Enabled = False
        GridControlHElect.Enabled = False

        ' Fills the [PhizkName] placeholder in both captions: below 3.5 the shorter wording,
        ' otherwise the wording naming elective courses.
        If fRup.OST < 3.5 Then
            chkPhizInterEdit.Text = Replace(chkPhizInterEdit.Text, "[PhizkName]", "физической культуре")
            chkPhizElectEdit.Text = Replace(chkPhizElectEdit.Text, "[PhizkName]", "физической культуре")
        Else
            chkPhizInterEdit.Text = Replace(chkPhizInterEdit.Text, "[PhizkName]", "элективным курсам по физической культуре")
            chkPhizElectEdit.Text = Replace(chkPhizElectEdit.Text, "[PhizkName]", "элективным курсам по физической культуре")
        End If
    End Sub

    ''' <summary>
    ''' Keeps percent and hours exclusive inside one pair: ticking IsSelect for a kind in one table
    ''' sets IsEnable to False for the same ID in the partner table, and unticking re-enables it.
    ''' Inter tables pair only with Inter, Elect only with Elect.
    ''' </summary>
    Private Sub Grid_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridPInter.CellValueChanged, GridHInter.CellValueChanged, GridHElect.CellValueChanged, GridPElect.CellValueChanged
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim curRow As DataRow = view.GetDataRow(e.RowHandle)
        If e.Column.FieldName = "IsSelect" Then
            Dim nextRow As DataRow
            ' Dispatch relies on the distinct names given to the clones in the constructor.
            Select Case curRow.Table.TableName
                Case VZInterPercentTable.TableName
                    nextRow = VZInterHoursTable.Rows.Find(curRow.Item("ID"))
                    If Not nextRow Is Nothing Then nextRow.Item("IsEnable") = Not curRow.Item("IsSelect")
                Case VZInterHoursTable.TableName
                    nextRow = VZInterPercentTable.Rows.Find(curRow.Item("ID"))
                    If Not nextRow Is Nothing Then nextRow.Item("IsEnable") = Not curRow.Item("IsSelect")
                Case VZElectPercentTable.TableName
                    nextRow = VZElectHoursTable.Rows.Find(curRow.Item("ID"))
                    If Not nextRow Is Nothing Then nextRow.Item("IsEnable") = Not curRow.Item("IsSelect")
                Case VZElectHoursTable.TableName
                    nextRow = VZElectPercentTable.Rows.Find(curRow.Item("ID"))
                    If Not nextRow Is Nothing Then nextRow.Item("IsEnable") = Not curRow.Item("IsSelect")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Colour order matters: pale green base, Honeydew for the Name column, then grey last so a
    ''' disabled row is grey in every column.
    ''' </summary>
    Private Sub Grid_RowCellStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridPInter.RowCellStyle, GridHInter.RowCellStyle, GridHElect.RowCellStyle, GridPElect.RowCellStyle
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim britem As DataRow = view.GetDataRow(e.RowHandle)
        e.Appearance.BackColor = Constants.cPaleGreen
        If e.Column.FieldName = "Name" Then
            e.Appearance.BackColor = System.Drawing.Color.Honeydew
        End If
        If Not britem Is Nothing Then
            ' When the value GetValueIsDBNull returns for IsEnable is False, the row is shown grey
            ' to match Grid_ShowingEditor refusing edits on it.
            If Not GetValueIsDBNull(britem("IsEnable")) Then e.Appearance.BackColor = System.Drawing.Color.FromArgb(234, 234, 234)
        End If
    End Sub

    ''' <summary>
    ''' Blocks every editor on a row disabled by its partner table, and blocks the last grid column
    ''' until the row is selected, so a value can only be typed for a ticked kind.
    ''' </summary>
    Private Sub Grid_ShowingEditor(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridPInter.ShowingEditor, GridHInter.ShowingEditor, GridHElect.ShowingEditor, GridPElect.ShowingEditor
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim britem As DataRow = view.GetDataRow(view.FocusedRowHandle)
        If britem Is Nothing Then Exit Sub
        If Not GetValueIsDBNull(britem("IsEnable")) Then
            e.Cancel = True
            Exit Sub
        End If
        ' Both conditions are evaluated with And; the rule applies only to the column at the last
        ' absolute index of the view.
        If view.FocusedColumn.AbsoluteIndex = view.Columns.Count - 1 And Not GetValueIsDBNull(britem("IsSelect")) Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Normalises what is typed into the last column before it is stored: an empty value becomes
    ''' "0", commas become dots, minus signs are removed, and any non-numeric text becomes "0". For
    ''' example "-40" becomes "40" and "abc" becomes "0".
    ''' </summary>
    Private Sub Grid_ValidatingEditor(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventArgs) Handles GridPInter.ValidatingEditor, GridHInter.ValidatingEditor, GridHElect.ValidatingEditor, GridPElect.ValidatingEditor
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim strCount As String = CStr(If(IsDBNull(e.Value), "", e.Value))
        If view.FocusedColumn.AbsoluteIndex = view.Columns.Count - 1 Then
            If strCount = "" Then
                strCount = "0"
            Else
                strCount = Replace(strCount, ",", ".")
                strCount = Replace(strCount, "-", "")
                If Not IsNumeric(strCount) Then
                    strCount = "0"
                End If
            End If
            ' Zero is stored as DBNull rather than 0, so the cell shows empty; a non-zero value is
            ' stored as the cleaned string.
            If CDbl(strCount) = 0 Then
                e.Value = DBNull.Value
            Else
                e.Value = strCount
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each of the four checkboxes does two jobs: it unlocks its grid here, and
    ''' DistrInterElectHours processes that table only while the box is ticked.
    ''' </summary>
    Private Sub chkPercentInterEdit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPercentInterEdit.CheckedChanged
        GridControlPInter.Enabled = chkPercentInterEdit.Checked
    End Sub

    Private Sub chkHoursInterEdit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHoursInterEdit.CheckedChanged
        GridControlHInter.Enabled = chkHoursInterEdit.Checked
    End Sub

    Private Sub chkPercentElectEdit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPercentElectEdit.CheckedChanged
        GridControlPElect.Enabled = chkPercentElectEdit.Checked
    End Sub

    Private Sub chkHoursElectEdit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHoursElectEdit.CheckedChanged
        GridControlHElect.Enabled = chkHoursElectEdit.Checked
    End Sub

    ''' <summary>
    ''' The begin/end calls are nested, footer outside main grid, so both grids redraw once after
    ''' all rows are written instead of once per changed cell.
    ''' </summary>
    Private Sub bOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOK.Click
        DesRUP.DPlanModule.MainGridFooter.BeginDataUpdate()
        DesRUP.DPlanModule.MainGrid.BeginDataUpdate()

        DistrInterElectHours()

        DesRUP.DPlanModule.MainGrid.EndDataUpdate()
        DesRUP.DPlanModule.MainGridFooter.EndDataUpdate()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The four tables are local to this form, so closing here leaves the plan untouched.
    ''' </summary>
    Private Sub bCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs four independent passes (Inter percent, Inter hours, Elect percent, Elect hours), each
    ''' only if its checkbox is ticked and only over rows with IsSelect true. For each kind,
    ''' matching planned hours are recomputed, written through ModulPlan.UpdateHours, copied into
    ''' the module table's Inter or Dist column, and the parent level refilled.
    ''' </summary>
    Private Sub DistrInterElectHours()
        Dim strIgnorPhozk As String = ""
        ' The exclusion filter is built only if at least one physical-education box is unticked;
        ' each pass then adds it only when its own box is unticked.
        If (Not chkPhizInterEdit.Checked) Or (Not chkPhizElectEdit.Checked) Then
            For Each PhozkRows As ПланыСтрокиRow In fRup.PlanDS.ПланыСтроки.Select("ПризнакФизкультуры=true")
                ' With rows whose Код is 5 and 9 the result is "КодОбъекта<>5 and КодОбъекта<>9
                ' and ", the trailing " and " letting it sit straight in front of the rest of each
                ' filter; with no such rows it stays empty.
                strIgnorPhozk &= If(strIgnorPhozk = "", "", " and ") & "КодОбъекта<>" & PhozkRows.Код
            Next
            If strIgnorPhozk <> "" Then
                strIgnorPhozk &= " and "
            End If
        End If
        ' Inter percent pass: rows of this table that are not selected are ignored, even if they
        ' hold a value.
        If chkPercentInterEdit.Checked Then
            For Each curRow As DataRow In VZInterPercentTable.Select("IsSelect=true")
                ' Takes only hours of type HoursForm.Количество with a course, a term (Семестр
                ' when CountS is 0, otherwise Сессия), a positive amount and Переаттестовано
                ' false.
                For Each PlanNewHoursRows As ПланыНовыеЧасыRow In fRup.PlanDS.ПланыНовыеЧасы.Select(If(Not chkPhizInterEdit.Checked, strIgnorPhozk, "") & "КодВидаРаботы=" & curRow("ID") & " and КодТипаЧасов=" & HoursForm.Количество & " and IsNull(Курс,0)>0 and " & If(fRup.CountS = 0, "IsNull(Семестр,0)>0", "IsNull(Сессия,0)>0") & " and IsNull(Количество,0)>0 and Переаттестовано=false")
                    ' Disciplines and specialities are skipped; this pass alone also skips plan
                    ' rows that have any ПланыСтрокиЗапреты rows.
                    If Not (PlanNewHoursRows.ПланыСтрокиRow.ТипОбъекта = VidObject.Дисциплина Or PlanNewHoursRows.ПланыСтрокиRow.ТипОбъекта = VidObject.Специальность Or PlanNewHoursRows.ПланыСтрокиRow.ПланыСтрокиЗапретыRows.Length > 0) Then
                        ' Example: 36 planned hours at 50 percent gives 18.
                        Dim UpdateHours As Single = (PlanNewHoursRows.Количество * GetValueIsDBNull(curRow.Item("InterPercent"))) / 100
                        ' With the even-hours box ticked an odd whole result drops by one, so 34
                        ' at 50 percent gives 17 and then 16; a fractional result such as 17.5 has
                        ' Mod 2 of 1.5 and is kept.
                        If chkChetInterEdit.Checked And UpdateHours Mod 2 = 1 Then
                            UpdateHours -= 1
                        End If
                        ' Inter passes pass 2 here and to FillImestrHoursVZ, Elect passes pass 4;
                        ' CountS > 0 selects the session form of the term.
                        fRup.ModulPlan.UpdateHours(PlanNewHoursRows.КодОбъекта, PlanNewHoursRows.КодВидаРаботы, UpdateHours, PlanNewHoursRows.Курс, If(fRup.CountS = 0, GetValueIsDBNull(PlanNewHoursRows("Семестр")), GetValueIsDBNull(PlanNewHoursRows("Сессия"))), 2, fRup.CountS > 0, Nothing, False)
                        ' Looks the object up in the ModulPlan table for its УровеньВложения; when
                        ' it is absent only UpdateHours above has run.
                        Dim UpdateVZ() As DataRow = fRup.ModulPlan(PlanNewHoursRows.ПланыСтрокиRow.УровеньВложения).Select("ID =" & PlanNewHoursRows.КодОбъекта)
                        If UpdateVZ.Length > 0 Then
                            ' For ВидВЗ_АттестационнаяРабота the column name gets the "Часов"
                            ' prefix, other kinds use AttrH alone.
                            Dim AttrChasov As String = If(PlanNewHoursRows.КодВидаРаботы = VZTypesList.ВидВЗ_АттестационнаяРабота, "Часов", "")
                            If fRup.CountS = 0 Then
                                ' The column index counts terms across courses: with CountI 2,
                                ' course 3 and semester 1 the index is (3-1)*2+1 = 5, giving AttrH
                                ' & "Inter5"; the session branch uses CountS and the "Inter_S"
                                ' suffix the same way.
                                UpdateVZ(0).Item(AttrChasov + fRup.Plan.GetVZ(PlanNewHoursRows.КодВидаРаботы).AttrH + "Inter" & (PlanNewHoursRows.Курс - 1) * fRup.CountI + PlanNewHoursRows.Семестр) = UpdateHours
                            Else
                                UpdateVZ(0).Item(AttrChasov + fRup.Plan.GetVZ(PlanNewHoursRows.КодВидаРаботы).AttrH + "Inter_S" & (PlanNewHoursRows.Курс - 1) * fRup.CountS + PlanNewHoursRows.Сессия) = UpdateHours
                            End If
                            ' Only nested objects that are not disciplines call FillImestrHoursVZ,
                            ' with the parent's ID, the level above and the same course and term.
                            If UpdateVZ(0).Item("LevelNum") > 1 AndAlso UpdateVZ(0).Item("VidObject") <> VidObject.Дисциплина Then
                                fRup.ModulPlan.FillImestrHoursVZ(UpdateVZ(0).Item("IDParent"), UpdateVZ(0).Item("LevelNum") - 1, fRup.Plan.GetVZ(PlanNewHoursRows.КодВидаРаботы), PlanNewHoursRows.Курс, If(fRup.CountS = 0, PlanNewHoursRows.Семестр, PlanNewHoursRows.Сессия), 2, False, fRup.CountS > 0)
                            End If
                        End If
                    End If
                Next
            Next
        End If
        ' Inter hours pass: the same selection as the percent pass, but without the
        ' ПланыСтрокиЗапреты exclusion and without the even-hours rule.
        If chkHoursInterEdit.Checked Then
            For Each curRow As DataRow In VZInterHoursTable.Select("IsSelect=true")
                For Each PlanNewHoursRows As ПланыНовыеЧасыRow In fRup.PlanDS.ПланыНовыеЧасы.Select(If(Not chkPhizInterEdit.Checked, strIgnorPhozk, "") & "КодВидаРаботы=" & curRow("ID") & " and КодТипаЧасов=" & HoursForm.Количество & " and IsNull(Курс,0)>0 and " & If(fRup.CountS = 0, "IsNull(Семестр,0)>0", "IsNull(Сессия,0)>0") & " and IsNull(Количество,0)>0 and Переаттестовано=False")
                    If Not (PlanNewHoursRows.ПланыСтрокиRow.ТипОбъекта = VidObject.Дисциплина Or PlanNewHoursRows.ПланыСтрокиRow.ТипОбъекта = VidObject.Специальность) Then
                        ' The entered value acts as a cap: with InterHours 30, planned 40 gives 30
                        ' while planned 20 stays 20.
                        Dim UpdateHours As Single = If(PlanNewHoursRows.Количество > GetValueIsDBNull(curRow.Item("InterHours")), GetValueIsDBNull(curRow.Item("InterHours")), PlanNewHoursRows.Количество)
                        fRup.ModulPlan.UpdateHours(PlanNewHoursRows.КодОбъекта, PlanNewHoursRows.КодВидаРаботы, UpdateHours, PlanNewHoursRows.Курс, If(fRup.CountS = 0, PlanNewHoursRows.Семестр, PlanNewHoursRows.Сессия), 2, fRup.CountS > 0, Nothing, False)
                        Dim UpdateVZ() As DataRow = fRup.ModulPlan(PlanNewHoursRows.ПланыСтрокиRow.УровеньВложения).Select("ID =" & PlanNewHoursRows.КодОбъекта)
                        If UpdateVZ.Length > 0 Then
                            Dim AttrChasov As String = If(PlanNewHoursRows.КодВидаРаботы = VZTypesList.ВидВЗ_АттестационнаяРабота, "Часов", "")
                            If fRup.CountS = 0 Then
                                UpdateVZ(0).Item(AttrChasov + fRup.Plan.GetVZ(PlanNewHoursRows.КодВидаРаботы).AttrH + "Inter" & (PlanNewHoursRows.Курс - 1) * fRup.CountI + PlanNewHoursRows.Семестр) = UpdateHours
                            Else
                                UpdateVZ(0).Item(AttrChasov + fRup.Plan.GetVZ(PlanNewHoursRows.КодВидаРаботы).AttrH + "Inter_S" & (PlanNewHoursRows.Курс - 1) * fRup.CountS + PlanNewHoursRows.Сессия) = UpdateHours
                            End If
                            If UpdateVZ(0).Item("LevelNum") > 1 AndAlso UpdateVZ(0).Item("VidObject") <> VidObject.Дисциплина Then
                                fRup.ModulPlan.FillImestrHoursVZ(UpdateVZ(0).Item("IDParent"), UpdateVZ(0).Item("LevelNum") - 1, fRup.Plan.GetVZ(PlanNewHoursRows.КодВидаРаботы), PlanNewHoursRows.Курс, If(fRup.CountS = 0, PlanNewHoursRows.Семестр, PlanNewHoursRows.Сессия), 2, False, fRup.CountS > 0)
                            End If
                        End If
                    End If
                Next
            Next
        End If
        ' Elect percent pass: same steps as the Inter percent pass, but using the Elect
        ' physical-education box, the Elect even-hours box and the "Dist" columns.
        If chkPercentElectEdit.Checked Then
            For Each curRow As DataRow In VZElectPercentTable.Select("IsSelect=true")
                For Each PlanNewHoursRows As ПланыНовыеЧасыRow In fRup.PlanDS.ПланыНовыеЧасы.Select(If(Not chkPhizElectEdit.Checked, strIgnorPhozk, "") & "КодВидаРаботы=" & curRow("ID") & " and КодТипаЧасов=" & HoursForm.Количество & " and IsNull(Курс,0)>0 and " & If(fRup.CountS = 0, "IsNull(Семестр,0)>0", "IsNull(Сессия,0)>0") & " and IsNull(Количество,0)>0 and Переаттестовано=False")
                    If Not (PlanNewHoursRows.ПланыСтрокиRow.ТипОбъекта = VidObject.Дисциплина Or PlanNewHoursRows.ПланыСтрокиRow.ТипОбъекта = VidObject.Специальность) Then
                        ' ElectPercent defaults to 100, so an untouched selected row keeps the
                        ' full planned amount, e.g. 36 stays 36.
                        Dim UpdateHours As Single = (PlanNewHoursRows.Количество * GetValueIsDBNull(curRow.Item("ElectPercent"))) / 100
                        If chkChetElectEdit.Checked And UpdateHours Mod 2 = 1 Then
                            UpdateHours -= 1
                        End If
                        fRup.ModulPlan.UpdateHours(PlanNewHoursRows.КодОбъекта, PlanNewHoursRows.КодВидаРаботы, UpdateHours, PlanNewHoursRows.Курс, If(fRup.CountS = 0, PlanNewHoursRows.Семестр, PlanNewHoursRows.Сессия), 4, fRup.CountS > 0, Nothing, False)
                        Dim UpdateVZ() As DataRow = fRup.ModulPlan(PlanNewHoursRows.ПланыСтрокиRow.УровеньВложения).Select("ID =" & PlanNewHoursRows.КодОбъекта)
                        If UpdateVZ.Length > 0 Then
                            Dim AttrChasov As String = If(PlanNewHoursRows.КодВидаРаботы = VZTypesList.ВидВЗ_АттестационнаяРабота, "Часов", "")
                            If fRup.CountS = 0 Then
                                ' Same index rule as the Inter passes, but written into the AttrH
                                ' & "Dist" column, e.g. "Dist5".
                                UpdateVZ(0).Item(AttrChasov + fRup.Plan.GetVZ(PlanNewHoursRows.КодВидаРаботы).AttrH + "Dist" & (PlanNewHoursRows.Курс - 1) * fRup.CountI + PlanNewHoursRows.Семестр) = UpdateHours
                            Else
                                UpdateVZ(0).Item(AttrChasov + fRup.Plan.GetVZ(PlanNewHoursRows.КодВидаРаботы).AttrH + "Dist_S" & (PlanNewHoursRows.Курс - 1) * fRup.CountS + PlanNewHoursRows.Сессия) = UpdateHours
                            End If
                            If UpdateVZ(0).Item("LevelNum") > 1 AndAlso UpdateVZ(0).Item("VidObject") <> VidObject.Дисциплина Then
                                fRup.ModulPlan.FillImestrHoursVZ(UpdateVZ(0).Item("IDParent"), UpdateVZ(0).Item("LevelNum") - 1, fRup.Plan.GetVZ(PlanNewHoursRows.КодВидаРаботы), PlanNewHoursRows.Курс, If(fRup.CountS = 0, PlanNewHoursRows.Семестр, PlanNewHoursRows.Сессия), 4, False, fRup.CountS > 0)
                            End If
                        End If
                    End If
                Next
            Next
        End If
        ' Elect hours pass: the entered ElectHours caps each planned amount, mirroring the Inter
        ' hours pass, and results go to the Dist columns.
        If chkHoursElectEdit.Checked Then
            For Each curRow As DataRow In VZElectHoursTable.Select("IsSelect=true")
                For Each PlanNewHoursRows As ПланыНовыеЧасыRow In fRup.PlanDS.ПланыНовыеЧасы.Select(If(Not chkPhizElectEdit.Checked, strIgnorPhozk, "") & "КодВидаРаботы=" & curRow("ID") & " and КодТипаЧасов=" & HoursForm.Количество & " and IsNull(Курс,0)>0 and " & If(fRup.CountS = 0, "IsNull(Семестр,0)>0", "IsNull(Сессия,0)>0") & " and IsNull(Количество,0)>0 and Переаттестовано=false")
                    If Not (PlanNewHoursRows.ПланыСтрокиRow.ТипОбъекта = VidObject.Дисциплина Or PlanNewHoursRows.ПланыСтрокиRow.ТипОбъекта = VidObject.Специальность) Then
                        ' With ElectHours 10, planned 12 gives 10 and planned 8 stays 8.
                        Dim UpdateHours As Single = If(PlanNewHoursRows.Количество > GetValueIsDBNull(curRow.Item("ElectHours")), GetValueIsDBNull(curRow.Item("ElectHours")), PlanNewHoursRows.Количество)
                        fRup.ModulPlan.UpdateHours(PlanNewHoursRows.КодОбъекта, PlanNewHoursRows.КодВидаРаботы, UpdateHours, PlanNewHoursRows.Курс, If(fRup.CountS = 0, PlanNewHoursRows.Семестр, PlanNewHoursRows.Сессия), 4, fRup.CountS > 0, Nothing, False)
                        Dim UpdateVZ() As DataRow = fRup.ModulPlan(PlanNewHoursRows.ПланыСтрокиRow.УровеньВложения).Select("ID =" & PlanNewHoursRows.КодОбъекта)
                        If UpdateVZ.Length > 0 Then
                            Dim AttrChasov As String = If(PlanNewHoursRows.КодВидаРаботы = VZTypesList.ВидВЗ_АттестационнаяРабота, "Часов", "")
                            If fRup.CountS = 0 Then
                                UpdateVZ(0).Item(AttrChasov + fRup.Plan.GetVZ(PlanNewHoursRows.КодВидаРаботы).AttrH + "Dist" & (PlanNewHoursRows.Курс - 1) * fRup.CountI + PlanNewHoursRows.Семестр) = UpdateHours
                            Else
                                UpdateVZ(0).Item(AttrChasov + fRup.Plan.GetVZ(PlanNewHoursRows.КодВидаРаботы).AttrH + "Dist_S" & (PlanNewHoursRows.Курс - 1) * fRup.CountS + PlanNewHoursRows.Сессия) = UpdateHours
                            End If
                            If UpdateVZ(0).Item("LevelNum") > 1 AndAlso UpdateVZ(0).Item("VidObject") <> VidObject.Дисциплина Then
                                fRup.ModulPlan.FillImestrHoursVZ(UpdateVZ(0).Item("IDParent"), UpdateVZ(0).Item("LevelNum") - 1, fRup.Plan.GetVZ(PlanNewHoursRows.КодВидаРаботы), PlanNewHoursRows.Курс, If(fRup.CountS = 0, PlanNewHoursRows.Семестр, PlanNewHoursRows.Сессия), 4, False, fRup.CountS > 0)
                            End If
                        End If
                    End If
                Next
            Next
        End If
    End Sub
End Class
