' Prepares the banded plan grid for printing by splitting a band layout that is too wide for the
' page into page-sized chunks. GetBandWidth measures bands, BandAnalisys walks them in order and
' calls AddTempColumn to insert temporary "Tempered" bands: a blank filler that pads out the
' current page, then unbound copies of the repeat bands at the start of the next one. Each
' inserted column is also added to every view in GridColl whose Tag is not 1. DeleteUnboundColumns
' finds and removes these bands by that name prefix. The rest builds the row filter string and
' applies it to the plan grids, and focuses a row across the level grids.
Imports System.Drawing
Imports System
Imports System.Data
Imports SOLBEFEN.DB
Imports ELTARIO_Reports
Imports DRANOLOR
Imports DRANOLOR.Common
Imports ELTARIO.Helper
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraCharts
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraRichEdit.Commands
Imports DevExpress.Office.Utils
Imports System.Runtime.CompilerServices

Partial Public Class CGDPlanModule




#Region "Настройка таблиц печати"

    ''' <summary>
    ''' Sums the VisibleWidth of the visible columns in this band and, recursively, in all its child
    ''' bands; the band's own Width is not read. For example, children measuring 40 and 60 plus one
    ''' visible column of 25 give 125.
    ''' </summary>
    Public Function GetBandWidth(band As GridBand) As Integer
        Dim w As Integer = 0
        For Each b As GridBand In band.Children
            w += GetBandWidth(b)
        Next
        For Each col As GridColumn In band.Columns
            If col.Visible Then
                w += col.VisibleWidth
            End If
        Next
        Return w
    End Function
    ''' <summary>
    ''' maxw is the usable page width and valueScale a percentage applied to grid widths before they
    ''' are compared with it.
    ''' </summary>
    Private Sub SetUnboundColumns(maxw As Integer, valueScale As Integer _
            , repeat_bands As String())
        ' When this print setting is on, 15 units are taken off the usable width before any band
        ' is measured.
        If fRUP.Settings.Print.Plan_HideColIsSelect Then
            maxw -= 15
        End If
        ' print_count grows on every call, including calls that insert nothing.
        print_count += 1
        If repeat_bands IsNot Nothing AndAlso repeat_bands.Length > 0 Then
            ' Grid updates stay suspended while bands are inserted; the token returned here must
            ' be passed back to AllGridEndUpdates.
            Dim sbeg As String = AllGridBeginUpdates()
            Dim w As Integer = 0
            Dim n As Integer = 0
            ' delta is the offset added to VisibleIndex for columns copied into the detail views;
            ' it starts at print_adapt unless left row alignment is chosen.
            Dim delta As Integer = If(fRUP.Settings.Print.Plan_RowAlignLeft, 0, print_adapt)
            BandAnalisys(maxw, valueScale, repeat_bands, Me.MainGrid.Bands, w, n, delta)

            AllGridEndUpdates(sbeg, False)
        End If
    End Sub
    ''' <summary>
    ''' realw is the unscaled width already placed on the current page, and nn is the running
    ''' counter that keeps "Tempered" names unique. All three ByRef values carry over into recursive
    ''' calls on child bands and back out again.
    ''' </summary>
    Private Sub BandAnalisys(maxw As Integer, valueScale As Integer, repeat_bands() As String _
            , coll As DevExpress.XtraGrid.Views.BandedGrid.GridBandCollection _
            , ByRef realw As Integer, ByRef nn As Integer, ByRef delta As Integer)
        Dim i As Integer = 0
        Dim repeat_width As Integer = 0

        ' The check band always counts as 30 units, whatever its Width. Names that are not found
        ' are skipped.
        For Each bandName As String In repeat_bands
            Dim band As GridBand = Me.MainGrid.Bands(bandName)
            If band IsNot Nothing Then
                repeat_width += If(band.Name = "grCheckBand", 30, band.Width)
            End If
        Next

        ' An index is used instead of For Each because bands are inserted into coll during the
        ' loop, which shifts every later band to the right.
        Do
            Dim b As GridBand = coll(i)
            If b.Visible Then
                Dim wb As Integer = Me.GetBandWidth(b)
                ' Widths are scaled before the comparison. For example, realw 500, wb 300 and
                ' scale 80 give 800*80/100 = 640, so the band overflows a maxw of 600.
                If (realw + wb) * valueScale / 100 > maxw Then
                    Dim c As GridColumn = Me._VisibleColumn(b)
                    ' A band with no visible leaf column cannot be split. Continue Do skips it by
                    ' jumping straight to the loop test.
                    If c Is Nothing Then
                        i += 1
                        Continue Do
                    End If
                    ' Если вместе с повторяющимися колонками не умещается
                    If (repeat_width + wb) * valueScale / 100 > maxw Then
                        If b.HasChildren Then ' Если есть дочерние бэнды
                            Dim vind As Integer = c.VisibleIndex
                            Dim j As Integer = 0
                            nn += 1
                            ' Resetting realw starts a new page before the child bands are
                            ' measured.
                            realw = 0
                            For Each bandName As String In repeat_bands
                                Dim band As GridBand = Me.MainGrid.Bands(bandName)
                                If band IsNot Nothing Then
                                    Me.AddTempColumn(vind, b.Children, j, nn, band, delta)
                                    j += 1
                                End If
                            Next
                            delta += 1
                            BandAnalisys(maxw, valueScale, repeat_bands, b.Children, realw, nn, delta)

                        ElseIf Not b.HasChildren Then
                            Exit Do
                        End If
                    Else ' Если повторяющ. колонки умещаются 
                        ' The filler fills the rest of the page, converted back to unscaled units,
                        ' minus 10 inside nested bands or 1 at top level. With maxw 600, realw 500
                        ' and scale 80: (600-400)*100/80 - 1 = 249.
                        Dim w As Integer = CInt((maxw - (realw * valueScale / 100)) * 100 / valueScale _
                            - If(b.BandLevel > 0, 10, 1))
                        Dim vind As Integer = c.VisibleIndex
                        nn += 1
                        ' The filler is inserted at position i, before the band that overflowed,
                        ' which pushes that band onto the next page.
                        Me.AddTempColumn(vind, coll, i, nn, Nothing, delta, w)
                        nn += 1
                        vind += 1
                        realw = 0
                        ' Each repeat band is inserted just before the overflowing band, which
                        ' moves that band one place right. Increasing i first keeps i pointing at
                        ' it. After the final i += 1 at the loop end, that same band is measured
                        ' again, now against the repeat widths.
                        For Each bandName As String In repeat_bands
                            Dim band As GridBand = Me.MainGrid.Bands(bandName)
                            If band IsNot Nothing Then
                                i += 1
                                Me.AddTempColumn(vind, coll, i, nn, band, delta)
                                ' The new page already holds the repeat bands, so their widths
                                ' become its starting realw.
                                realw += If(band.Name = "grCheckBand", 30, band.Width)
                            End If
                        Next
                        delta += 2
                    End If
                Else
                    ' The band fits, so its full unscaled width is added to the current page.
                    realw += wb
                End If
            End If
            i += 1
        Loop While i <> coll.Count
    End Sub

    ''' <summary>
    ''' Inserts band "Tempered"+nn at bpos. With origBand, it copies each visible column of that
    ''' band as an unbound column that reads the original field. Without origBand, it adds one blank
    ''' filler column of the given width. vind and nn are advanced for each copied column, so the
    ''' caller sees the next free position and name.
    ''' </summary>
    Private Sub AddTempColumn(ByRef vind As Integer, coll As GridBandCollection _
            , bpos As Integer, ByRef nn As Integer, origBand As GridBand, d As Integer _
            , Optional width As Integer = 0)
        Dim b As New GridBand()
        b.Name = "Tempered" + nn.ToString()
        b.Caption = "-"
        b.Visible = True
        coll.Insert(bpos, b)
        If origBand IsNot Nothing Then
            For Each c As BandedGridColumn In origBand.Columns
                If c.Visible Then
                    Dim newCol As New BandedGridColumn()
                    ' The band width adds the original column widths, even though a copied
                    ' IsSelect column is forced to 30.
                    b.Width += c.Width
                    newCol.FieldName = "Tempered" + nn.ToString()
                    newCol.Caption = c.Caption
                    newCol.Width = If(c.FieldName = "IsSelect", 30, c.Width)
                    newCol.OptionsColumn.FixedWidth = True
                    ' The IsSelect copy is a 30-wide Boolean, and every other copy is a string
                    ' column.
                    newCol.UnboundType = If(c.FieldName = "IsSelect", DevExpress.Data.UnboundColumnType.Boolean, DevExpress.Data.UnboundColumnType.String)
                    ' The expression "[Field]" makes the unbound copy show the same value as the
                    ' source column in each row.
                    newCol.UnboundExpression = "[" + c.FieldName + "]"
                    b.Columns.Add(newCol)
                    newCol.Visible = True
                    newCol.VisibleIndex = vind
                    ' Index and Name copies are left-aligned. Name also gets a memo editor using
                    ' DiscFont, so long names wrap inside the fixed width.
                    If c.FieldName = "Index" OrElse c.FieldName = "Name" Then
                        newCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                        newCol.AppearanceCell.Options.UseTextOptions = True
                        newCol.AppearanceCell.Options.HighPriority = True
                        newCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                        newCol.AppearanceCell.Options.UseTextOptions = True
                        newCol.AppearanceCell.Options.HighPriority = True
                        If c.FieldName = "Name" Then
                            newCol.ColumnEdit = New RepositoryItemMemoEdit()
                            newCol.ColumnEdit.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                            newCol.ColumnEdit.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
                            newCol.ColumnEdit.Appearance.Options.UseTextOptions = True
                            newCol.ColumnEdit.Appearance.Font = DiscFont
                        End If
                    End If
                    For Each v As GridView In Me.GridColl
                        ' Views tagged 1 receive no copy. All other views in GridColl get a
                        ' matching plain GridColumn with the same field name, which is how
                        ' DeleteUnboundColumns later finds it.
                        If Not v.Tag = 1 Then
                            Dim n As New GridColumn
                            n.FieldName = "Tempered" + nn.ToString()
                            n.Width = If(c.FieldName = "IsSelect", 30, c.Width)
                            n.OptionsColumn.FixedWidth = True
                            n.UnboundType = If(c.FieldName = "IsSelect", DevExpress.Data.UnboundColumnType.Boolean, DevExpress.Data.UnboundColumnType.String)
                            n.UnboundExpression = "[" + c.FieldName + "]"
                            v.Columns.Add(n)
                            n.Visible = True
                            ' Detail-view columns are placed at vind shifted by d, not at vind
                            ' itself.
                            n.VisibleIndex = vind + d
                            If c.FieldName = "Index" OrElse c.FieldName = "Name" Then
                                n.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                                n.AppearanceCell.Options.UseTextOptions = True
                                n.AppearanceCell.Options.HighPriority = True
                                If c.FieldName = "Name" Then
                                    n.ColumnEdit = New RepositoryItemMemoEdit()
                                    n.ColumnEdit.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                                    n.ColumnEdit.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
                                    n.ColumnEdit.Appearance.Options.UseTextOptions = True
                                    n.ColumnEdit.Appearance.Font = DiscFont
                                End If
                            End If
                        End If
                    Next
                    vind += 1
                    nn += 1
                End If
            Next
        Else
            ' The filler column has a caption but no expression, so its cells stay empty.
            b.Width = width
            Dim c As New BandedGridColumn()
            c.FieldName = "Tempered" + nn.ToString()
            c.Caption = "-"
            c.Width = width
            c.OptionsColumn.FixedWidth = True
            c.UnboundType = DevExpress.Data.UnboundColumnType.String
            b.Columns.Add(c)
            c.Visible = True
            c.VisibleIndex = vind
            For Each v As GridView In Me.GridColl
                If Not v.Tag = 1 Then
                    Dim n As New GridColumn
                    n.FieldName = "Tempered" + nn.ToString()
                    n.Width = width
                    n.OptionsColumn.FixedWidth = True
                    n.UnboundType = DevExpress.Data.UnboundColumnType.String
                    v.Columns.Add(n)
                    n.Visible = True
                    n.VisibleIndex = vind + d
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Depth-first search that returns the first visible column of the first leaf band that has
    ''' one. A band with children is searched only through those children, not through its own
    ''' Columns. Returns Nothing when no such column exists.
    ''' </summary>
    Private Function _VisibleColumn(ParentBand As GridBand) As GridColumn
        If ParentBand.Children.Count > 0 Then
            For Each childBand As GridBand In ParentBand.Children
                Dim c = _VisibleColumn(childBand)
                If c IsNot Nothing Then
                    Return c
                End If
            Next
        Else
            For Each c As GridColumn In ParentBand.Columns
                If c.Visible Then
                    Return c
                End If
            Next
        End If
        Return Nothing
    End Function


    ''' <summary>
    ''' Walks backwards so that removing a band does not skip the next one. For each "Tempered"
    ''' band, it removes every column along with the same-named column in each view not tagged 1,
    ''' then the band itself. Other bands are searched recursively through their children.
    ''' </summary>
    Private Sub DeleteUnboundColumns(coll As GridBandCollection)
        For i As Integer = coll.Count - 1 To 0 Step -1
            Dim b = coll(i)
            If b.Name.Contains("Tempered") Then
                For j As Integer = b.Columns.Count - 1 To 0 Step -1
                    Dim col = b.Columns(j)
                    Dim fld = col.FieldName
                    b.Columns.Remove(col)
                    For Each v As GridView In Me.GridColl
                        If Not v.Tag = 1 Then
                            Dim cl = DirectCast(v.Columns(fld), GridColumn)
                            If cl IsNot Nothing Then
                                v.Columns.Remove(cl)
                            End If
                        End If
                    Next
                Next
                coll.Remove(b)
            ElseIf b.HasChildren Then
                DeleteUnboundColumns(b.Children)
            End If
        Next
    End Sub

    Private Sub DeleteUnboundColumns()
        ' Cleanup always starts from the bands of the control's current main view.
        Dim v = DirectCast(MainGridControl.MainView, BandedGridView)
        DeleteUnboundColumns(v.Bands)
    End Sub

    ''' <summary>
    ''' Builds a single filter from three parts and applies it to the main, child, header and footer
    ''' grids. Rows must match the profile, must have nonzero values in at least one listed period,
    ''' and may be limited to the chosen departments.
    ''' </summary>
    Public Sub FilterData(vIDProfil As Integer)
        Dim FilterExpr As String
        Dim i As Integer
        Dim condition As String

        FilterExpr = "([IDProfil] Is Null OR [IDProfil] = " & vIDProfil.ToString & " OR [IDProfil]=" & Main.GetValueIsDBNull(fRUP.MyPlanRow("КодООП")) & ")"

        ' With no active-profile code, the vIDProfil term is replaced by 0.
        If fRUP.MyPlanRow.IsКодАктивногоООПNull Then
            FilterExpr = "([IDProfil] Is Null or [IDProfil]= 0" + " or [IDProfil]=" & Main.GetValueIsDBNull(fRUP.MyPlanRow("КодООП")) & ")"
        End If

        If NoFilterDataForPeriod = False Then
            ' A nonempty FListC takes precedence over FListI. For FListC = {2, 3} this appends "
            ' AND (ISNULL(ZET_C2, 0) <> 0 OR ISNULL(ЧасовИтого_C2, 0) <> 0 OR ISNULL(ZET_C3, 0) <>
            ' 0 OR ISNULL(ЧасовИтого_C3, 0) <> 0)".
            If FListC.Count > 0 Then
                FilterExpr = FilterExpr + " AND ("
                For i = 1 To FListC.Count
                    condition = If(i > 1, " OR ", "")
                    FilterExpr += condition + "ISNULL(ZET_C" + FListC(i - 1).ToString + ", 0) <> 0" +
                        " OR ISNULL(ЧасовИтого_C" + FListC(i - 1).ToString + ", 0) <> 0"
                Next
                FilterExpr += ")"
            ElseIf FListI.Count > 0 Then
                FilterExpr = FilterExpr + " AND ("
                ' When PlanMod.CountS is positive, only the ЧасовИтого_S columns are tested and
                ' ZET is ignored.
                If PlanMod.CountS > 0 Then
                    For i = 1 To FListI.Count
                        condition = If(i > 1, " OR ", "")
                        FilterExpr += condition +
                            "ISNULL(ЧасовИтого_S" + FListI(i - 1).ToString + ", 0) <> 0"
                    Next

                Else

                    For i = 1 To FListI.Count
                        condition = If(i > 1, " OR ", "")
                        FilterExpr += condition + "ISNULL(ZET" + FListI(i - 1).ToString + ", 0) <> 0" +
                            " OR ISNULL(ЧасовИтого" + FListI(i - 1).ToString + ", 0) <> 0"
                    Next

                End If

                FilterExpr += ")"
            End If
        End If

        If FListKaf.Count > 0 Then
            ' The list starts with 0, so the separator is always ", " and the IN list is never
            ' empty.
            Dim strID As String = " AND (ID IN (0"
            Dim strSelect As String = ""
            For i = 1 To FListKaf.Count
                strSelect = strSelect + If(strSelect = "", "", ", ") + CStr(FListKaf(i - 1))
            Next
            If strSelect <> "" Then
                strSelect = "Kaf IN (" + strSelect + ")"
            End If
            ' Every level table is searched for rows of the chosen departments. Each match also
            ' adds its ancestors' IDs, which keeps the parent rows visible above the matching
            ' rows.
            For j As Integer = 1 To PlanMod.RUP.CountLevel
                For Each dr As DataRow In fModPlan(j).Select(strSelect)
                    strID = strID + If(strID = "", "", ", ") + Me.GetIDwithParent(dr, j)
                Next
            Next

            FilterExpr += strID + "))"

        End If
        Me.MainGrid.ActiveFilterString = FilterExpr
        Me.FGridChild1.ActiveFilterString = FilterExpr
        Me.MainGridHeader.ActiveFilterString = FilterExpr
        Me.MainGridFooter.ActiveFilterString = FilterExpr

        ' FGridChild2 is filtered only when a block of type 4 exists and, within such blocks, some
        ' nesting-level-1 row has object type 5.
        If fRUP.PlanDS.ПланыЦиклы.Select("ТипБлока=" & 4).Length > 0 Then
            Dim str2 As String = ""
            For Each rowBlock As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow In fRUP.PlanDS.ПланыЦиклы.Select("ТипБлока=" & 4)
                str2 = str2 + If(str2 = "", "", ", ") + CStr(rowBlock.Код)
            Next
            If str2 <> "" Then
                str2 = "КодБлока IN (" + str2 + ")"
            End If
            If fRUP.PlanDS.ПланыСтроки.Select((If(str2 <> "", str2 + " and ", "") + "ТипОбъекта=" & 5) + " and УровеньВложения=1").Length > 0 Then
                Me.FGridChild2.ActiveFilterString = FilterExpr
            End If
        End If

        ' Утановить видимость элементов в нижней панели

        InitVisibleCtrlModInfo()

        ' Indexes of modules and disciplines are rebuilt only when the plan parameter UpdIndex is
        ' 1.
        If fRUP.PlanParamRow.UpdIndex = 1 Then
            fModPlan.SetIndexOfModAndDisc(1, False, False)
        End If
        TabPlan.UpdateHeaderHeight()
    End Sub

    ''' <summary>
    ''' Returns the row's ID followed by the IDs of its ancestors, following IDParent into the table
    ''' one level lower each step. A level-3 row with ID 12, parent 7 and grandparent 3 yields "12,
    ''' 7, 3". The climb stops at level 1 or at a parent that cannot be found.
    ''' </summary>
    Private Function GetIDwithParent(dr As DataRow, lvl As Integer) As String
        Dim s As String = dr("ID").ToString
        If lvl <= 1 Then
            Return s
        End If
        Dim rw() As DataRow = fModPlan(lvl - 1).Select("ID = " & dr("IDParent"))
        If rw.Length > 0 Then
            s += ", " + Me.GetIDwithParent(rw(0), lvl - 1)
        End If

        Return s
    End Function


    Public Sub SetFilter()

        'Устанавливаем фильтр для табличного представления
        FilterData(If(FilterDataAllProfiles, Main.GetValueIsDBNull(PlanMod.RUP.MyPlanRow("КодООП")), Main.GetValueIsDBNull(PlanMod.RUP.MyPlanRow("КодАктивногоООП"))))

        'Видимость семестров. Переем сюда, чтобы до изменения видимости размеров грид выставить все возможные
        VisibleCourse()

        'Меняем видимость колонок Главного грида
        ChangeVisibleColumnsInGrid("", False)

        UpdateGridHeight(-1, 100000, False)

    End Sub

