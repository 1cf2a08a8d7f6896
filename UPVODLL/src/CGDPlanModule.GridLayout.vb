' Builds, styles and tears down the plan grids: a banded main grid, a header grid with matching
' bands, and nested detail grids whose columns copy their widths from the main view. Column
' helpers attach new columns to a band or straight to a view. AddFormatConditionsInGrid colours
' cells through pairs of complementary expression conditions built by AddConditionsInColumn. The
' main grid control is sized to its full content height and scrolled by moving it upward inside
' its panel with FVScrollBar, while Main.isUpdateSize is raised by ChangeGridControlSize and
' cleared by UpdateGridHeight. Master rows are expanded from each row's IsCollapse field, either
' throughout the tree or only for rows inside the visible panel area.
Imports SOLBEFEN
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports System.Drawing
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Scrolling
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Model
Imports DevExpress.XtraGrid
Imports DevExpress.XtraPrinting
Imports System.Reflection
Imports DevExpress.XtraBars
Imports DevExpress.Spreadsheet.Functions
Imports DevExpress.XtraGrid.Columns.GridColumn
Imports System.Drawing.Imaging
Imports DevExpress.XtraPrintingLinks
Imports vl = Microsoft.VisualBasic
Imports VBUtilsNamespace
Imports DevExpress.Utils.Menu
Imports FastReport
Imports DevExpress.XtraTreeList
Imports FastReport.Utils
Imports DevExpress.Printing.Core


