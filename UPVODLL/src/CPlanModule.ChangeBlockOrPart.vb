' Keeps a row set, split by nesting level, in step with the plan's ПланыСтроки and ПланыЦиклы
' tables when a row's part, ZET values or hours per ZET change. ChangeZETExp, ChangeHinZET and
' ChangeZETPereatt copy the edited value into the ПланыСтроки row with the same ID, then recompute
' totals through the Fill methods for the row and, where called, its parent level. For discipline
' rows under manual distribution, the value is also pushed to sibling rows with the same IDParent,
' and each sibling goes through the same method again. ChangeBlockOrPart also walks child
' ПланыСтроки rows recursively so that their part and КодООП follow the parent.
Imports SOLBEFEN
Imports SOLBEFEN.[Global]

Partial Public Class CPlanModule

    '10.08.2017
#Region "Изменение блока или части в плане и в строке плана"
    ''' <summary>
    ''' Applies a changed IDPart to a view row: sets IDProfil and IDBlock from the plan and the
    ''' part, then writes the part and profile into the matching ПланыСтроки row and its children.
    ''' </summary>
    Public Sub ChangeBlockOrPart(row As DataRow)
        Dim rowPart As dsSOLBEFEN.ПланыЦиклыRow, RpsObj As dsSOLBEFEN.ПланыСтрокиRow
        ' RpsObj is Nothing when no stored row has this ID, and then every write-back below is
        ' skipped.
        RpsObj = RUP.PlanDS.ПланыСтроки.FindByКод(CInt(row("ID")))

        ' Rows at levels 1 to 3 get the plan's КодООП first. A Факультатив part then replaces it
        ' with КодАктивногоООП.
        If row("LevelNum") < 4 Then row("IDProfil") = RUP.MyPlanRow("КодООП")

        rowPart = RUP.PlanDS.ПланыЦиклы.FindByКод(CInt(row("IDPart")))


        If Not rowPart.IsКодРодителяNull Then row("IDBlock") = rowPart.КодРодителя
        If rowPart.ТипБлока = TypesBlock.Факультатив Then row("IDProfil") = RUP.MyPlanRow("КодАктивногоООП")
        If RpsObj IsNot Nothing Then
            RpsObj("КодБлока") = row("IDPart")
            RpsObj("КодООП") = row("IDProfil")
            ' Only control-form and Block rows carry child rows that must follow the new part.
            If RpsObj.ТипОбъекта = TypeObject.Форма_по_тек_контролю_и_ГИА Or RpsObj.ТипОбъекта = TypeObject.Block Then
                ' The view row's edit is committed before the recursion edits the view rows of the
                ' children.
                row.EndEdit()
                ChangeBlockOrPartInChildren(RpsObj)

            End If
        End If

        ' Дисциплина, Практика and Block_УПК rows keep their type. Any other row takes its type
        ' from the new part.
        If row("TypeObject") <> TypeObject.Дисциплина And row("TypeObject") <> TypeObject.Практика And row("TypeObject") <> TypeObject.Block_УПК Then
            rowPart = RUP.PlanDS.ПланыЦиклы.FindByКод(CInt(row("IDPart")))
            If rowPart IsNot Nothing Then
                ' A part of type Block gives the row type 2. Any other part type is copied
                ' unchanged.
                row("TypeObject") = If(rowPart.ТипОбъекта = TypeObject.Block, 2, rowPart.ТипОбъекта)
                Select Case GetValueIsDBNull(row("TypeObject"))
                    Case TypeObject.Практика
                        ' For a practice, TypePr falls back to ОБУЧНИЕЛУЧЕБНАЯ_ПРАКТИКА when it is
                        ' empty or is one of the two final kinds.
                        If row.IsNull("TypePr") OrElse (row("TypePr") = CNs.ИТОГОВАЯ_ГОСУДАРСТВЕННАЯ_АТТЕСТАЦИЯ Or row("TypePr") = CNs.ПРЕДДИПЛОМНАЯ_ПРАКТИКА) Then row("TypePr") = CNs.ОБУЧНИЕЛУЧЕБНАЯ_ПРАКТИКА
                        row("IsPhizk") = False
                        row("IsWithoutZET") = False
                    Case TypeObject.Block_УПК
                        ' For Block_УПК, TypePr is forced to ИТОГОВАЯ_ГОСУДАРСТВЕННАЯ_АТТЕСТАЦИЯ
                        ' unless it already holds one of the two final kinds.
                        If row.IsNull("TypePr") OrElse (row("TypePr") <> CNs.ИТОГОВАЯ_ГОСУДАРСТВЕННАЯ_АТТЕСТАЦИЯ And row("TypePr") <> CNs.ПРЕДДИПЛОМНАЯ_ПРАКТИКА) Then row("TypePr") = CNs.ИТОГОВАЯ_ГОСУДАРСТВЕННАЯ_АТТЕСТАЦИЯ
                        row("IsDiff") = False
                        row("IsPhizk") = False
                        row("IsWithoutZET") = False
                    ' Other types carry no practice kind, so the practice flags are reset.
                    Case Else
                        row("TypePr") = DBNull.Value
                        row("IsDiff") = False
                        row("IsNotStandartWeek") = False
                End Select

            End If
            ' Mirrors the re-derived type and practice fields into the stored row so that both
            ' stay equal.
            If RpsObj IsNot Nothing Then
                RpsObj("КодБлока") = row("IDPart")
                RpsObj("КодООП") = row("IDProfil")
                RpsObj.ТипОбъекта = row("TypeObject")

                RpsObj("ВидПрактики") = row("TypePr")
                RpsObj("РассредПрактика") = row("IsDiff")
                RpsObj("НестандартНедПрактики") = row("IsNotStandartWeek")
                RpsObj("ПризнакФизкультуры") = row("IsPhizk")
                RpsObj("СчитатьБезЗЕТ") = row("IsWithoutZET")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Depth-first walk over the child rows of RowObj. Each child takes RowObj's КодБлока and
    ''' КодООП and then passes them on to its own children.
    ''' </summary>
    Private Sub ChangeBlockOrPartInChildren(RowObj As dsSOLBEFEN.ПланыСтрокиRow)
        Dim rowPart As dsSOLBEFEN.ПланыЦиклыRow
        Dim rowList() As DataRow, row As dsSOLBEFEN.ПланыСтрокиRow

        rowPart = RUP.PlanDS.ПланыЦиклы.FindByКод(CInt(GetValueIsDBNull(RowObj!КодБлока)))

        For Each row In RowObj.GetПланыСтрокиRows
            ' Finds the view row for this child in the table for the child's nesting level.
            rowList = Item(row.УровеньВложения).Select("ID = " & row.Код)

            For Each r As DataRow In rowList
                ' Only view rows at levels 1 to 3 show IDPart and IDBlock.
                If row.УровеньВложения < 4 Then
                    r("IDPart") = RowObj!КодБлока
                    If Not rowPart.IsКодРодителяNull Then r("IDBlock") = rowPart.КодРодителя
                End If
                row!КодБлока = RowObj!КодБлока
                ' Only the first matching view row is handled. If none matches, the child's
                ' КодБлока is left unchanged, but КодООП is still set.
                Exit For
            Next
            row!КодООП = RowObj!КодООП
            ChangeBlockOrPartInChildren(row)
        Next
    End Sub