#End Region

#Region "Работа с утилитами"

    ''' <summary>
    ''' Looks up the row by primary key and quietly returns if it is absent. The row's index in the
    ''' table is turned into a row handle, then the row is focused and expanded on the Name column.
    ''' </summary>
    Public Sub FocusAndExpend(vID As Integer, vLevelNum As Integer)
        Dim dr1 As DataRow = fModPlan(vLevelNum).Rows.Find(vID)
        If dr1 Is Nothing Then
            Return
        End If
        fModPlan(vLevelNum).[Select]()
        Dim vIndex As Integer = fModPlan(vLevelNum).Rows.IndexOf(dr1)
        Dim vRowHeadle As Integer = Me.GridColl(vLevelNum).GetRowHandle(vIndex)
        Dim vLevel As Integer = Me.GridColl(vLevelNum).GetRowLevel(vRowHeadle)

        Me.GridColl(vLevelNum).FocusedRowHandle = vRowHeadle
        Me.GridColl(vLevelNum).FocusedColumn = Me.GridColl(vLevelNum).Columns("Name")
        Me.GridColl(vLevelNum).ExpandMasterRow(Me.GridColl(vLevelNum).FocusedRowHandle)

        ' Levels run up to 4. The next level down then focuses its first child row with IsNotEmpty
        ' false.
        If vLevelNum + 1 <= 4 Then
            Dim strFilter As String = "IDParent=" & dr1("ID") & " and IsNotEmpty=false"
            Dim arr() As DataRow = fModPlan(vLevelNum + 1).[Select](strFilter)
            If UBound(arr) >= 0 Then
                vIndex = fModPlan(vLevelNum + 1).Rows.IndexOf(arr(0))
                Me.GridColl(vLevelNum + 1).FocusedRowHandle = Me.GridColl(vLevelNum + 1).GetRowHandle(vIndex)
                Me.GridColl(vLevelNum + 1).FocusedColumn = Me.GridColl(vLevelNum + 1).Columns("Name")
            End If
        End If

        ' The index is taken again here before the row and Name cell are selected and the editor
        ' opened.
        vIndex = fModPlan(vLevelNum).Rows.IndexOf(dr1)
        Me.GridColl(vLevelNum).SelectRow(Me.GridColl(vLevelNum).GetRowHandle(vIndex))
        Me.GridColl(vLevelNum).SelectCell(Me.GridColl(vLevelNum).GetRowHandle(vIndex), Me.GridColl(vLevelNum).Columns("Name"))
        Me.GridColl(vLevelNum).ShowEditorByMouse()
        Me.GridColl(vLevelNum).LayoutChanged()
    End Sub

#End Region

    ''' <summary>
    ''' Nonzero IsNotEmpty gives True, and zero gives False.
    ''' </summary>
    Public Function IsNameDisc(row As DataRow) As Boolean
        If CInt(row("IsNotEmpty")) <> 0 Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
