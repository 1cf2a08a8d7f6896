' Keeps a plan's level tables and its RUP.PlanDS tables consistent in three ways. Per-column hours
' become weekly values that are summed up the parent chain. Row indices are regenerated top-down
' and copied into ПланыСтроки. Competence links in ПланыКомпетенцииДисциплины are rebuilt for
' parents from their children. Level tables are reached through Me(level), a row's parent lives in
' Me(LevelNum - 1) and its children come through the relation "Children_" & LevelNum. The
' re-indexing methods do nothing while TypeViewIndex is Redact, unless caseRedact is passed. In
' this code, links are added only through UpdateInfoCmpt.
Imports SOLBEFEN
Imports SOLBEFEN.dsSOLBEFEN
Imports FastReport
Imports DevExpress.XtraRichEdit

Partial Public Class CPlanModule

#Region "Синхронизация с ПВ"

    ''' <summary>
    ''' Fills the "ВНед" columns of one row for every c/i pair whose hours column has a value. The
    ''' flat column suffix is (c - 1) * CountI + i, so with CountI = 2, c = 2 and i = 1 give suffix
    ''' 3. A whole c block is skipped when its "_C" &amp; c column is null, and each written value
    ''' is then pushed up to the ancestors through FillDataHinWForParent.
    ''' </summary>
    Private Sub ImportDataHinWForDisc(Disc As DataRow)
        For c As Int32 = 1 To CountC

            If IsDBNull(Disc(ColumnsVZColl(1002).Name & "_C" & CStr(c))) = False Then

                For i As Integer = 1 To CountI
                    If IsDBNull(Disc(ColumnsVZColl(1002).Name & CStr((c - 1) * CountI + i))) = False Then
                        If RUP.ZaochF = False And RUP.asZaochF = False Then

                            ' Week and day counts come from fRUP.GYP for this pair, but a positive
                            ' WeekTOFact overrides the weeks and zeroes the days.
                            Dim nW_t As Int32 = fRUP.GYP(c)(i).nW_T
                            Dim nD_t As Int32 = fRUP.GYP(c)(i).nD_T
                            If fRUP.Plan.WeekTOFact(c, i) > 0 Then
                                nW_t = fRUP.Plan.WeekTOFact(c, i)
                                nD_t = 0
                            End If


                            ' NewHinW is reset for each pair and passed back into singleHToHInW as
                            ' its second argument, so each later kind's value is computed with the
                            ' previous kind's result as input.
                            Dim NewHinW As Decimal = 0
                            For Each vz As cVidZan In fParentPlan.CollPjVZ

                                If vz.InAudN Then



                                    NewHinW = singleHToHInW(GetValueIsDBNull(Disc(vz.AttrH & CStr((c - 1) * CountI + i))), NewHinW, nW_t, nD_t)

                                    Disc(vz.AttrH & "ВНед" & CStr((c - 1) * CountI + i)) = SetValueIsDBNull(singleHInW(NewHinW))
                                    ' A row above level 1 has no parent, so the upward refresh
                                    ' runs only for deeper rows, once after every written value.
                                    If Disc("LevelNum") > 1 Then
                                        FillDataHinWForParent(Disc("IDParent"), Disc("LevelNum") - 1, vz, c, i)
                                    End If
                                End If
                            Next
                        Else
                            ' In this branch the raw hours are copied into the weekly column
                            ' unchanged, with no conversion by weeks or days.
                            For Each vz As cVidZan In fParentPlan.CollPjVZ
                                If vz.InAudN Then
                                    Disc(vz.AttrH & "ВНед" & CStr((c - 1) * CountI + i)) = SetValueIsDBNull(Disc(vz.AttrH & CStr((c - 1) * CountI + i)))
                                    If Disc("LevelNum") > 1 Then
                                        FillDataHinWForParent(Disc("IDParent"), Disc("LevelNum") - 1, vz, c, i)
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next
            End If

        Next
    End Sub


    ''' <summary>
    ''' Sets the parent row's weekly column to the sum of that column over its children in the next
    ''' level table that have IsSelect true, then repeats for the grandparent until level 1. For
    ''' example, children holding 4 and 6 with IsSelect true plus a third with false give the parent
    ''' 10. The parent is looked up by primary key in Me(vLevelNum), so vIDParent must exist there.
    ''' </summary>
    Private Sub FillDataHinWForParent(vIDParent As Integer, vLevelNum As Integer, vz As cVidZan, C As Int32, Im As Int32)
        Dim vRow As DataRow = Me(vLevelNum).Rows.Find(vIDParent)
        vRow(vz.AttrH & "ВНед" & CStr((C - 1) * CountI + Im)) = Me(vRow("LevelNum") + 1).Compute("Sum(" & vz.AttrH & "ВНед" & CStr((C - 1) * CountI + Im) & ")", "IDParent=" & vRow("ID") & " and IsSelect=true")

        If vRow("LevelNum") > 1 Then
            FillDataHinWForParent(vRow("IDParent"), vLevelNum - 1, vz, C, Im)
        End If
    End Sub


