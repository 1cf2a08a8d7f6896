' Propagates a PzType value chosen in a grid lookup editor across NewTable, and computes a
' shortened study duration from the remaining workload. CreateIndivPlan writes that duration to
' fRUP.MyPlanRow and shows it in the form title. When fRUP.TypeReduce is 2, it then builds the
' individual plan through fRUP.ModulPlan from the same NewTable, so PzType edits made in the grid
' beforehand feed into that build.
Imports SOLBEFEN.Global
Partial Public Class CGDReduceNew

#Region "Поля"
#End Region
    Private Sub edit_list_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles edit_list.EditValueChanged
        Dim valueType As Object = TryCast(sender, DevExpress.XtraEditors.LookUpEdit).EditValue
        Dim hitInfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo
        ' The grid row is found by hit-testing at the editor's own location, so the editor must be
        ' positioned over the row being edited; a miss yields no data row and the handler exits.
        hitInfo = fGrid.CalcHitInfo(TryCast(sender, DevExpress.XtraEditors.LookUpEdit).Location.X, TryCast(sender, DevExpress.XtraEditors.LookUpEdit).Location.Y)
        Dim rowTable As DataRow = fGrid.GetDataRow(hitInfo.RowHandle)
        If rowTable Is Nothing Then Exit Sub
        rowTable("PzType") = valueType
        ' Every other row sharing IDDisc and Imestr, but with a different Number, gets the same
        ' PzType, keeping those rows consistent. ChangePzType is then called only for the edited
        ' row, and only when the value is not DBNull.
        Dim rowsOther As DataRow() = NewTable.Select("IDDisc=" & rowTable("IDDisc") & " and Imestr=" & rowTable("Imestr") & " and Number<>" & rowTable("Number"))

        For i = 0 To rowsOther.Length - 1
            rowsOther(i)("PzType") = rowTable("PzType")
        Next i

        If Not IsDBNull(rowTable("PzType")) Then ChangePzType(rowTable)

    End Sub

    ''' <summary>
    '''   Построение индивидуального плана по новой трудоемкости
    ''' </summary>
    ''' <param name="isFixedDisc">Были ли выбраны дисициплины по фактическим приказам на выпуск</param>
    ''' <remarks> </remarks>
    Public Sub CreateIndivPlan(ByVal isFixedDisc As Boolean)

        ' Already credited workload: the ZETPereatt sum over selected rows with Number=1,
        ' excluding the two folder block types. It is subtracted from the programme total to get
        ' what remains.
        Dim OldTrud As Decimal = Main.GetValueIsDBNull(NewTable.Compute("Sum(ZETPereatt)", "IsSelect AND Number=1 AND TypeObject<>" & TypeObjectRUP.FolderSVBlock & " AND TypeObject<>" & TypeObjectRUP.FolderGYPBlock))

        Dim OOPItog As Decimal = If(fRUP.PlanParamRow.IsOOPItogNull = True, 0, fRUP.PlanParamRow.OOPItog)
        Dim OOPyear As Decimal = If(fRUP.PlanParamRow.IsOOPyearNull = True, 0, fRUP.PlanParamRow.OOPyear)

        ' Remaining workload divided by yearly workload gives years still needed. It is 0 when
        ' OOPyear is null or zero, which leads to the zero-duration warning below.
        Dim KoefOOP As Decimal = If(OOPyear > 0, (OOPItog - OldTrud) / OOPyear, 0)
        Dim NewSY As Integer
        Dim NewSM As Integer
        Dim SrokObyuch As String
        Dim KursMax As Integer
        Dim SemestrMax As Integer
        Dim NedelyMax As Integer
        Dim NedelyVSemestreMax As Integer
        If KoefOOP > 0 Then
            NewSY = CInt(Int(KoefOOP))
            ' Example: KoefOOP 2.3 gives 2 years and Ceiling(0.3*12)=Ceiling(3.6)=4 months.
            ' KoefOOP 2.95 gives Ceiling(11.4)=12, which the carry below turns into 3 years 0
            ' months.
            NewSM = Math.Ceiling((KoefOOP - Int(KoefOOP)) * 12)
            SrokObyuch = ""
            If NewSM = 12 Then
                NewSY += 1
                NewSM = 0
            End If
            If NewSM > 0 Then
                KursMax = Main.GetValueIsDBNull(fRUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(Курс)", "КодВидаДеятельности<>" & CType(GYPSymbol.PredFA_Base, Integer) & " and КодВидаДеятельности<>" & CType(GYPSymbol.ItogovayaPS, Integer)))
                SemestrMax = Main.GetValueIsDBNull(fRUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(Семестр)", "Курс=" & KursMax & " and КодВидаДеятельности<>" & CType(GYPSymbol.PredFA_Base, Integer) & " and КодВидаДеятельности<>" & CType(GYPSymbol.ItogovayaPS, Integer)))
                NedelyMax = Main.GetValueIsDBNull(fRUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & KursMax & " and Семестр=" & SemestrMax & " and КодВидаДеятельности<>" & CType(GYPSymbol.PredFA_Base, Integer)))
                NedelyVSemestreMax = Main.GetValueIsDBNull(fRUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", "Курс=" & KursMax & " and Семестр=" & SemestrMax & " and КодВидаДеятельности=" & CType(GYPSymbol.Ucheb_NajavRabota, Integer)))
                ' If the last classroom-study week of the final semester uses fewer parts than
                ' that week holds, it is not counted as a full study week.
                If Main.GetValueIsDBNull(fRUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(НомерЧастиНедели)", "Курс=" & KursMax & " and Семестр=" & SemestrMax & " and НомерНедели=" & NedelyVSemestreMax & " and КодВидаДеятельности=" & CType(GYPSymbol.Ucheb_NajavRabota, Integer))) < Main.GetValueIsDBNull(fRUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(КоличествоЧастейВНеделе)", "Курс=" & KursMax & " and Семестр=" & SemestrMax & " and НомерНедели=" & NedelyVSemestreMax)) Then NedelyVSemestreMax -= 1
                ' Weeks in the final semester after classroom study ends are converted to months
                ' using 4.354 weeks per month. The larger month count is kept, so the tail of the
                ' schedule is never cut off.
                NewSM = Math.Max(NewSM, Math.Ceiling((NedelyMax - NedelyVSemestreMax) / 4.354))
                If NewSM = 12 Then
                    NewSY += 1
                    NewSM = 0
                End If
            End If
            fRUP.MyPlanRow.СрокОбучения = NewSY
            fRUP.MyPlanRow.СрокОбученияМесяцев = NewSM
            fRUP.MyPlanRow("СрокОбученияДней") = DBNull.Value
            If NewSM > 0 Then
                Dim WeekAll As Integer = 0
                Dim KursMax2 As Integer = Main.GetValueIsDBNull(fRUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(Курс)", "КодВидаДеятельности<>" & CType(GYPSymbol.PredFA_Base, Integer) & " and КодВидаДеятельности<>" & CType(GYPSymbol.ItogovayaPS, Integer)))
                Dim SemestrMax2 As Integer = Main.GetValueIsDBNull(fRUP.PlanDS.ПланыГрафикиЯчейки.Compute("Max(Семестр)", "Курс=" & KursMax2 & " and КодВидаДеятельности<>" & CType(GYPSymbol.PredFA_Base, Integer) & " and КодВидаДеятельности<>" & CType(GYPSymbol.ItogovayaPS, Integer)))
                Dim cfHSE As Boolean = False
                ' Accumulates distinct non-deleted week numbers semester by semester, starting at
                ' the plan's starting course and semester. It stops as soon as the whole months
                ' covered reach NewSY*12+NewSM, so the stored duration lands on the schedule's
                ' semester boundaries.
                For curs = fRUP.MyPlanRow.КурсНачалаОбуч To KursMax2
                    For sem = If(curs = fRUP.MyPlanRow.КурсНачалаОбуч, fRUP.MyPlanRow.СеместрНачалаОбуч, 1) To If(curs < KursMax2, fRUP.CountI, SemestrMax2)
                        WeekAll += fRUP.PlanDS.ПланыГрафикиЯчейки.Where(Function(r) _
                                                 r.RowState <> DataRowState.Deleted AndAlso _
                                                 r("Курс") = curs AndAlso _
                                                 r("Семестр") = sem AndAlso _
                                                 r("КодВидаДеятельности") <> GYPSymbol.PredFA_Base) _
                                                 .Select(Function(r) r("НомерНедели")).Distinct.Count

                        If Int(WeekAll / 4.354) >= NewSY * 12 + NewSM Then
                            cfHSE = True
                            Exit For
                        End If
                    Next sem
                    If cfHSE Then Exit For
                Next curs
                ' Example: WeekAll 120 gives Int(27.56)=27 months, stored as 2 years with
                ' NewSM2=27-24=3. Months are then Max(NewSM, 3), or 0 if NewSM2 is 0.
                Dim NewSM2 As Integer = Int(WeekAll / 4.354) - Int(WeekAll / 4.354 / 12) * 12
                fRUP.MyPlanRow.СрокОбучения = Int(WeekAll / 4.354 / 12)
                fRUP.MyPlanRow.СрокОбученияМесяцев = If(NewSM2 > 0, Math.Max(NewSM, NewSM2), 0)
            End If
            ' The title text uses NewSY and NewSM, not the values just stored. Year wording: "год"
            ' for 1, "года" for 2–4, "лет" for 0 or 5 and more. Month wording: "месяц" for 1,
            ' "месяца" for 2–4, "месяцев" for 5 and more; 0 months are omitted.
            SrokObyuch = "Минимальный срок обучения составляет " & NewSY & If(NewSY > 1 AndAlso NewSY < 5, " года ", If(NewSY >= 5 OrElse NewSY = 0, " лет ", " год ")) & If(NewSM = 0, "", NewSM & If(NewSM >= 5, " месяцев", If(NewSM > 1, " месяца", " месяц")))
            PDes.Form.TitleSetSrokO("Рекомендуемый срок обучения составляет:", True, True, SrokObyuch)

            If fRUP.TypeReduce = 2 Then
                SrokObyuch = ""
                With fRUP.ModulPlan
                    .ImportInfoFromDetailReduse(NewTable, SrokObyuch)

                    ' These four steps run in this order on fRUP.ModulPlan. Any exception shows
                    ' the message and stack trace and skips the success message, leaving whatever
                    ' earlier steps already changed.
                    Try
                        .CreateIUP(NewTable, isFixedDisc)
                        .ExportInformAboutDisc(fRUP, NewTable)
                        .CreateGYP_IUP()
                        .UpdatePracticesInGYP()

                    Catch ex As Exception
                        MessageBox.Show("Ошибка при построении ИУП: " & vbNewLine & ex.Message & ex.StackTrace, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try

                End With
                MsgBox("План успешно построен!", MsgBoxStyle.OkOnly, "АС 'Учебные планы ВО'")
                Exit Sub
            End If

        Else
            ' Reached when KoefOOP is not positive: the credited workload covers the programme
            ' total, or yearly workload is missing.
            MsgBox("Новый срок обучения - нулевой!", MsgBoxStyle.Exclamation, "Предупреждение")
        End If
    End Sub

End Class
