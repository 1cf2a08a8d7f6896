' Lays out and fills the rows of a course grid (fGrid) for one course C, one row per plan item
' (ПланыСтроки). FillBlock or FillBlockAsp2022 walks the block tree and hands each top-level item
' to FillModule or FillModuleAsp2022. These recurse through child items, skip any that IsEmpty
' finds without hours, and append a grid row per item. CreateDiscRow styles that row and
' FillBlockRow writes its text and then calls FillIM_Ses for the per-term or per-session and total
' hours. Column positions come from shared offsets (ClFC, ClI_n*, countHF), which must match the
' layout that ChangeVisibleVZColumn hides columns in.
Imports SOLBEFEN.SOLBEFEN
Imports SOLBEFEN.dsSOLBEFEN
Imports FlexCell
Imports DevExpress.Utils
Imports DRANOLOR

Partial Public Class CGDPlanCourse


    ' Аналитики

    Private Sub CreateDiscRow(ByVal r As Integer, ByVal disc As ПланыСтрокиRow, ByVal C As Integer, ByVal vIsPrType As Boolean)
        ' Styles a freshly added row r for item disc without writing its name or hours;
        ' FillBlockRow does that afterwards. The course number goes into ClsvCourse, and the row
        ' starts hidden.
        With fGrid
            .Cell(r, ClsvCourse).Text = C
            .Row(r).Visible = False
            .Range(r, ClFI, r, .Cols - 1).Font = New Font("Arial", 10)
            .Range(r, ClIndex, r, ClIndex).FontSize = 8
            .Range(r, ClName, r, ClNameToo).Merge()
            ' Items of type 1 get the division background on their index, name and block cells.
            If disc.ТипОбъекта = 1 Then
                .Cell(r, ClIndex).BackColor = ColorDivName
                .Cell(r, ClName).BackColor = ColorDivName
                .Cell(r, ClBlock).BackColor = ColorDivName
            End If
            ' IsPrBlock is True only for nested rows whose parent's block has ТипБлока 4. If the
            ' parent or its block is not found, the lookup throws, the exception is swallowed, and
            ' IsPrBlock stays False.
            Dim IsPrBlock As Boolean = False
            If disc.УровеньВложения > 1 Then
                Dim parDisc As ПланыСтрокиRow = MyPlan.RUP.PlanDS.ПланыСтроки.FindByКод(disc.КодРодителя)
                Try
                    IsPrBlock = MyPlan.RUP.PlanDS.ПланыЦиклы.FindByКод(parDisc.КодБлока).ТипБлока = 4 '171002
                Catch ex As Exception
                End Try
            End If
            ' Greyed italics mark an item that is, or sits under, a tobjNoSelect object. Otherwise
            ' a nested row is greyed when its ВидОбъекта is not 2 and its parent is not in a
            ' type-4 block.
            If NotSelectObject(disc) Then
                .Range(r, ClIndex, r, ClName).FontItalic = True
                .Range(r, ClIndex, r, .Cols - 1).ForeColor = Color.DimGray
            ElseIf disc.УровеньВложения > 1 And disc.ВидОбъекта <> 2 And Not IsPrBlock Then
                .Range(r, ClIndex, r, .Cols - 1).ForeColor = Color.DimGray
            End If
            If vIsPrType Then
                .Range(r, ClIndex, r, ClName).FontBold = True
            End If
            .Range(r, ClFI, r, .Cols - 1).Borders(EdgeEnum.Inside) = LineStyleEnum.Thin
            .Range(r, ClFI, r, .Cols - 1).Borders(EdgeEnum.Outside) = LineStyleEnum.Thin
            ' There is one column group per session (extramural) or per term, plus one more for
            ' the course total. Example: CountI=2, not asZaoch gives nn=3, so groups 1 and 2 start
            ' at FirstColToImestr(1) and (2), and group 3 starts at ClFC.
            Dim nn As Integer = If(asZaoch, CountS, CountI) + 1
            For nSes As Integer = 1 To nn
                Dim firstSemCol As Integer
                If nSes < nn AndAlso asZaoch Then
                    firstSemCol = FirstColToSes(nSes)
                Else
                    ' On the last pass the FirstColToImestr result is replaced by ClFC, so the
                    ' total group always gets the same styling as the term groups.
                    firstSemCol = FirstColToImestr(nSes)
                    If nSes = nn Then firstSemCol = ClFC
                End If
                ' A thick left border on each group's control cell visually separates the groups.
                .Cell(r, firstSemCol + ClI_nControl).Border(EdgeEnum.Left) = LineStyleEnum.Thick
                Select Case UPVOColorStyle
                    Case 1
                        .Cell(r, firstSemCol + ClI_nControl).BackColor = Color.FromArgb(255, 217, 248, 252)
                    Case 2
                        .Cell(r, firstSemCol + ClI_nControl).BackColor = Color.FromArgb(255, 223, 230, 195)
                End Select
                .Cell(r, firstSemCol + ClI_nControl).Font = New Font("Arial", 8)
                .Cell(r, firstSemCol + ClI_nControl).WrapText = True
                .Cell(r, firstSemCol + ClI_nHItog).BackColor = Color.Gainsboro
                .Cell(r, firstSemCol + ClI_nHItog).FontBold = True
                .Cell(r, firstSemCol + ClI_nHAud).BackColor = Color.White
                .Cell(r, firstSemCol + ClI_nZET).BackColor = Color.Gainsboro
                .Cell(r, firstSemCol + ClI_nWeeks).Border(EdgeEnum.Outside) = LineStyleEnum.None
                .Cell(r, firstSemCol + ClI_nET).BackColor = Color.FromArgb(255, 209, 209, 209)
                ' The per-group department cells exist only when flagForMINOTIX is set, so they
                ' are styled only then.
                If MyPlan.RUP.flagForMINOTIX Then
                    .Cell(r, firstSemCol + ClI_nKafName).Font = New Font("Arial", 8)
                    Select Case UPVOColorStyle
                        Case 1
                            .Cell(r, firstSemCol + ClI_nKaf).BackColor = Color.FromArgb(255, 243, 237, 248)
                            .Cell(r, firstSemCol + ClI_nKafName).BackColor = Color.FromArgb(255, 243, 237, 248)
                        Case 2
                            .Cell(r, firstSemCol + ClI_nKaf).BackColor = Color.FromArgb(255, 247, 234, 223)
                            .Cell(r, firstSemCol + ClI_nKafName).BackColor = Color.FromArgb(255, 247, 234, 223)
                    End Select
                End If
            Next
            ' The total group gets extra colouring for its ClI_nHEx cell, which the loop above
            ' does not touch.
            .Cell(r, ClFC + ClI_nHItog).BackColor = Color.Gainsboro
            .Cell(r, ClFC + ClI_nHEx).BackColor = Color.White
            Select Case UPVOColorStyle
                Case 1
                    .Cell(r, ClKaf).BackColor = Color.FromArgb(255, 243, 237, 248)
                    .Cell(r, ClKafName).BackColor = Color.FromArgb(255, 243, 237, 248)
                Case 2
                    .Cell(r, ClKaf).BackColor = Color.FromArgb(255, 247, 234, 223)
                    .Cell(r, ClKafName).BackColor = Color.FromArgb(255, 247, 234, 223)
            End Select
            .Cell(r, ClSemIz).BackColor = Color.Cornsilk
            .Cell(r, ClFC + ClI_nWeeks).Border(EdgeEnum.Outside) = LineStyleEnum.None '180702
        End With
    End Sub

    ''' <summary>
    ''' Walks up the КодРодителя chain and returns True as soon as the row or any ancestor has
    ''' ВидОбъекта = tobjNoSelect. It returns False for Nothing, which also covers a parent code
    ''' that FindByКод cannot resolve, and for a root row.
    ''' </summary>
    Private Function NotSelectObject(ByVal beg_obj As ПланыСтрокиRow) As Boolean
        If beg_obj Is Nothing Then
            Return False
        ElseIf beg_obj.ВидОбъекта = TypeObjectsEn.tobjNoSelect Then
            Return True
        ElseIf Not beg_obj.IsКодРодителяNull() Then
            Return NotSelectObject(myPlanMod.RUP.PlanDS.ПланыСтроки.FindByКод(beg_obj.КодРодителя)) '210704
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Handles the countHF sub-columns of lesson type number vNumVZ in the group starting at
    ''' vClFirst; sub-column iCol sits at vClFirst + ClI_nHAud + vNumVZ*countHF + iCol. Example:
    ''' countHF=4 and vNumVZ=1 give offsets ClI_nHAud+5 to +8. Visibility is set on whole grid
    ''' columns, so it affects every row, not only vRow.
    ''' </summary>
    Private Sub ChangeVisibleVZColumn(ByVal vRow As Integer, ByVal vClFirst As Integer, ByVal vNumVZ As Integer, ByVal vz As cVidZan)
        'Скрыть колонки неиспользуемой формы занятий
        With fGrid
            Dim iCol As Integer
            For iCol = 1 To countHF
                .Cell(vRow, vClFirst + ClI_nHAud + vNumVZ * countHF + iCol).BackColor = System.Drawing.Color.White
                ' If the lesson type's column set is switched off, every sub-column, including the
                ' first (auditorium) one, is hidden.
                If Not myPlanMod.ColumnsVZColl(vz.ID).IsVisible Then
                    .Column(vClFirst + ClI_nHAud + vNumVZ * countHF + iCol).Visible = False
                ElseIf iCol > 1 Then
                    ' Sub-columns 2–4 stay visible only if the lesson type has that kind of hours
                    ' and the matching VisibleHoursCourse setting (2, 4 or 5) is on. For iCol
                    ' above 4, vis stays False, so the column is hidden and OrElse never reaches
                    ' the settings lookup.
                    Dim vis As Boolean = False
                    Dim vNumVisibleHoursCourse As Integer
                    Select Case iCol
                        Case 2 'Промежуточные занятия
                            vis = vz.HasInter
                            vNumVisibleHoursCourse = 2
                        Case 3 'Занятия в дистанционном варианте
                            vis = vz.HasDistH
                            vNumVisibleHoursCourse = 4 '160602
                        Case 4 'Праткические занятия 160602
                            vis = vz.HasPrPreparing
                            vNumVisibleHoursCourse = 5
                    End Select
                    If (Not myPlanMod.ColumnsVZColl(vz.ID).IsVisible) OrElse (Not vis) OrElse (Not MyPlan.RUP.Settings.VisibleHoursCourse(vNumVisibleHoursCourse)) Then
                        .Column(vClFirst + ClI_nHAud + vNumVZ * countHF + iCol).Visible = False
                    End If
                End If
            Next
        End With
    End Sub


    ''' <summary>
    ''' Adds rows for the top-level items of MyBlock, then recurses into its child blocks in the
    ''' order GetПланыЦиклыRows returns them. Rows therefore come out depth-first: a block's own
    ''' items before those of its sub-blocks.
    ''' </summary>
    Private Sub FillBlock(ByVal MyBlock As ПланыЦиклыRow, ByVal C As Integer)
        Dim r As Integer
        With fGrid
            r = .Rows
            Dim plusRDisc As Integer = 1
            Dim isPrBlock As Boolean = False
            ' isPrBlock is True for a block with ТипОбъекта 3 and is passed down unchanged to
            ' every item under it, where CreateDiscRow uses it to bold index and name.
            If MyBlock.ТипОбъекта = 3 Then isPrBlock = True '161102
            ' The sort order is chosen from the whole ПланыСтроки table, not just this block. If
            ' any named row has a null or zero Номер, every block is sorted by ДисциплинаКод;
            ' otherwise it is sorted by Номер, then ВидОбъекта.
            Dim fldSort As String = If(myPlan.RUP.PlanDS.ПланыСтроки.Select("IsNull(Номер,0)=0 And Дисциплина <>''").Length > 0, "ДисциплинаКод ASC", "Номер ASC, ВидОбъекта ASC")
            ' Takes root items only (КодРодителя null) of types 1, 2 or 4, or tobjPrBlock with
            ' РассредПрактика, each of kind tobjDiscipline. Type 5 rows pass regardless of kind.
            ' All must have a non-empty name and pass the OOP filter.
            Dim rDisc() As DataRow = myPlan.RUP.PlanDS.ПланыСтроки.Select("КодБлока=" & MyBlock.Код & _
                    " and ((ТипОбъекта=" & 2 & " or ТипОбъекта=" & 4 & " or ТипОбъекта=" & 1 & " or ТипОбъекта=" & TypeObjectsEn.tobjPrBlock & " and РассредПрактика=true) and ВидОбъекта=" & TypeObjectsEn.tobjDiscipline & " or ТипОбъекта=" & 5 & ") and " & MyPlan.RUP.DefFilterOOPCode("КодООП", 0) & " and Дисциплина<>''" & " AND КодРодителя is null", fldSort) '210704
            Dim i As Integer
            For i = 0 To rDisc.Length - 1
                Dim disc As ПланыСтрокиRow = rDisc(i)
                FillModule(disc, C, plusRDisc, isPrBlock)
            Next
            Dim blk() As ПланыЦиклыRow = MyBlock.GetПланыЦиклыRows
            For Each BBlk As ПланыЦиклыRow In blk
                FillBlock(BBlk, C)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Same walk as FillBlock for the 2022 layout, but it accepts any non-5 type of kind
    ''' tobjDiscipline, and isPrBlock is always False.
    ''' </summary>
    Private Sub FillBlockAsp2022(ByVal MyBlock As ПланыЦиклыRow, ByVal C As Integer)
        Dim r As Integer
        With fGrid
            r = .Rows
            Dim plusRDisc As Integer = 1
            Dim isPrBlock As Boolean = False
            Dim fldSort As String = If(myPlan.RUP.PlanDS.ПланыСтроки.Select("IsNull(Номер,0)=0 And Дисциплина <>''").Length > 0, "ДисциплинаКод ASC", "Номер ASC, ВидОбъекта ASC")
            Dim rDisc() As DataRow = myPlan.RUP.PlanDS.ПланыСтроки.Select("КодБлока=" & MyBlock.Код &
                    " and (ТипОбъекта<>" & 5 & " and ВидОбъекта=" & TypeObjectsEn.tobjDiscipline & " or ТипОбъекта=" & 5 & ") and " & MyPlan.RUP.DefFilterOOPCode("КодООП", 0) & " and Дисциплина<>''" & " AND КодРодителя is null", fldSort) '210704
            Dim i As Integer
            For i = 0 To rDisc.Length - 1
                Dim disc As ПланыСтрокиRow = rDisc(i)
                FillModuleAsp2022(disc, C, plusRDisc, isPrBlock)
            Next
            Dim blk() As ПланыЦиклыRow = MyBlock.GetПланыЦиклыRows
            For Each BBlk As ПланыЦиклыRow In blk
                FillBlockAsp2022(BBlk, C)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Returns True when the item has no hours in course C. A leaf counts as non-empty if
    ''' ПланыНовыеЧасы holds a row for it with КодТипаЧасов 1, Курс = C and a positive Количество. A
    ''' module (type 1 or 5) is non-empty if any selected child is non-empty, so a module with no
    ''' children is empty.
    ''' </summary>
    Private Function IsEmpty(Obj As ПланыСтрокиRow, C As Integer) As Boolean
        If Obj.ТипОбъекта = 1 Or Obj.ТипОбъекта = 5 Then   'Модуль
            ' Outside the 2022 mode the child filter matches the one FillModule uses, so the
            ' emptiness test considers the same children that would be displayed.
            If Not myPlan.RUP.asAspFGT2022 Then
                Dim rows() As DataRow = myPlan.RUP.PlanDS.ПланыСтроки.Select("КодРодителя=" & Obj.Код &
                                                             " and ((ТипОбъекта=" & 2 & " or ТипОбъекта=" & 4 & " or ТипОбъекта=" & 1 & " or ТипОбъекта=" & TypeObjectsEn.tobjPrBlock & " and РассредПрактика=true) " &
                                                             " or ТипОбъекта=" & 5 & ") and Дисциплина<>''" & " and " & MyPlan.RUP.DefFilterOOPCode("КодООП", 0), "ДисциплинаКод")
                For Each Obj_ As ПланыСтрокиRow In rows
                    If Not IsEmpty(Obj_, C) Then
                        Return False
                    End If
                Next
            Else
                ' In the 2022 mode every named child that passes the OOP filter is considered,
                ' matching FillModuleAsp2022.
                Dim rows() As DataRow = myPlan.RUP.PlanDS.ПланыСтроки.Select("КодРодителя=" & Obj.Код & " and Дисциплина<>''" & " and " & MyPlan.RUP.DefFilterOOPCode("КодООП", 0), "ДисциплинаКод") 'РПЗ
                For Each Obj_ As ПланыСтрокиRow In rows
                    If Not IsEmpty(Obj_, C) Then
                        Return False
                    End If
                Next
            End If
        Else    ' Дисциплина / Практика
            If myPlan.RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта = " & Obj.Код & " and Курс=" & C & " and КодТипаЧасов=" & 1 & " and IsNull(Количество,0)>0").Length > 0 Then
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Appends a row for Obj, then recurses into its children, skipping empty items entirely.
    ''' plusRDisc is the number of grid rows added per item; it is not changed here.
    ''' </summary>
    Private Sub FillModule(Obj As ПланыСтрокиRow, C As Integer, ByRef plusRDisc As Integer, isPrBlock As Boolean)
        With fGrid
            If IsEmpty(Obj, C) Then
                Exit Sub
            End If
            ' For type 5 this condition and the one below are exact opposites. Such a module
            ' either gets its own row and its children are not walked, or gets no row and its
            ' children appear in its place. Every other type gets a row and has its children
            ' walked.
            If (Obj.ТипОбъекта <> 5 OrElse (Obj.ТипОбъекта = 5 AndAlso GetValueIsDBNull(Obj("Свернуть")) AndAlso GetValueIsDBNull(myPlan.RUP.PlanParamRow("CollapseBlkInOtherTab")))) Then '180412
                ' The new row's index is the old row count, so it is the last row after the grid
                ' grows.
                Dim r As Integer = .Rows
                .Rows += plusRDisc
                CreateDiscRow(r, Obj, C, isPrBlock)
                FillBlockRow(r, Obj, C)
            End If
            If Not (Obj.ТипОбъекта = 5 AndAlso GetValueIsDBNull(Obj("Свернуть")) AndAlso GetValueIsDBNull(myPlan.RUP.PlanParamRow("CollapseBlkInOtherTab"))) Then ' 180412
                Dim fldSort As String = If(myPlan.RUP.PlanDS.ПланыСтроки.Select("IsNull(Номер,0)=0 And Дисциплина <>''").Length > 0, "ДисциплинаКод ASC", "Номер ASC, ВидОбъекта ASC")
                Dim rows() As DataRow = myPlan.RUP.PlanDS.ПланыСтроки.Select("КодРодителя=" & Obj.Код &
                                                                 " and ((ТипОбъекта=" & 2 & " or ТипОбъекта=" & 4 & " or ТипОбъекта=" & 1 & " or ТипОбъекта=" & TypeObjectsEn.tobjPrBlock & " and РассредПрактика=true) " & '161102
                                                                 " or ТипОбъекта=" & 5 & ") and Дисциплина<>''" & " and " & MyPlan.RUP.DefFilterOOPCode("КодООП", 0), fldSort)
                For Each Obj_ As ПланыСтрокиRow In rows
                    FillModule(Obj_, C, plusRDisc, isPrBlock)
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' 2022 counterpart of FillModule, using the wider child filter. Items of type tobjPrBlock are
    ''' drawn by CreateAndFillPrRow instead of CreateDiscRow/FillBlockRow; the grid has already
    ''' grown by plusRDisc before that call.
    ''' </summary>
    Private Sub FillModuleAsp2022(Obj As ПланыСтрокиRow, C As Integer, ByRef plusRDisc As Integer, isPrBlock As Boolean)
        With fGrid
            If IsEmpty(Obj, C) Then
                Exit Sub
            End If
            If (Obj.ТипОбъекта <> 5 OrElse (Obj.ТипОбъекта = 5 AndAlso GetValueIsDBNull(Obj("Свернуть")) AndAlso GetValueIsDBNull(myPlan.RUP.PlanParamRow("CollapseBlkInOtherTab")))) Then '180412
                Dim r As Integer = .Rows
                .Rows += plusRDisc
                If Obj.ТипОбъекта = TypeObjectsEn.tobjPrBlock Then
                    CreateAndFillPrRow(Obj, C)
                Else
                    CreateDiscRow(r, Obj, C, isPrBlock)
                    FillBlockRow(r, Obj, C)
                End If
            End If
            If Not (Obj.ТипОбъекта = 5 AndAlso GetValueIsDBNull(Obj("Свернуть")) AndAlso GetValueIsDBNull(myPlan.RUP.PlanParamRow("CollapseBlkInOtherTab"))) Then ' 180412
                Dim fldSort As String = If(myPlan.RUP.PlanDS.ПланыСтроки.Select("IsNull(Номер,0)=0 And Дисциплина <>''").Length > 0, "ДисциплинаКод ASC", "Номер ASC, ВидОбъекта ASC")
                Dim rows() As DataRow = myPlan.RUP.PlanDS.ПланыСтроки.Select("КодРодителя=" & Obj.Код & " and Дисциплина<>''" & " and " & MyPlan.RUP.DefFilterOOPCode("КодООП", 0), fldSort)
                For Each Obj_ As ПланыСтрокиRow In rows
                    FillModuleAsp2022(Obj_, C, plusRDisc, isPrBlock)
                Next
            End If
        End With
    End Sub


    ''' <summary>
    ''' Writes the identifying and summary cells of row R; the hours are written by FillIM_Ses,
    ''' called near the end.
    ''' </summary>
    Private Sub FillBlockRow(ByVal R As Integer, ByVal MyRow As ПланыСтрокиRow, ByVal C As Integer)
        Dim MyBlock As ПланыЦиклыRow = MyRow.ПланыЦиклыRow
        Dim IsFacult As Boolean = False
        ' Facultative exclusion applies only when the item has a block, that block is marked
        ' Факультативы, and the plan excludes facultatives.
        If Not MyBlock Is Nothing Then IsFacult = MyBlock.Факультативы And myPlan.RUP.PlanParamRow.IsNotIncludeFacult
        With fGrid
            'Аналитики
            .Cell(R, ClIndex).Text = If(MyRow.ДисциплинаКод.Contains(" "), MyRow.ДисциплинаКод.Replace(" ", ""), MyRow.ДисциплинаКод)
            Dim x As System.Drawing.SizeF
            Using g As System.Drawing.Graphics = .CreateGraphics
                x = g.MeasureString(.Cell(R, ClIndex).Text, .Cell(R, ClIndex).Font)
            End Using
            If x.Width > .Column(ClIndex).Width Then .Column(ClIndex).Width = x.Width
            .Cell(R, ClName).Text = MyRow.Дисциплина
            ' "{none}" marks an item that must not count in the plan's totals: non-selectable, a
            ' block or module, not counted in the plan, physical education under the exclusion
            ' setting, or an excluded facultative.
            .Cell(R, ClName).Tag = If((MyRow.ВидОбъекта() = SOLBEFEN.[Global].TypeObjectsEn.tobjNoSelect) Or MyRow.ТипОбъекта = TypeObjectsEn.tobjBlock Or MyRow.ТипОбъекта = TypeObjectsEn.tobjModule Or Not MyRow.СчитатьВПлане Or (GetValueIsDBNull(MyRow("ПризнакФизкультуры")) And GetValueIsDBNull(myPlan.RUP.PlanParamRow("IsNotIncludePhizk"))) Or IsFacult, "{none}", "") '180612
            .Cell(R, ClSum).Text = If((MyRow.ВидОбъекта() = SOLBEFEN.[Global].TypeObjectsEn.tobjNoSelect) Or MyRow.ТипОбъекта = TypeObjectsEn.tobjBlock Or MyRow.ТипОбъекта = TypeObjectsEn.tobjModule Or Not MyRow.СчитатьВПлане Or (GetValueIsDBNull(MyRow("ПризнакФизкультуры")) And GetValueIsDBNull(myPlan.RUP.PlanParamRow("IsNotIncludePhizk"))) Or IsFacult, "{none}", "") '180612
            .Cell(R, ClKaf).Text = ""
            .Cell(R, ClKafName).Text = ""
            ' The block identifier is left empty when the item has no block code or the code is
            ' not found.
            .Cell(R, ClBlock).Text = If(MyRow.IsКодБлокаNull OrElse myPlan.RUP.PlanDS.ПланыЦиклы.FindByКод(MyRow.КодБлока) Is Nothing, "", myPlan.RUP.PlanDS.ПланыЦиклы.FindByКод(MyRow.КодБлока).Идентификатор)
            If Not MyRow.IsКодКафедрыNull Then
                Dim drK As КафедрыRow = myPlan.RUP.PlanDS.Кафедры.FindByКод(MyRow.КодКафедры)
                If Not drK Is Nothing Then
                    ' The department cell shows its Номер when present and falls back to its Код.
                    If drK.IsNull("Номер") Then
                        SetIntValueInCell(.Cell(R, ClKaf), drK.Код)
                    Else
                        SetIntValueInCell(.Cell(R, ClKaf), drK.Номер)
                    End If
                    .Cell(R, ClKafName).Text = drK.Название
                    .Cell(R, ClKafName).WrapText = myPlan.RUP.PlanParamRow.FlagVisibleKafNameInCourses
                End If
            End If
            SetIntValueInCell(.Cell(R, ClIDRowH), MyRow.Код)
            ' Collects the terms in which work kind 1000 has hours, counting term rows only
            ' (Семестр > 0, Сессия 0).
            Dim sm As ПланыНовыеЧасыRow() = myPlan.RUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & MyRow.Код & " and КодВидаРаботы=" & 1000 & " and IsNull(Количество,0)>0 and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0") '170414
            Dim ss As String = ""
            For Each pnchr As ПланыНовыеЧасыRow In sm
                ' Terms are numbered across the whole plan: (Курс-1)*CountI + Семестр. Example:
                ' CountI=2, course 2, term 1 gives term 3.
                ss &= GetStrImestrNum((pnchr.Курс - 1) * myPlan.CountI + pnchr.Семестр)
            Next
            .Cell(R, ClSemIz).Text = SortTextASC(ss)
            .Cell(R, ClName).WrapText = True
            FillIM_Ses(R, MyRow, C)
            If myPlan.RUP.flagForMINOTIX Then FillGrAndPrep(R, MyRow, C)
            ' AutoFit runs last so the row height reflects the wrapped name and department text
            ' written above.
            .Row(R).AutoFit()
        End With
    End Sub

    ''' <summary>
    ''' Fills each session or term group through the per-group helpers, then writes the course
    ''' totals into the group at ClFC. Zero is passed for both term and session in these calls.
    ''' </summary>
    Private Sub FillIM_Ses(ByVal r As Integer, ByVal MyRow As ПланыСтрокиRow, ByVal C As Integer)
        Dim sem As Integer
        If asZaoch Then
            For s As Integer = 1 To CountS
                FillSesDataInRow(r, MyRow, C, s)
            Next
        Else
            For m As Integer = 1 To CountI
                FillIMestrDataInRow(r, MyRow, C, m)
            Next
        End If
        With fGrid
            sem = ClFC
            ' c8 is fixed at 1, so the divisions by c8 below leave the hours unchanged.
            Dim c8 As Integer = 1
            If c8 <= 0 Then c8 = 1
            SetDblValueInCell(.Cell(r, sem + ClI_nHItog), myPlanMod.HoursItog(MyRow.Код, C, 0, 0)) '160413
            SetDblValueInCell(.Cell(r, sem + ClI_nHAud), myPlanMod.HoursAud(MyRow.Код, C, 0, 0) / c8) '160702
            ' ss is the lesson type's position in CollVZ. Together with countHF it gives the same
            ' column offsets as ChangeVisibleVZColumn's vNumVZ, so both must follow the same
            ' CollVZ order.
            Dim ss As Integer = 0
            For Each vz As cVidZan In MyPlan.CollVZ
                For iCol As Integer = 1 To countHF
                    Dim vis As Boolean = False
                    Dim vNumVisibleHoursCourse As Integer
                    ' Sub-column 1 always gets the auditorium hours. Sub-columns 2–4 get hours of
                    ' kinds 2, 4 and 5 only when the lesson type has that kind; otherwise they are
                    ' left unwritten.
                    Select Case iCol
                        Case 1 'Аудиторные
                            If vz.IsAud Then
                                SetDblValueInCell(.Cell(r, sem + ClI_nHAud + ss * countHF + iCol), myPlanMod.HoursVZ(MyRow.Код, vz.ID, TypeHoursEn.Аудиторные, C, 0, 0) / c8) '180702
                            Else
                                SetDblValueInCell(.Cell(r, sem + ClI_nHAud + ss * countHF + iCol), myPlanMod.HoursVZ(MyRow.Код, vz.ID, TypeHoursEn.Аудиторные, C, 0, 0))
                            End If
                        Case 2 'Промежуточные занятия
                            vis = vz.HasInter
                            vNumVisibleHoursCourse = 2
                        Case 3 'Занятия в дистанционном варианте
                            vis = vz.HasDistH
                            vNumVisibleHoursCourse = 4 '160602
                        Case 4 'Праткические занятия 160602
                            vis = vz.HasPrPreparing

                            vNumVisibleHoursCourse = 5
                    End Select
                    If vis Then SetDblValueInCell(.Cell(r, sem + ClI_nHAud + ss * countHF + iCol), myPlanMod.HoursVZ(MyRow.Код, vz.ID, vNumVisibleHoursCourse, C, 0, 0))
                    ' Every sub-column after the first is shown blue and underlined, whether or
                    ' not a value was written into it.
                    If iCol > 1 Then .Cell(r, sem + ClI_nHAud + ss * countHF + iCol).ForeColor = Color.Blue : .Cell(r, sem + ClI_nHAud + ss * countHF + iCol).FontUnderline = True '090403
                Next
                ss += 1
            Next
            SetDblValueInCell(.Cell(r, sem + ClI_nZET), myPlanMod.ZET(MyRow.Код, C, 0, 0)) '180216

            If myPlan.RUP.flagJALNETIX Then
                ' This column is filled only when flagJALNETIX is set.
                SetDblValueInCell(.Cell(r, sem + ClI_nET), myPlanMod.ET(MyRow.Код, C, 0)) '180209
            End If


            ' The total group's control cell gets a text summary for the whole course, not a
            ' number.
            .Cell(r, sem + ClI_nControl).Text = myPlanMod.ControlsStringObj_Fact(MyRow.Код, C, 0, 0)
        End With

    End Sub

End Class