#End Region

#Region "Индексация"
    Public Sub SetIndexOfModAndDisc(Optional index As Integer = 1, Optional OnlyVariate As Boolean = False, Optional ByVal forcibly As Boolean = False)
        If GetValueIsDBNull(RUP.PlanParamRow!TypeViewIndex) <> TypeViewIndex.Redact Then
            SetIndex(index, forcibly)
        End If
    End Sub

    ''' <summary>
    ''' Renumbers IndexOfRow consecutively from vIndexOfRow for rows with a non-empty Index whose
    ''' IndexOfRow is at least vIndexOfRow, in ascending string order of Index. With vIndexOfRow = 3
    ''' and rows "1.02" and "1.01", "1.01" gets 3 and "1.02" gets 4, while rows below 3 keep their
    ''' numbers. Being a string sort, "1.10" comes before "1.2".
    ''' </summary>
    Public Sub SetIndexOfRow(index As Integer, Optional vIndexOfRow As Integer = 0, Optional OnlyVariate As Boolean = False)
        If GetValueIsDBNull(RUP.PlanParamRow!TypeViewIndex) <> TypeViewIndex.Redact Then
            Dim nextIndexOfRow As Integer = vIndexOfRow
            For Each row As DataRow In Me(index).Select("Index<>'' and IndexOfRow>=" & vIndexOfRow, "Index ASC")
                If row.RowState <> DataRowState.Deleted Then
                    row!IndexOfRow = nextIndexOfRow
                    nextIndexOfRow += 1
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Visits every live row of one level table; SetIndexRow then descends into children whose
    ''' index changed, so a call for level 1 can re-index deeper levels too.
    ''' </summary>
    Public Sub SetIndex(ByVal level As Integer, Optional ByVal forcibly As Boolean = False)
        If GetValueIsDBNull(RUP.PlanParamRow!TypeViewIndex) <> TypeViewIndex.Redact Then
            For Each row As DataRow In Me(level).Rows
                If row.RowState <> DataRowState.Deleted Then
                    SetIndexRow(row, forcibly)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Regenerates one row's Index with NewIndex; if the old index appeared in Name, it is replaced
    ''' there, so "1.2 Algebra" becomes "1.3 Algebra" when the index moves from 1.2 to 1.3. Children
    ''' are revisited only when the index changed or forcibly is set. They are called without
    ''' caseRedact, so in Redact mode the recursion stops below the given row.
    ''' </summary>
    Public Sub SetIndexRow(ByVal row As DataRow, Optional ByVal forcibly As Boolean = False, Optional caseRedact As Boolean = False)

        If row Is Nothing = False Then
            If caseRedact OrElse GetValueIsDBNull(RUP.PlanParamRow!TypeViewIndex) <> TypeViewIndex.Redact Then

                Dim OldIndex As String = GetStrValueIsDBNull(row!Index)
                Dim bReplace As Boolean = InStr(row!Name, OldIndex) > 0
                row!Index = NewIndex(row!ID, row!LevelNum, True)
                If bReplace And OldIndex <> row!Index Then
                    row!Name = Replace(row!Name, OldIndex, row!Index)
                End If

                ' Mirrors the new index and name into the ПланыСтроки row with the same key, when
                ' one exists, so the dataset stays in step with the level table.
                Dim rowPlanRow As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.FindByКод(row!ID)
                If rowPlanRow Is Nothing = False Then
                    rowPlanRow.ДисциплинаКод = row!Index
                    rowPlanRow.Дисциплина = row!Name
                End If
                If OldIndex <> GetStrValueIsDBNull(row!Index) Or forcibly Then
                    For Each rowChild As DataRow In row.GetChildRows("Children_" & row!LevelNum)
                        If rowChild.RowState <> DataRowState.Deleted Then
                            SetIndexRow(rowChild, forcibly)
                        End If
                    Next
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Re-indexes only the children of rowParent, not the parent itself; caseRedact reaches those
    ''' children but, since SetIndexRow does not pass it on, not their descendants.
    ''' </summary>
    Public Sub SetIndexChildRow(ByVal rowParent As DataRow, Optional ByVal forcibly As Boolean = False, Optional caseRedact As Boolean = False)

        If rowParent Is Nothing = False Then
            If caseRedact OrElse GetValueIsDBNull(RUP.PlanParamRow!TypeViewIndex) <> TypeViewIndex.Redact Then

                For Each rowChild As DataRow In rowParent.GetChildRows("Children_" & rowParent!LevelNum)
                    If rowChild.RowState <> DataRowState.Deleted Then
                        SetIndexRow(rowChild, forcibly, caseRedact)
                    End If
                Next

            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Pads a single-digit last segment of each ДисциплинаКод with a zero: "Б1.В.5" becomes
    ''' "Б1.В.05". A code without a dot, such as "5", becomes "05" because InStrRev returns 0.
    ''' </summary>
    Public Sub InsertZeroInIndex()
        For Each RowPlanRow As dsSOLBEFEN.ПланыСтрокиRow In RUP.PlanDS.ПланыСтроки.Rows
            If GetStrValueIsDBNull(RowPlanRow!ДисциплинаКод) <> "" Then
                Dim dis As String = Microsoft.VisualBasic.Right(RowPlanRow.ДисциплинаКод, RowPlanRow.ДисциплинаКод.Length - InStrRev(RowPlanRow.ДисциплинаКод, "."))
                If dis.Length = 1 AndAlso IsNumeric(dis) AndAlso CInt(dis) < 10 Then
                    RowPlanRow.ДисциплинаКод = Microsoft.VisualBasic.Left(RowPlanRow.ДисциплинаКод, InStrRev(RowPlanRow.ДисциплинаКод, ".")) & "0" & dis
                End If
                ' Runs after the padding and replaces every ".В." in the code, so a row with
                ' ПризнакФизкультуры set turns "Б1.В.05" into "Б1.Э.05".
                If RowPlanRow.ПризнакФизкультуры And InStr(RowPlanRow!ДисциплинаКод, ".В.") > 0 Then RowPlanRow.ДисциплинаКод = Replace(RowPlanRow.ДисциплинаКод, ".В.", ".Э.")
            End If

        Next
    End Sub