#End Region

#Region "30.05.2019"
    ''' <summary>
    ''' Stores an edited expert ZET value, recomputes ЧасовПоЗЕТ and total hours, and spreads the
    ''' value to equal-sibling disciplines before recomputing the parent's ZET.
    ''' </summary>
    Public Sub ChangeZETExp(row As DataRow)
        Dim rowPr As DataRow = (Me.RUP.PlanDS.ПланыСтроки.Rows.Find(row("ID")))
        If row IsNot Nothing Then

            Dim IDParent As Long = GetValueIsDBNull(row("IDParent"))
            Dim level As Integer = row("LevelNum")


            ' The value is normalised through SetValueIsDBNull before it is copied anywhere.
            row("ZETExp") = SetValueIsDBNull(row("ZETExp"))

            If rowPr IsNot Nothing Then
                rowPr("ТрудоемкостьКредитов") = row("ZETExp")
                ' ЧасовПоЗЕТ = ZET × hours per ZET. For example, 3 ZET at 36 gives 108. Rows
                ' counted without ZET use HoursItogo instead.
                If Not row("IsWithoutZET") Then
                    rowPr("ЧасовПоЗЕТ") = GetValueIsDBNull(row("ZETExp")) * GetValueIsDBNull(row("HinZET"))
                Else
                    rowPr("ЧасовПоЗЕТ") = row("HoursItogo")
                End If
            End If


            FillItogHours(row("ID"), level)

            ' Applies only to disciplines under manual distribution when the plan's
            ' IsNotEqualsOther is off and the row is neither multiselect nor a non-equal elective.
            If row("VidObject") = VidObject.Дисциплина AndAlso
                Not GetValueIsDBNull(fRUP.PlanParamRow("IsNotEqualsOther")) AndAlso Not IsMultiselect(row) AndAlso Not IsDVnotEquals(row) AndAlso
                GetValueIsDBNull(row("PzType")) = PzType.Ручное_распределение Then
                Dim rowList() As DataRow = Item(level).Select("ID<>" & row("ID") &
                                                            " and IDParent=" & IDParent & " and IsNotEmpty=true AND TypeObject <> " & TypeObject.Block)

                For Each r As DataRow In rowList


                    ' The equality check ends the mutual recursion: a sibling called back finds
                    ' the row that started it already equal and skips it.
                    If Object.Equals(r("ZETExp"), row("ZETExp")) Then Continue For
                    r("ZETExp") = row("ZETExp")
                    ChangeZETExp(r)

                Next
            End If
            ' The parent one level up re-sums its expert ZET. Top-level rows and control-form rows
            ' have no such parent total.
            If level > 1 And row("VidObject") <> VidObject.Код_по_ФГОС_или_Форма_контроля Then FillZETExpert(CInt(IDParent), level - 1, False)
        End If
    End Sub

    ''' <summary>
    ''' Stores a new hours-per-ZET value, recomputes ЧасовПоЗЕТ and, for non-empty rows, all hour
    ''' totals and the remaining hours to study.
    ''' </summary>
    Public Sub ChangeHinZET(row As DataRow)
        Dim rowPr As dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.FindByКод(CInt(row("ID")))
        If row IsNot Nothing Then

            Dim IDParent As Long = GetValueIsDBNull(row("IDParent"))
            Dim level As Integer = row("LevelNum")


            If rowPr IsNot Nothing Then
                rowPr.ЧасовВЗЕТ = row("HinZET")
                rowPr("ЧасовПоЗЕТ") = GetValueIsDBNull(row("ZETExp")) * GetValueIsDBNull(row("HinZET"))
            End If


            If row("IsNotEmpty") Then
                FillItogHours(row("ID"), level)

                FillItogHoursPereatt(row("ID"), level)

                FillItogHoursAllIm(row("ID"), level, False)
                If rowPr IsNot Nothing Then
                    ' HPlanItogo is read only after the Fill calls above have recomputed it.
                    rowPr!ЧасовПоПлану = row("HPlanItogo")
                    UpdateHoursOstIzuchAll(rowPr)
                End If


                If row("VidObject") = VidObject.Дисциплина AndAlso
                                Not GetValueIsDBNull(fRUP.PlanParamRow("IsNotEqualsOther")) AndAlso
                                    Not IsMultiselect(row) AndAlso Not IsDVnotEquals(row) AndAlso
                                     GetValueIsDBNull(row("PzType")) = PzType.Ручное_распределение Then

                    Dim rowList() As DataRow = Item(level).Select("ID<>" & row("ID") &
                                                        " and IDParent=" & IDParent &
                                                        " and IsNotEmpty=true AND TypeObject <> " & TypeObject.Block)

                    For Each r As DataRow In rowList
                        If Object.Equals(r("HinZET"), row("HinZET")) Then Continue For
                        r("HinZET") = row("HinZET")
                        ChangeHinZET(r)
                    Next

                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Resets every level's rows to the norm hours per ZET, level 1 first, and reruns ChangeHinZET
    ''' on each row.
    ''' </summary>
    Public Sub ChangeHinZETGlobal()
        Dim c As Integer = RUP.CountLevel
        For i As Integer = 1 To c

            For Each _row As DataRow In Item(i).Rows
                ' Control forms, Block rows and rows marked as physical education keep their own
                ' value.
                If _row("TypeObject") = TypeObject.Форма_по_тек_контролю_и_ГИА Or _row("TypeObject") = TypeObject.Block Or _row("IsPhizk") Then Continue For
                _row("HinZET") = RUP.Norms.HInZet
                ChangeHinZET(_row)
            Next
        Next

    End Sub
    ''' <summary>
    ''' Same flow as ChangeZETExp for the ZET value counted by re-attestation. It updates ЗЕТизучено
    ''' and the re-attestation totals.
    ''' </summary>
    Public Sub ChangeZETPereatt(row As DataRow)
        Dim rowPr As DataRow = (Me.RUP.PlanDS.ПланыСтроки.Rows.Find(row("ID")))
        If row IsNot Nothing Then

            Dim IDParent As Long = GetValueIsDBNull(row("IDParent"))
            Dim level As Integer = row("LevelNum")


            row("ZETPereatt") = SetValueIsDBNull(row("ZETPereatt"))
            If rowPr IsNot Nothing Then rowPr("ЗЕТизучено") = row("ZETPereatt")

            FillItogHoursPereatt(row("ID"), level)
            If row("VidObject") = VidObject.Дисциплина AndAlso
                            Not GetValueIsDBNull(fRUP.PlanParamRow("IsNotEqualsOther")) AndAlso
                            Not IsMultiselect(row) AndAlso Not IsDVnotEquals(row) AndAlso
                             GetValueIsDBNull(row("PzType")) = PzType.Ручное_распределение Then

                Dim rowList() As DataRow = Item(level).Select("ID<>" & row("ID") &
                                                            " and IDParent=" & IDParent &
                                                            " and IsNotEmpty=true AND TypeObject <> " & TypeObject.Block)

                For Each r As DataRow In rowList
                    If Object.Equals(r("ZETPereatt"), row("ZETPereatt")) Then Continue For
                    r("ZETPereatt") = row("ZETPereatt")
                    ChangeZETPereatt(r)
                Next

            End If


            ' Re-sums the parent's re-attestation ZET one level up, under the same conditions as
            ' in ChangeZETExp.
            If level > 1 And row("VidObject") <> VidObject.Код_по_ФГОС_или_Форма_контроля Then FillZETPereatt(CInt(IDParent), level - 1, False)
        End If
    End Sub
#End Region

End Class