Partial Public Class CGDPlanModule

    ''' <summary>
    ''' Creates a fixed-width numeric column with a red header and pale-green cells, then places it
    ''' in vParentBand, or directly in vGrid when no band is given, and can also register a custom
    ''' group summary for it.
    ''' </summary>
    Public Function AddChildColumnInModGrid(vGrid As BandedGridView, vParentBand As GridBand, vColName As String, vColFieldName As String, vColCaption As String, vGroupSummaryFieldName As String, vIsVisible As Boolean, Optional vRowIndex As Integer = 0) As BandedGridColumn
        Dim NewCol As BandedGridColumn
        NewCol = New BandedGridColumn
        NewCol.Name = vColName
        NewCol.FieldName = vColFieldName
        With NewCol
            .OptionsColumn.FixedWidth = True
            .OptionsColumn.AllowSize = False
            ' The column is fixed-width and AllowSize is off, so this width cannot be changed by
            ' the user afterwards.
            SetWidth(NewCol, ClContrWidth)
            .Caption = vColCaption
            .DisplayFormat.FormatType = FormatType.Numeric

            .AppearanceCell.BackColor = cPaleGreen
            .AppearanceCell.Options.UseTextOptions = True
            .AppearanceCell.TextOptions.HAlignment = HorzAlignment.Center
            .AppearanceCell.TextOptions.Trimming = Trimming.None
            .Visible = vIsVisible
            .RowIndex = vRowIndex
        End With

        With NewCol.AppearanceHeader
            .Options.UseTextOptions = True
            .TextOptions.Trimming = Trimming.None
            .TextOptions.HAlignment = HorzAlignment.Center
            .TextOptions.WordWrap = WordWrap.NoWrap
            .Options.UseFont = True
            ' Only the font family changes; the header keeps the size of its current font.
            .Font = New System.Drawing.Font("Arial Narrow", .Font.Size)
            .Options.UseBackColor = True
            .BackColor = Color.Red
            .Options.UseBorderColor = True
            .BorderColor = Color.Black
        End With

        If vParentBand Is Nothing Then
            vGrid.Columns.Add(NewCol)
        Else
            vParentBand.Columns.Add(NewCol)
        End If

        ' This comes after the column is added because vGrid.Columns(vColFieldName) looks the
        ' column up by field name. A Custom summary type leaves the value to a custom summary
        ' calculation.
        If vGroupSummaryFieldName IsNot Nothing Then vGrid.GroupSummary.Add(SummaryItemType.Custom, vGroupSummaryFieldName, vGrid.Columns(vColFieldName))

        Return NewCol

    End Function

    ''' <summary>
    ''' Creates a column for a detail grid whose width matches the main view's column with the same
    ''' field name. With isPj the name gets a "Pj" suffix, so the same field can sit under two
    ''' distinct column names.
    ''' </summary>
    Public Function AddChildColumnInDiscGrid(vParentGrid As GridView, vColName As String, vColCaption As String, Optional vFormatType As FormatType = FormatType.None, Optional vIsFixed As Boolean = False, Optional vIsVisible As Boolean = False, Optional vVisibleIndex As Integer = -1, Optional isPj As Boolean = False, Optional vRowIndex As Integer = 0) As GridColumn
        Dim NewCol As GridColumn
        NewCol = New GridColumn
        With NewCol
            .Name = "Col" + vColName + If(isPj, "Pj", "")
            .FieldName = vColName
            .Caption = vColCaption
            .Fixed = If(vIsFixed, FixedStyle.Left, FixedStyle.None)
            .DisplayFormat.FormatType = vFormatType
            .OptionsColumn.FixedWidth = True
            ' Tag must hold a number, and its parity picks the cell colour: for example Tag 2
            ' gives cPale2Green and Tag 3 gives cPaleGreen, so adjacent detail levels can be told
            ' apart.
            .AppearanceCell.BackColor = If(vParentGrid.Tag Mod 2 = 0, cPale2Green, cPaleGreen)
            .AppearanceCell.TextOptions.HAlignment = HorzAlignment.Center
            .AppearanceCell.TextOptions.VAlignment = VertAlignment.Center
            .AppearanceCell.TextOptions.Trimming = Trimming.None
            ' Requires the grid control's main view to be a BandedGridView that already holds a
            ' column with this field name, since the width is read from it.
            .Width = TryCast(vParentGrid.GridControl.MainView, BandedGridView).Columns(vColName).Width
            .Visible = vIsVisible
        End With
        vParentGrid.Columns.Add(NewCol)
        Return NewCol
    End Function

    ''' <summary>
    ''' Each highlighted column gets two conditions whose expressions are complements, so every row
    ''' gets exactly one background: Tomato marks a mismatch or negative value, and Gainsboro the
    ''' normal case.
    ''' </summary>
    Public Sub AddFormatConditionsInGrid(ByVal vGrid As GridView)
        Dim ColorSelect As Color = If(vGrid.Tag Mod 2 = 0, cPale2Green, cPaleGreen)
        AddConditionsInColumn(vGrid, "IsSelect", "[VidObject] <> " & 3, New Font("Tahoma", 8.0F), Color.Gainsboro, HorzAlignment.Center)
        ' Only rows with VidObject 3 get the level colour in IsSelect, using the same Tag parity
        ' rule as the detail columns.
        AddConditionsInColumn(vGrid, "IsSelect", "[VidObject] = " & 3, New Font("Tahoma", 8.0F), ColorSelect, HorzAlignment.Center)
        AddConditionsInColumn(vGrid, "ZETFact", "[ZETFact] != [ZETExp]", New Font("Tahoma", 8.0F), Color.Tomato, HorzAlignment.Center)
        AddConditionsInColumn(vGrid, "ZETFact", "[ZETFact] == [ZETExp]", New Font("Tahoma", 8.0F), Color.Gainsboro, HorzAlignment.Center)
        AddConditionsInColumn(vGrid, "HoursItogo", "[IsWithoutZET] == false", New Font("Tahoma", 8.0F), Color.Gainsboro, HorzAlignment.Center)
        AddConditionsInColumn(vGrid, "HoursItogo", "[IsWithoutZET] == true", New Font("Tahoma", 8.0F), Color.FromArgb(255, 148, 223, 148), HorzAlignment.Center)
        ' The HPlanItogo against HoursItogo check is applied only when EduOO is off.
        If Not fRUP.EduOO Then
            AddConditionsInColumn(vGrid, "HPlanItogo", "[HPlanItogo] != [HoursItogo]", New Font("Tahoma", 8.0F), Color.Tomato, HorzAlignment.Center)
            AddConditionsInColumn(vGrid, "HPlanItogo", "[HPlanItogo] == [HoursItogo]", New Font("Tahoma", 8.0F), Color.Gainsboro, HorzAlignment.Center)
        End If
        ' The IsNullOrEmpty guard makes an empty HPlanSRS count as non-negative, so it falls into
        ' the grey case rather than the red one.
        AddConditionsInColumn(vGrid, "HPlanSRS", "not IsNullOrEmpty([HPlanSRS]) and [HPlanSRS] < 0", New Font("Tahoma", 8.0F), Color.Tomato, HorzAlignment.Center)
        AddConditionsInColumn(vGrid, "HPlanSRS", "IsNullOrEmpty([HPlanSRS]) or [HPlanSRS] >= 0", New Font("Tahoma", 8.0F), Color.Gainsboro, HorzAlignment.Center)
        AddConditionsInColumn(vGrid, "ZETOstIzuch", "not IsNullOrEmpty([ZETOstIzuch]) and [ZETOstIzuch] < 0", New Font("Tahoma", 8.0F), Color.Tomato, HorzAlignment.Center)
        AddConditionsInColumn(vGrid, "ZETOstIzuch", "IsNullOrEmpty([ZETOstIzuch]) or [ZETOstIzuch] >= 0", New Font("Tahoma", 8.0F), Color.Gainsboro, HorzAlignment.Center)
        AddConditionsInColumn(vGrid, "HoursOstIzuch", "not IsNullOrEmpty([HoursOstIzuch]) and [HoursOstIzuch] < 0", New Font("Tahoma", 8.0F), Color.Tomato, HorzAlignment.Center)
        AddConditionsInColumn(vGrid, "HoursOstIzuch", "IsNullOrEmpty([HoursOstIzuch]) or [HoursOstIzuch] >= 0", New Font("Tahoma", 8.0F), Color.Gainsboro, HorzAlignment.Center)
        ' KafName gets cColorKafName for every TypeObject except 1 and 5, which stay grey; text
        ' here is left-aligned, unlike the other columns.
        AddConditionsInColumn(vGrid, "KafName", "[TypeObject]<>" & 1 & " and [TypeObject]<>" & 5, New Font("Tahoma", 8.0F), cColorKafName, HorzAlignment.Near)
        AddConditionsInColumn(vGrid, "KafName", "[TypeObject]=" & 1 & " or [TypeObject]=" & 5, New Font("Tahoma", 8.0F), Color.Gainsboro, HorzAlignment.Near)
        If fRUP.EduSPO_NPO Then
            AddConditionsInColumn(vGrid, "VarMaxBase", "not IsNullOrEmpty([VarMaxBase]) and [VarMaxBase] < 0", New Font("Tahoma", 8.0F), Color.Tomato, HorzAlignment.Center)
            AddConditionsInColumn(vGrid, "VarMaxBase", "IsNullOrEmpty([VarMaxBase]) or [VarMaxBase] >= 0", New Font("Tahoma", 8.0F), Color.Gainsboro, HorzAlignment.Center)
            AddConditionsInColumn(vGrid, "VarAudBase", "not IsNullOrEmpty([VarAudBase]) and [VarAudBase] < 0", New Font("Tahoma", 8.0F), Color.Tomato, HorzAlignment.Center)
            AddConditionsInColumn(vGrid, "VarAudBase", "IsNullOrEmpty([VarAudBase]) or [VarAudBase] >= 0", New Font("Tahoma", 8.0F), Color.Gainsboro, HorzAlignment.Center)
        End If
        ' Per-course columns are named after ColumnsVZColl(107) plus a running index (ic - 1) *
        ' CountI + i. For example, with CountI = 3, course 2 and slot 1 give index 4. The same
        ' numbering is used for the grZETBand children in ClearMainGrid.
        For ic As Integer = 1 To fModPlan.CountC
            For i As Integer = 1 To fModPlan.CountI
                If fModPlan.ColumnsVZColl(107) IsNot Nothing Then
                    AddConditionsInColumn(vGrid, fModPlan.ColumnsVZColl(107).Name & ((ic - 1) * fModPlan.CountI + i), "not IsNullOrEmpty([" & fModPlan.ColumnsVZColl(107).Name & ((ic - 1) * fModPlan.CountI + i) & "]) and [" & fModPlan.ColumnsVZColl(107).Name & ((ic - 1) * fModPlan.CountI + i) & "] < 0", New Font("Tahoma", 8.0F), Color.Tomato, HorzAlignment.Center)
                    AddConditionsInColumn(vGrid, fModPlan.ColumnsVZColl(107).Name & ((ic - 1) * fModPlan.CountI + i), "IsNullOrEmpty([" & fModPlan.ColumnsVZColl(107).Name & ((ic - 1) * fModPlan.CountI + i) & "]) or [" & fModPlan.ColumnsVZColl(107).Name & ((ic - 1) * fModPlan.CountI + i) & "] >= 0", New Font("Tahoma", 8.0F), Color.Gainsboro, HorzAlignment.Center)
                End If
            Next
            ' Session columns add "_S" and number over CountS instead; for example, CountS = 2,
            ' course 3 and session 2 give suffix _S6.
            For i As Integer = 1 To fModPlan.CountS
                If fModPlan.ColumnsVZColl(107) IsNot Nothing Then
                    AddConditionsInColumn(vGrid, fModPlan.ColumnsVZColl(107).Name & "_S" & ((ic - 1) * fModPlan.CountS + i), "not IsNullOrEmpty([" & fModPlan.ColumnsVZColl(107).Name & "_S" & ((ic - 1) * fModPlan.CountS + i) & "]) and [" & fModPlan.ColumnsVZColl(107).Name & "_S" & ((ic - 1) * fModPlan.CountS + i) & "] < 0", New Font("Tahoma", 8.0F), Color.Tomato, HorzAlignment.Center)
                    AddConditionsInColumn(vGrid, fModPlan.ColumnsVZColl(107).Name & "_S" & ((ic - 1) * fModPlan.CountS + i), "IsNullOrEmpty([" & fModPlan.ColumnsVZColl(107).Name & "_S" & ((ic - 1) * fModPlan.CountS + i) & "]) or [" & fModPlan.ColumnsVZColl(107).Name & "_S" & ((ic - 1) * fModPlan.CountS + i) & "] >= 0", New Font("Tahoma", 8.0F), Color.Gainsboro, HorzAlignment.Center)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Only Заезды rows with a positive course, a positive session and a non-empty name are used.
    ''' Each one renames the matching session band in both the header grid and the main grid, so
    ''' those bands must exist in both views.
    ''' </summary>
    Public Sub ChangeBandSessionName()
        Dim Rows() As dsSOLBEFEN.ЗаездыRow = CType(fRUP.PlanDS.Заезды.Select("IsNull(Курс,0)>0 and IsNull(Сессия,0)>0 and Название<>'' and not Название is null"), dsSOLBEFEN.ЗаездыRow())
        For Each Row As dsSOLBEFEN.ЗаездыRow In Rows
            MainGridHeader.Bands("grCourseBandH" & Row.Курс).Children("grSesBandH" & Row.Сессия).Caption = CStr(Row("Название"))
            MainGrid.Bands("grCourseBand" & Row.Курс).Children("grSesBand" & Row.Сессия).Caption = CStr(Row("Название"))
        Next
    End Sub

    ''' <summary>
    ''' Only while the KafName column is being edited is LookUpEditKaf swapped in; other columns
    ''' keep their own editors.
    ''' </summary>
    Private Sub gridView_CustomRowCellEditForEditing(ByVal sender As Object, ByVal e As CustomRowCellEditEventArgs)
        If e.Column.FieldName = "KafName" Then e.RepositoryItem = LookUpEditKaf


    End Sub

    ''' <summary>
    ''' Asks FMainGrid's view info for the height its rows need when laid out in a w by h area.
    ''' </summary>
    Public Function CalcGridHeight(ByVal w As Integer, ByVal h As Integer) As Integer
        Return (TryCast(FMainGrid.GetViewInfo, GridViewInfo)).CalcRealViewHeight(New System.Drawing.Rectangle(0, 0, w, h), True)
    End Function

    ''' <summary>
    ''' Returns the scrollable width: the width of all visible columns minus the width taken by
    ''' fixed columns.
    ''' </summary>
    Public Function CalcGridWidth(ByVal vGridControl As DevExpress.XtraGrid.GridControl) As Integer
        With TryCast(vGridControl.MainView.GetViewInfo(), GridViewInfo)
            Return .WidthCalculator.Objects.TotalVisibleWidth - .WidthCalculator.Objects.TotalFixedWidth
        End With
    End Function

    ''' <summary>
    ''' The grid control is made as tall as its content, and scrolling is done by shifting it upward
    ''' by FVScrollBar.Value inside the panel. The default h of 100000 is a large height bound for
    ''' measuring.
    ''' </summary>
    Public Sub UpdateGridHeight(Optional ByVal w As Integer = -1, Optional ByVal h As Integer = 100000, Optional ByVal isNotUpdatePos As Boolean = False)
        Dim k As Single = 1
        Dim objVI As GridViewInfo
        objVI = CType(MainGrid.GetViewInfo, GridViewInfo)
        If w = -1 Then w = MainGridControl.Width
        ' Keeps the relative scroll position across the resize. For example, value 300 of maximum
        ' 600 gives k = 0.5; if the new maximum is 1000, the value becomes 500.
        If FVScrollBar.Maximum > 0 Then k = FVScrollBar.Value / FVScrollBar.Maximum
        MainGridControl.Height = CalcGridHeight(w, h)


        ' The control is never shorter than its panel, so a short grid still fills the visible
        ' area.
        If MainGridControl.Height < TabPlan.SplitContainer2.Panel1.Height Then
            MainGridControl.Height = TabPlan.SplitContainer2.Panel1.Height
        End If

        ' The scroll range is the part of the grid that overflows the panel, plus one row height.
        FVScrollBar.Maximum = MainGridControl.Height + FMainGrid.RowHeight - TabPlan.SplitContainer2.Panel1.Height
        FVScrollBar.Visible = FVScrollBar.Maximum > 0

        ' With isNotUpdatePos set, the scrollbar keeps its current value instead of the
        ' proportional one.
        If Not isNotUpdatePos Then FVScrollBar.Value = CInt(k * FVScrollBar.Maximum)

        ' A negative Y shifts the control up, so the row at offset Value sits at the panel's top
        ' edge.
        FMainGridControl.Location = New System.Drawing.Point(FMainGridControl.Location.X, -1 * FVScrollBar.Value)
        objVI = Nothing
        ' Clears the flag that ChangeGridControlSize sets after its own resize.
        Main.isUpdateSize = False
    End Sub

    ''' <summary>
    ''' Sets a detail view's DetailHeight to its full content height, so the detail shows every row
    ''' without its own vertical scrolling. The view info and scroll info come from the non-public
    ''' fields fViewInfo and fScrollInfo through reflection, so this depends on those internal field
    ''' names.
    ''' </summary>
    Private Sub ChangeGridHeight(ByVal vGrid As GridView)
        Dim t As Type = (vGrid).GetType()
        Dim info As GridViewInfo = CType(t.GetField("fViewInfo", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(vGrid), GridViewInfo)
        Dim scrollInfo As ScrollInfo = CType(t.GetField("fScrollInfo", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(vGrid), ScrollInfo)
        ' Integer.MaxValue bounds let the measurement return the unclipped height of all rows.
        Dim viewHeight As Integer = info.CalcRealViewHeight(New System.Drawing.Rectangle(0, 0, Integer.MaxValue, Integer.MaxValue), True)
        If scrollInfo.HScrollVisible Then
            ' A visible horizontal scrollbar takes space from the rows, so its height is added
            ' back.
            viewHeight += scrollInfo.HScrollRect.Height
        End If
        vGrid.DetailHeight = viewHeight
    End Sub

    ''' <summary>
    ''' Fits the main grid control's height to its content within the SplitContainer2 size, and
    ''' marks the size as changed for UpdateGridHeight to clear.
    ''' </summary>
    Private Sub ChangeGridControlSize()
        Dim h As Integer
        h = TryCast(MainGridControl.MainView.GetViewInfo(), GridViewInfo).CalcRealViewHeight(New Rectangle(0, 0, TabPlan.SplitContainer2.Width, TabPlan.SplitContainer2.Height), True)
        MainGridControl.Height = h
        Main.isUpdateSize = True
    End Sub

    ''' <summary>
    ''' Builds one expression-based style condition that sets back colour, font and horizontal
    ''' alignment. The column is found by field name in vGrid.Columns.
    ''' </summary>
    Public Sub AddConditionsInColumn(ByVal vGrid As GridView, ByVal vColumnName As String, ByVal vExpression As String, ByVal vFont As Font, ByVal vColor As Color, HorzAlig As HorzAlignment)
        Dim fc As StyleFormatCondition
        fc = New StyleFormatCondition
        With fc
            .Appearance.BackColor = vColor
            .Appearance.Options.UseBackColor = True
            .Appearance.Font = vFont
            .Appearance.TextOptions.HAlignment = HorzAlig
            .Column = vGrid.Columns(vColumnName)
            .Condition = FormatConditionEnum.Expression
            .Expression = vExpression
        End With
        vGrid.FormatConditions.Add(fc)
    End Sub

    ''' <summary>
    ''' Removes the banded main grid's structure from the innermost bands outward: each course's ZET
    ''' band inside each Im band, then the Im bands, the session bands and the course band itself.
    ''' After that come the top-level grZETBand, KafBand and CmptBand, and finally all columns and
    ''' format conditions. Each band is checked for Nothing first, so the method can run on a grid
    ''' where some bands were never built.
    ''' </summary>
    Public Sub ClearMainGrid(ByVal vGrid As BandedGridView)
        With vGrid
            For ic = 1 To fModPlan.CountC
                If .Bands("grCourseBand" + ic.ToString) IsNot Nothing Then
                    For i = 1 To fModPlan.CountI
                        ' The nested ZET band uses the running index (ic - 1) * CountI + i,
                        ' matching the per-course column numbering.
                        If .Bands("grCourseBand" + ic.ToString).Children("grImBand" + i.ToString) IsNot Nothing AndAlso .Bands("grCourseBand" + ic.ToString).Children("grImBand" + i.ToString).Children("grZETBand" + ((ic - 1) * fModPlan.CountI + i).ToString) IsNot Nothing Then
                            .Bands("grCourseBand" + ic.ToString).Children("grImBand" + i.ToString).Children("grZETBand" + ((ic - 1) * fModPlan.CountI + i).ToString).Columns.Clear()
                            .Bands("grCourseBand" + ic.ToString).Children("grImBand" + i.ToString).Children.Remove(.Bands("grCourseBand" + ic.ToString).Children("grImBand" + i.ToString).Children("grZETBand" + ((ic - 1) * fModPlan.CountI + i).ToString))
                        End If
                        If .Bands("grCourseBand" + ic.ToString).Children("grImBand" + i.ToString) IsNot Nothing Then
                            .Bands("grCourseBand" + ic.ToString).Children("grImBand" + i.ToString).Columns.Clear()
                            .Bands("grCourseBand" + ic.ToString).Children.Remove(.Bands("grCourseBand" + ic.ToString).Children("grImBand" + i.ToString))
                        End If
                    Next
                    For i = 1 To fModPlan.CountS
                        If .Bands("grCourseBand" + ic.ToString).Children("grSesBand" + i.ToString) IsNot Nothing Then
                            .Bands("grCourseBand" + ic.ToString).Children("grSesBand" + i.ToString).Columns.Clear()
                            .Bands("grCourseBand" + ic.ToString).Children.Remove(.Bands("grCourseBand" + ic.ToString).Children("grSesBand" + i.ToString))
                        End If
                    Next
                    .Bands("grCourseBand" + ic.ToString).Columns.Clear()
                    .Bands.Remove(.Bands("grCourseBand" + ic.ToString))
                End If
                ' Top-level ZET bands are numbered by course alone, unlike the nested ones.
                If .Bands("grZETBand" + ic.ToString) IsNot Nothing Then
                    .Bands("grZETBand" + ic.ToString).Columns.Clear()
                    .Bands.Remove(.Bands("grZETBand" + ic.ToString))
                End If
            Next
            If .Bands("KafBand") IsNot Nothing Then
                .Bands("KafBand").Columns.Clear()
                .Bands.Remove(.Bands("KafBand"))
            End If
            If .Bands("CmptBand") IsNot Nothing Then
                .Bands("CmptBand").Columns.Clear()
                .Bands.Remove(.Bands("CmptBand"))
            End If
            ' Columns that sat directly in the view, outside any band, go here, along with all
            ' format conditions.
            .Columns.Clear()
            .FormatConditions.Clear()
        End With
    End Sub
    ''' <summary>
    ''' Clears only columns and format conditions, which is enough for a plain GridView with no
    ''' bands.
    ''' </summary>
    Public Sub ClearGrid(ByRef vGrid As GridView)
        With vGrid
            .Columns.Clear()
            .FormatConditions.Clear()

        End With
    End Sub

    ''' <summary>
    ''' Walks every data row, visible or not, and recurses into each non-empty master's first detail
    ''' view. An unexpanded row yields no detail view, and the Nothing check at the top ends that
    ''' branch.
    ''' </summary>
    Public Sub ExpandVisibleRows(ByVal View As GridView)
        If View IsNot Nothing Then
            For i As Integer = 0 To View.DataRowCount - 1
                Dim DataRow As DataRow = View.GetDataRow(i)
                If Not View.IsMasterRowEmpty(i) Then
                    If DataRow IsNot Nothing Then
                        ' The row's IsCollapse value, passed through GetValueIsDBNull and negated,
                        ' decides the expansion; a row with no backing DataRow is always expanded.
                        View.SetMasterRowExpanded(i, Not (GetValueIsDBNull(DataRow("IsCollapse"))))
                    Else
                        View.SetMasterRowExpanded(i, True)
                    End If
                    'Вызов расширения вложенных строк
                    ExpandVisibleRows(CType(View.GetDetailView(i, 0), GridView))
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Unlike ExpandVisibleRows, this only looks at rows present in the current view info and only
    ''' acts on non-empty masters that are not yet expanded. Rows inside the visible panel area
    ''' follow their IsCollapse value, and the others are collapsed.
    ''' </summary>
    Public Sub ExpandDetails(view As GridView)
        Dim info As GridViewInfo = DirectCast(view.GetViewInfo(), GridViewInfo)
        For Each rowInfo As GridRowInfo In info.RowsInfo
            If TypeOf rowInfo Is GridDataRowInfo Then
                Dim iRow As DataRow = view.GetDataRow(rowInfo.RowHandle)
                ' And evaluates both sides, so the expansion state is read even for rows that have
                ' no detail.
                If Not view.IsMasterRowEmpty(rowInfo.RowHandle) And Not view.GetMasterRowExpanded(rowInfo.RowHandle) Then
                    ' Only rows whose top edge, shifted by the grid's scroll offset, lies
                    ' within the panel height are expanded. The rest stay collapsed, which keeps detail views
                    ' to the visible area.
                    If rowInfo.Bounds.Y > -MainGridControl.Location.Y And rowInfo.Bounds.Y < TabPlan.SplitContainer2.Panel1.Height - MainGridControl.Location.Y Then
                        If iRow IsNot Nothing Then
                            view.SetMasterRowExpanded(rowInfo.RowHandle, Not (GetValueIsDBNull(iRow("IsCollapse"))))
                        Else
                            view.SetMasterRowExpanded(rowInfo.RowHandle, True)
                        End If
                    Else
                        view.CollapseMasterRow(rowInfo.RowHandle)
                    End If
                End If
            End If
        Next
    End Sub

End Class