#Region "Элементы План-структуры"

    ''' <summary>
    ''' Appends a new competence row and returns it. Номер is one more than the count of rows with
    ''' no КодРодителя, taken before the add, so with four such rows it is 5.
    ''' </summary>
    Public Function AddNewCmpt(vIDOOP As Int32, vIDVidD As Int32, vIndex As String, vName As String) As DataRow

        Dim NewRow As DataRow = RUP.PlanDS.ПланыКомпетенции.NewRow
        Try
            Dim idCmpt As Integer = CInt(RUP.PlanDS.ПланыКомпетенции.Compute("Max(Код)", "КодРодителя is null") + 1)
        Catch ex As Exception

        End Try
        NewRow!КодООП = vIDOOP
        NewRow!КодВидаДеятельности = vIDVidD
        NewRow!ШифрКомпетенции = vIndex
        NewRow!Наименование = vName
        NewRow!Номер = RUP.PlanDS.ПланыКомпетенции.Compute("Count(Код)", "КодРодителя is null") + 1
        RUP.PlanDS.ПланыКомпетенции.Rows.Add(NewRow)
        Return NewRow

    End Function

    ''' <summary>
    ''' Links competence vIdCmpt to structure row vIDObj, then to each ancestor while the row is
    ''' below level 1 and has СчитатьВПлане set. When IsEqualsCmpt is set, the duplicate check adds
    ''' RUP.DefFilterCmptDisc and the link gets the active OOP as profile. An existing matching link
    ''' ends the call at that level, so the walk upward stops there too.
    ''' </summary>
    Public Sub UpdateInfoCmpt(vIDObj As Long, vIdCmpt As Int32)
        Dim vCmpt As dsSOLBEFEN.ПланыКомпетенцииRow = RUP.PlanDS.ПланыКомпетенции.Rows.Find(vIdCmpt)
        Dim vStruct As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.Rows.Find(vIDObj)
        If vCmpt Is Nothing Or vStruct Is Nothing Then Return

        Dim filter As String = ""
        If Not GetValueIsDBNull(RUP.PlanParamRow!IsEqualsCmpt) Then filter = RUP.DefFilterCmptDisc()

        Dim rowsCmptDisc() As DataRow = RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & vIdCmpt & " and КодСтроки=" & vIDObj & If(filter = "", "", " and " & filter))
        If rowsCmptDisc.Length > 0 Then Exit Sub

        Dim NewRow As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow = RUP.PlanDS.ПланыКомпетенцииДисциплины.NewПланыКомпетенцииДисциплиныRow
        NewRow!КодКомпетенции = vIdCmpt
        NewRow!КодСтроки = vIDObj
        If Not GetValueIsDBNull(RUP.PlanParamRow!IsEqualsCmpt) Then NewRow.КодПрофиля = RUP.MyPlanRow.КодАктивногоООП
        ' A competence tied to an OOP other than the plan's overrides the profile set on the line
        ' above.
        If vCmpt.IsКодООПNull = False And GetValueIsDBNull(vCmpt!КодООП) <> GetValueIsDBNull(RUP.MyPlanRow!КодООП) Then NewRow.КодПрофиля = vCmpt!КодООП
        RUP.PlanDS.ПланыКомпетенцииДисциплины.Rows.Add(NewRow)

        If vStruct!УровеньВложения > 1 And vStruct!СчитатьВПлане Then UpdateInfoCmpt(vStruct!КодРодителя, vIdCmpt)
    End Sub

    ''' <summary>
    ''' Rebuilds the links of every parent row from its children, from the deepest level up to 1, so
    ''' a parent's links are complete before its own parent reads them on the next pass. Distinct
    ''' parent codes come from ToTable(True, ...) over the rows at that level. For each parent, its
    ''' old links under the default profile filter are deleted, the children's links are re-added
    ''' through UpdateInfoCmpt, and FillCmptList is called.
    ''' </summary>
    Public Sub UpdateInfoCmptForParentStructureByChildsContent()
        Dim vw As DataView = Nothing
        Dim vStruct As dsSOLBEFEN.ПланыСтрокиRow = Nothing
        For iLevel As Int32 = RUP.CountLevel To 1 Step -1
            vw = New DataView(RUP.PlanDS.ПланыСтроки, "КодРодителя is not null AND УровеньВложения = " & iLevel.ToString & " AND " & RUP.DefFilterOOPCode("КодООП", 0), "", DataViewRowState.CurrentRows)
            For Each vRow As DataRow In vw.ToTable(True, "КодРодителя").Rows
                vStruct = RUP.PlanDS.ПланыСтроки.FindByКод(GetValueIsDBNull(vRow("КодРодителя")))
                If vStruct Is Nothing = False Then
                    For Each RowCmptDisc In RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & vStruct.Код & " and " & RUP.DefFilterOOPCode("КодПрофиля", 0))
                        RowCmptDisc.Delete()
                    Next

                    For Each rowPlanStruct As dsSOLBEFEN.ПланыСтрокиRow In RUP.PlanDS.ПланыСтроки.Select("КодРодителя = " & vStruct.Код & " AND " & RUP.DefFilterOOPCode("КодООП", 0))
                        For Each RowCmptDisc As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & rowPlanStruct.Код & " and " & RUP.DefFilterOOPCode("КодПрофиля", 0))
                            UpdateInfoCmpt(vStruct.Код, RowCmptDisc.КодКомпетенции)
                        Next
                    Next

                    FillCmptList(vStruct.Код, GetValueIsDBNull(vStruct!УровеньВложения), True)

                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Does the same for one row. Department-view children are ignored, and for a block-type child
    ''' the links of the block's own children are taken instead of the block's.
    ''' </summary>
    Public Sub UpdateInfoCmptForParentStructureByChildsContent(vID As Int32)
        Dim vStruct As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.FindByКод(vID)
        If vStruct Is Nothing Then Exit Sub

        For Each RowCmptDisc In RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & vStruct.Код & " and " & RUP.DefFilterOOPCode("КодПрофиля", 0))
            RowCmptDisc.Delete()
        Next

        For Each rowPlanStruct As dsSOLBEFEN.ПланыСтрокиRow In RUP.PlanDS.ПланыСтроки.Select("КодРодителя = " & vStruct.Код & " AND ВидОбъекта<>" & TypeStructDataView.DepartmentDataView & " AND " & RUP.DefFilterOOPCode("КодООП", 0))

            If rowPlanStruct.ТипОбъекта = TypeStructDataView.BlocksDataView Then
                For Each StrRow As dsSOLBEFEN.ПланыСтрокиRow In RUP.PlanDS.ПланыСтроки.Select("КодРодителя = " & rowPlanStruct.Код & " AND ВидОбъекта<>" & TypeStructDataView.DepartmentDataView & " AND " & RUP.DefFilterOOPCode("КодООП", 0))
                    For Each RowCmptDisc As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & StrRow.Код & " and " & RUP.DefFilterOOPCode("КодПрофиля", 0))
                        UpdateInfoCmpt(vStruct.Код, RowCmptDisc.КодКомпетенции)
                    Next
                Next
            Else
                For Each RowCmptDisc As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & rowPlanStruct.Код & " and " & RUP.DefFilterOOPCode("КодПрофиля", 0))
                    UpdateInfoCmpt(vStruct.Код, RowCmptDisc.КодКомпетенции)
                Next
            End If

        Next


        ' Repeats for the parent, so the whole chain up to the root is rebuilt from this row.
        If Not vStruct.IsКодРодителяNull Then
            UpdateInfoCmptForParentStructureByChildsContent(vStruct.КодРодителя)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds one row's links from its direct non-department children, without drilling into
    ''' blocks and without an explicit pass over ancestors; UpdateInfoCmpt may still carry each link
    ''' upward.
    ''' </summary>
    Public Sub UpdateCmptParentFromChild(vID As Int32)
        Dim vStruct As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.FindByКод(vID)
        If vStruct Is Nothing Then Return

        For Each RowCmptDisc In RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & vStruct.Код & " and " & RUP.DefFilterOOPCode("КодПрофиля", 0))
            RowCmptDisc.Delete()
        Next

        For Each rowPlanStruct As dsSOLBEFEN.ПланыСтрокиRow In RUP.PlanDS.ПланыСтроки.Select("КодРодителя = " & vStruct.Код & " AND ВидОбъекта<>" & TypeStructDataView.DepartmentDataView & " AND " & RUP.DefFilterOOPCode("КодООП", 0))
            For Each RowCmptDisc As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow In RUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & rowPlanStruct.Код & " and " & RUP.DefFilterOOPCode("КодПрофиля", 0))
                UpdateInfoCmpt(vStruct.Код, RowCmptDisc.КодКомпетенции)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Runs the per-block overload on every block-type row, deepest level first, so nested blocks
    ''' are handled before the blocks that contain them.
    ''' </summary>
    Public Sub UpdateCmptBlocksDV()
        Dim rowsBlock() As DataRow = RUP.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & TypeStructDataView.BlocksDataView, "УровеньВложения DESC")
        For i As Integer = 0 To rowsBlock.Length - 1
            UpdateCmptBlocksDV(CType(rowsBlock(i), dsSOLBEFEN.ПланыСтрокиRow).Код)
        Next
    End Sub


#End Region


End Class
