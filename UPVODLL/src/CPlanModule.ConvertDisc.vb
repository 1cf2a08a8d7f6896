Imports SOLBEFEN.Global
Imports DevExpress.Spreadsheet
Imports UPVODLL.Constants
Imports SOLBEFEN

Partial Public Class CPlanModule

    ''' <summary>
    ''' For each control type, sums the positive Количество of hours type 1 in ПланыНовыеЧасы for
    ''' this object, with that control's code as the work type and course C. Im takes precedence
    ''' over Ses when both are given.
    ''' </summary>
    Public Function ControlsStringObj_Fact(ByVal vIDObject As Long, ByVal C As Integer, Optional ByVal Im As Integer = 0, Optional ByVal Ses As Integer = 0) As String

        Dim vFilter As String = ""
        Dim vResult As String = ""
        Dim vCount As Integer

        Try
            For Each vControl As CControlType In RUP.Plan.ControlsColl
                ' Null course, semester and session values compare as 0 through IsNull. Im picks a
                ' semester with no session; Ses picks a session; with neither, only session-0
                ' hours count.
                If Im > 0 Then
                    vFilter = vFilter & " And IsNull(Курс,0)=" & C & " And IsNull(Семестр,0)=" & Im & " And IsNull(Сессия,0)=0"
                ElseIf Ses > 0 Then
                    vFilter = vFilter & " And IsNull(Курс,0)=" & C & " And IsNull(Сессия,0)=" & Ses
                Else
                    vFilter = vFilter & " And IsNull(Курс,0)=" & C & " And IsNull(Сессия,0)=0"
                End If

                ' Compute returns DBNull when no row matches, so the result goes through
                ' GetValueIsDBNull before it becomes a count.
                vCount = GetValueIsDBNull(RUP.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & vIDObject & " And КодВидаРаботы=" & vControl.Code & " And КодТипаЧасов=" & 1 & vFilter & " And IsNull(Количество,0)>0"))

                If vCount <> 0 Then
                    ' Names are space-separated, and a count other than 1 is appended in brackets.
                    ' For example, sums 1 and 2 for short names A and B give "A B(2)".
                    vResult = vResult & If(vResult <> "", " ", "") & vControl.ExtShortName
                    vResult &= If(vCount <> 1, "(" & vCount & ")", "")
                End If
            Next
        Catch ex As Exception

        End Try

        ' The Catch is empty, so an exception returns whatever was built before it.
        Return vResult

    End Function

#Region "Заголовок и дисциплина"

    ''' <summary>
    ''' Returns False only when the row is rejected: a header or KP row, a row at the deepest level,
    ''' or a row with an empty name. It returns True otherwise, even when the user answers No.
    ''' </summary>
    Public Function ConvertToMainDisc(ByRef vRow As DataRow) As Boolean

        Dim vIDPr As Integer
        Dim vID As Integer
        Dim vLevelNum As Integer
        Dim vTypeObject As Integer

        Dim vrowpPr As dsSOLBEFEN.ПланыСтрокиRow

        ' Looked up before any change; it may be Nothing, which is checked before mirroring.
        vrowpPr = CType(RUP.PlanDS.ПланыСтроки.Rows.Find(vRow("ID")), dsSOLBEFEN.ПланыСтрокиRow)

        ' ID, parent, level and the original type are captured before TypeObject is overwritten.
        ' The refresh calls and AddNewEmptyRow below need the pre-conversion values.
        vID = vRow("ID")
        vIDPr = GetValueIsDBNull(vRow("IDParent"))
        vLevelNum = vRow("LevelNum")
        vTypeObject = vRow("TypeObject")

        If vRow("TypeObject") = TypeObject.Zagolovok Or vRow("TypeObject") = TypeObject.KP Then
            MsgBox("Перейдите в строку дисциплины!", MsgBoxStyle.Exclamation, "Предупреждение")
            Return False
        End If

        'Проверка на максимальный уровень индекса
        If vRow("LevelNum") = RUP.CountLevel Then
            MsgBox("Не возможно преобразовать дисциплину в заголовок!", MsgBoxStyle.Exclamation, "Предупреждение")
            Return False
        End If

        'Проверка, что в строке есть существующая дисциплина
        If vRow("Name") = "" Then
            MsgBox("Перейдите в строку существующей дисциплины!", MsgBoxStyle.Exclamation, "Предупреждение")
            Return False
        End If

        If MsgBox("Вы действительно хотите преобразовать дисциплину """ & vRow("Name") & """ в заголовок разделов?", MsgBoxStyle.YesNo, "Предупреждение") = MsgBoxResult.Yes Then
            vRow("TypeObject") = TypeObject.Zagolovok

            vRow("TypePr") = DBNull.Value

            ' A new index is generated only outside the Redact index view. In every case,
            ' ДисциплинаКод then receives whatever Index the row holds.
            If GetValueIsDBNull(CType(RUP.PlanParamRow, DataRow)("TypeViewIndex")) <> TypeViewIndex.Redact Then
                vRow("Index") = RUP.ModulPlan.NewIndex(vRow("ID"), vRow("LevelNum"), True)
            End If
            vRow("Level") = DBNull.Value
            vRow("Subject") = DBNull.Value

            If vrowpPr IsNot Nothing Then
                vrowpPr.ТипОбъекта = TypeObject.Zagolovok
                vrowpPr("ВидПрактики") = DBNull.Value
                vrowpPr("КодКафедры") = DBNull.Value
                vrowpPr("ДисциплинаКод") = vRow("Index")
                vrowpPr("Уровень") = DBNull.Value
                vrowpPr("ПредметнаяОбласть") = DBNull.Value
            End If


            'Обновление ЗЕТ
            Call FillRowNullInfo(vID, vLevelNum)
            'Обновление пререквизит и постреквизит
            If vLevelNum > 1 Then Call FillRowInfo(vIDPr, vLevelNum - 1, False)

            'Добавление строки, чтобы разделить на семестры и сессии если надо будет
            AddNewEmptyRow(vID, vLevelNum + 1, vTypeObject, VidObject.disc, vRow("IsPhizk"))

            ' Tells later code that the competence distribution must be recalculated.
            RUP.needToUpdateCmpt_DistrCmpt = True

        End If

        Return True

    End Function

    ''' <summary>
    ''' Reverse of ConvertToMainDisc: deletes the header's children on the next level and gives the
    ''' row the children's type. It does nothing unless the row is a header.
    ''' </summary>
    Public Sub ConvertToDisc(ByRef vRow As DataRow)

        Dim vID As Integer
        Dim vTypeObject As Integer = 0
        Dim rowpPr As dsSOLBEFEN.ПланыСтрокиRow
        rowpPr = CType(RUP.PlanDS.ПланыСтроки.Rows.Find(vRow("ID")), dsSOLBEFEN.ПланыСтрокиRow)

        Try

            vID = vRow("ID")

            If vRow("TypeObject") = TypeObject.Zagolovok Then


                'Получение типа дочерних дисциплин
                For Each rowChild In Me(vRow("LevelNum") + 1).Select("IDParent=" & vID.ToString)
                    ' The first child sets the type. A later child with a different type replaces
                    ' it unless the current type is KR or KP. For example, children Disc then Work
                    ' give Work, while KR then Disc keep KR.
                    If vTypeObject = 0 Then
                        vTypeObject = rowChild("TypeObject")
                    Else
                        If vTypeObject <> rowChild("TypeObject") And vTypeObject <> TypeObject.KR And vTypeObject <> TypeObject.KP Then
                            vTypeObject = rowChild("TypeObject")
                        End If
                    End If
                Next
                ' No children leaves the type at 0, and types without a case (such as KP) leave
                ' TypeName empty, so the question then names no target.
                Dim TypeName As String = ""
                Select Case vTypeObject
                    Case TypeObject.Disc : TypeName = "в обычную дисциплину"
                    Case TypeObject.Work : TypeName = "в обычную практику"
                    Case TypeObject.KR : TypeName = "в обычный контроль"
                    Case TypeObject.GIA : TypeName = "просто в ГИА"
                End Select

                If MsgBox("Вы действительно хотите преобразовать заголовок " & """" & vRow("Name") & """" & TypeName & "?", MsgBoxStyle.YesNo, "Предупреждение") = MsgBoxResult.Yes Then

                    ' Select returns an array, so deleting rows while looping is allowed. If no
                    ' ПланыСтроки row is found, the exception is ignored and the grid row is still
                    ' deleted.
                    For Each rowChild In Me(vRow("LevelNum") + 1).Select("IDParent=" & vID.ToString)
                        Try
                            RUP.PlanDS.ПланыСтроки.FindByКод(rowChild("ID")).Delete()
                        Catch ex As Exception

                        End Try
                        rowChild.Delete()
                    Next

                    ' With no children this writes 0 as the type.
                    vRow("TypeObject") = vTypeObject

                    'Диаолог для выбора типа практик, если надо
                    If vRow("TypeObject") = TypeObject.Work And (RUP.EduBak Or RUP.EduMag Or RUP.EduSpec) And RUP.OST >= 3.5 Or vRow("TypeObject") = TypeObject.GIA And RUP.DetailGiA Then
                        ' And binds tighter than Or here, so the dialog opens for Work rows in
                        ' FGOS 3.5+ bachelor, master or specialist plans, or for GIA rows when
                        ' DetailGiA is set. TypePr is read after the dialog closes, so whatever
                        ' the dialog leaves in the row is mirrored.
                        Dim DlgTypeWork As New DialogTypePr(RUP, vRow, False)
                        DlgTypeWork.ShowDialog()
                        DlgTypeWork.Dispose()
                    End If

                    If rowpPr IsNot Nothing Then
                        rowpPr.ТипОбъекта = vTypeObject
                        rowpPr("ВидПрактики") = vRow("TypePr")
                        rowpPr("ДисциплинаКод") = vRow("Index")
                    End If

                    RUP.needToUpdateCmpt_DistrCmpt = True

                End If


            Else

                ' Any non-header row ends here without changes.
                MsgBox("Перейдите в строку заголовка!", MsgBoxStyle.Exclamation, "Предупреждение")

            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Свойства: без ЗЕТ или Физкультура"

    ''' <summary>
    ''' Toggles IsWithoutZET. Non-Disc/KR rows are rejected unless the plan is asAspFGT2022, and
    ''' block rows are always rejected. The per-term ZET columns are numbered (j-1)*CountI+i, so
    ''' with CountI=2, course 2 term 1 is ZET3.
    ''' </summary>
    Public Sub ConvertToWithoutZET(ByRef vRow As DataRow)

        If vRow("TypeObject") <> TypeObject.Disc AndAlso vRow("TypeObject") <> TypeObject.KR AndAlso Not fRUP.asAspFGT2022 Then
            MsgBox("Перейдите в строку обычной дисциплины.", MsgBoxStyle.Exclamation, "Предупреждение")
            Return
        End If
        If vRow("VidObject") = VidObject.Block Then
            MsgBox("Перейдите в строку выбранной дисциплины в блоке.", MsgBoxStyle.Exclamation, "Предупреждение")
            Return
        End If

        ' Switching on zeroes the expert ZET, hours-per-ZET and every term's ZET, and pushes each
        ' zero through UpdateZET. In FGOS 3.5+ bachelor and specialist plans it also marks the row
        ' as physical education.
        If Not vRow("IsWithoutZET") Then

            vRow("ZETExp") = SetValueIsDBNull(0)
            vRow("HinZET") = SetValueIsDBNull(0)

            'Обновление ЗЕТ
            For j = 1 To fParentPlan.CountC
                For i = 1 To fParentPlan.CountI
                    vRow("ZET" & ((j - 1) * fParentPlan.CountI + i).ToString) = SetValueIsDBNull(0)
                    UpdateZET(vRow("ID"), 0, j, i)
                Next i
            Next j

            vRow("IsWithoutZET") = True
            If RUP.OST >= 3.5 And (RUP.EduBak Or RUP.EduSpec) Then vRow("IsPhizk") = True
        Else

            ' Switching off restores HinZET from the norms and recomputes each term's ZET as
            ' ЧасовИтого divided by HinZET, using the ZETExc precision. For example, 108 hours at
            ' 36 per ZET gives 3.
            vRow("IsWithoutZET") = False
            If RUP.OST >= 3.5 And (RUP.EduBak Or RUP.EduSpec) Then vRow("IsPhizk") = False

            vRow("HinZET") = RUP.Norms.HInZet

            For j = 1 To fParentPlan.CountC
                For i = 1 To fParentPlan.CountI
                    vRow("ZET" & ((j - 1) * fParentPlan.CountI + i).ToString) = SetValueIsDBNull(GetSngValueWithExc(CType(GetValueIsDBNull(vRow("ЧасовИтого" & ((j - 1) * fParentPlan.CountI + i).ToString)) / vRow("HinZET"), Single), RUP.Norms.ZETExc))
                    FillImestrItogHours(vRow("ID"), vRow("LevelNum"), j, i)
                    UpdateZET(vRow("ID"), GetValueIsDBNull(vRow("ZET" & ((j - 1) * fParentPlan.CountI + i).ToString)), j, i)
                Next i
            Next j


            FillItogHours(vRow("ID"), vRow("LevelNum"))
            FillItogHoursPereatt(vRow("ID"), vRow("LevelNum"))

        End If

        ' Runs after either branch so that the expert and actual ZET totals match the new state.
        UpdateZETExp(vRow("ID"), GetValueIsDBNull(vRow("ZETExp")))
        UpdateZETFact(vRow("ID"), GetValueIsDBNull(vRow("ZETFact")))

        ' Nested rows also refresh the parent header's expert ZET and its per-term rows.
        If vRow("LevelNum") > 1 Then
            FillZETExpert(vRow("IDParent"), vRow("LevelNum") - 1, False)

            'Обновление всех строк разделов (там где резмещены дочерние дисциплины)
            'Если сама дисциплина находится в разделе
            FillZETAllImestrs(vRow("IDParent"), vRow("LevelNum") - 1)

            'Обновление Без ЗЕТ и Занятия по физкультуре для дочерних строк заголовка
            'и подсчёт суммы нагрузки для заголовка
            If vRow("VidObject") <> VidObject.disc Then
                ' Rows that are not plain disciplines pass their flags to their siblings under the
                ' same parent. Siblings without ZET get a null HinZET, and non-empty siblings have
                ' their attestation rebuilt by FillAltDisc.
                For Each _r As DataRow In Me(vRow("LevelNum")).Select("IDParent=" & vRow("IDParent") & " And ID<>" & vRow("ID"))
                    _r("IsWithoutZET") = vRow("IsWithoutZET")
                    _r("IsPhizk") = vRow("IsPhizk")
                    _r("HinZET") = If(_r("IsWithoutZET"), DBNull.Value, vRow("HinZET"))

                    Try
                        RUP.PlanDS.ПланыСтроки.FindByКод(_r("ID")).СчитатьБезЗЕТ = _r("IsWithoutZET")
                    Catch ex As Exception

                    End Try

                    'Обновление аттестации для альтернативных дисциплин для текущей строки - по чек-боксам не надо, а в остальных случаях надо
                    If _r("IsNotEmpty") Then FillAltDisc(_r, fRUP.PlanParamRow.IsEqualsDV Or Not fRUP.PlanParamRow.IsNotEqualsCtrl,
                                                         fRUP.PlanParamRow.IsEqualsDV Or Not fRUP.PlanParamRow.IsNotEqualsVZ,
                                                         fRUP.PlanParamRow.IsEqualsDV Or Not fRUP.PlanParamRow.IsNotEqualsOther)

                Next
            End If
        End If

        Try
            ' Both fields sit in one Try, so if the first lookup fails the physical-education flag
            ' is not mirrored either.
            RUP.PlanDS.ПланыСтроки.FindByКод(vRow("ID")).СчитатьБезЗЕТ = vRow("IsWithoutZET")
            RUP.PlanDS.ПланыСтроки.FindByКод(vRow("ID")).ПризнакФизкультуры = vRow("IsPhizk")
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Toggles IsPhizk on a discipline or header row. For a header, each Disc child is inverted on
    ''' its own rather than copied from the header. For example, a false header with children true
    ''' and false ends true, with children false and true.
    ''' </summary>
    Public Sub ConvertToPhizk(ByRef vRow As DataRow)

        If vRow("TypeObject") <> TypeObject.Disc And vRow("TypeObject") <> TypeObject.Zagolovok Then
            MsgBox("Перейдите в строку дисциплины.", MsgBoxStyle.Exclamation, "Предупреждение")
            Return
        End If

        If vRow("TypeObject") = TypeObject.Zagolovok Then

            For Each _r As DataRow In vRow.GetChildRows("Children_" & vRow("LevelNum"))
                If _r("TypeObject") = TypeObject.Disc Then
                    _r("IsPhizk") = Not _r("IsPhizk")

                    Try
                        RUP.PlanDS.ПланыСтроки.FindByКод(_r("ID")).ПризнакФизкультуры = _r("IsPhizk")
                    Catch ex As Exception

                    End Try

                End If
            Next

        End If
        ' The header's or discipline's own flag is toggled after its children.
        vRow("IsPhizk") = Not vRow("IsPhizk")

        Try
            RUP.PlanDS.ПланыСтроки.FindByКод(vRow("ID")).ПризнакФизкультуры = vRow("IsPhizk")
        Catch ex As Exception

        End Try


    End Sub

#End Region


End Class
