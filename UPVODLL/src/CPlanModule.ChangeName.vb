' Handles an edit of the Name cell of a row in one of this object's level tables (Me.Item(level))
' and keeps the plan dataset in step with it. After the name is normalised and IsRusHistory and
' possibly IDProfil are set, the path taken depends on the object type, on the row's IsNotEmpty
' flag (held in isPhizk) and on whether the name is empty. Modules and blocks are checked and
' saved at once. A row not yet marked IsNotEmpty is numbered, typed, possibly sent through a
' dialog, and gets a fresh empty row added after it. A renamed filled row updates its ПланыСтроки
' twin, and an emptied filled row is deleted after confirmation.
Imports SOLBEFEN
Imports SOLBEFEN.Global

Partial Public Class CPlanModule
#Region "Процедуры"
    ''' <summary>
    ''' Процедура, которая выполняет все проверки при изменении наименование блока, модуля, дисциплины, практики.
    ''' </summary>
    Public Sub ChangeName(ByVal vGrid As Object, ByVal row As DataRow, ByVal vFocusedRowHandle As Integer)
        Dim idProfil As Long = 0

        Dim idModParent As Integer

        Dim nameObj As String
        Dim oldName As String
        Dim lvlNum As Integer
        ' Stays Nothing for level-1 rows; the branches below read Nothing as "no parent".
        Dim RowParent As DataRow = Nothing
        Dim rowPC As dsSOLBEFEN.ПланыЦиклыRow = Nothing

        Dim idModule As Integer
        idModule = CInt(row.Item("ID"))

        idModParent = GetValueIsDBNull(row.Item("IDParent"))

        lvlNum = row.Item("LevelNum")
        If lvlNum > 1 Then
            ' Parent rows live in the table one level up and are found by primary key IDParent.
            RowParent = Me.Item(lvlNum - 1).Rows.Find(idModParent)
        End If

        Dim isPhizk As Boolean
        ' The value is captured before the new-row branch sets IsNotEmpty to True, so that branch
        ' does not also trigger the later branch for filled rows in the same call.
        isPhizk = row.Item("IsNotEmpty")

        ' The name is trimmed and stripped of line breaks and tabs only when working offline or
        ' when NameFromList returns False; otherwise it is kept as entered.
        If Constants.OfflineDB OrElse NameFromList() = False Then
            row.Item("Name") = STrim(CStr(row.Item("Name").ToString))
            row.Item("Name") = row.Item("Name").Replace(vbCrLf, "").Replace(vbTab, "") 'убираем все переносы строки
        End If
        nameObj = CStr(row.Item("Name"))
        ' The comparison ignores case and spaces, so "История  России" becomes "историяроссии" and
        ' sets IsRusHistory to True.
        row.Item("IsRusHistory") = (LCase(Replace(nameObj, " ", "")) = "историяроссии")

        oldName = row("Name", DataRowVersion.Current).Trim(New Char() {" "c, ControlChars.Cr, ControlChars.Lf, ControlChars.Tab, ControlChars.Cr})

        Try
            ' Profile assignment applies only to rows not yet marked IsNotEmpty whose ПланыЦиклы
            ' row, found by IDPart, has ТипБлока 3. Any exception raised here is swallowed and the
            ' method continues.
            rowPC = DirectCast(fRUP.PlanDS.ПланыЦиклы.Rows.Find(row("IDPart")), dsSOLBEFEN.ПланыЦиклыRow)
            If Not rowPC Is Nothing Then
                If Not isPhizk Then
                    If Not rowPC.IsТипБлокаNull AndAlso rowPC.ТипБлока = 3 Then
                        idProfil = CLng(GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")))
                        ' A row with no parent, or whose parent is not a block and carries the
                        ' plan's КодООП as IDProfil, takes КодАктивногоООП; otherwise it inherits
                        ' the parent's IDProfil.
                        If RowParent Is Nothing OrElse (GetValueIsDBNull(RowParent.Item("IDProfil")) = GetValueIsDBNull(RUP.MyPlanRow("КодООП")) AndAlso RowParent.Item("TypeObject") <> TypeObject.cBlock) Then
                            row.Item("IDProfil") = SetValueIsDBNull(idProfil)
                        Else
                            row.Item("IDProfil") = RowParent.Item("IDProfil")
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

        ' Modules and blocks only need a non-empty name. They are saved to ПланыОбъекты,
        ' spell-checked and committed, and skip all the numbering and row creation below.
        If row.Item("TypeObject") = TypeObject.cMod Or row.Item("TypeObject") = TypeObject.cBlock Then
            If nameObj = "" Then
                MsgBox("Название " & If(row.Item("TypeObject") = TypeObject.cMod, "модуля", "блока") & " не может быть пустой строкой!", MsgBoxStyle.Exclamation, "Предупреждение")
                row.Item("Name") = oldName
                ' The row's position in its level table is turned into a grid handle so that focus
                ' returns to the rejected cell.
                vGrid.FocusedRowHandle = TryCast(vGrid, DevExpress.XtraGrid.Views.Grid.GridView).GetRowHandle(Me.Item(lvlNum).Rows.IndexOf(row))
                vGrid.FocusedColumn = vGrid.Columns("Name")
                vGrid.Focus()
                Exit Sub
            End If
            UpdateRowTable_ПланыОбъекты(row)
            RUP.needToUpdateCmpt_DistrCmpt = True
            row.Item("IsOrphoError") = HasOrphoError(nameObj)
            row.EndEdit()
            Return
        End If

        ' An emptied GIA row that is already filled gets the default name back instead of reaching
        ' the deletion branch at the end.
        If isPhizk AndAlso row.Item("TypeObject") = TypeObject.cGIA AndAlso nameObj = "" Then
            MsgBox("Название ГИА не может быть пустой строкой!", MsgBoxStyle.Exclamation, "Предупреждение")
            row.Item("Name") = "Государственная итоговая аттестация"
            vGrid.FocusedRowHandle = vFocusedRowHandle
            vGrid.FocusedColumn = vGrid.Columns("Name")
            vGrid.Focus()
            Exit Sub
        End If

        ' New-row path: the first name typed into a row not yet marked IsNotEmpty turns it into a
        ' real item numbered after its siblings.
        If Not isPhizk And nameObj <> "" Then
            Dim Number_MAX As Integer
            ' Siblings are top-level rows of the same block (КодБлока = IDPart, no parent) or rows
            ' sharing КодРодителя, limited by DefFilterOOPCode. Blocks are excluded unless
            ' FlagNotAutoSortIndex is set. If the highest sibling Номер is 4, the row gets 5.
            Number_MAX = GetValueIsDBNull(fRUP.PlanDS.ПланыСтроки.Compute("Max(Номер)", _
                                                If(GetValueIsDBNull(row.Item("IDParent")) = 0, "КодБлока=" & row.Item("IDPart") & " and IsNull(КодРодителя,0)=0", _
                                                "IsNull(КодРодителя,0)=" & GetValueIsDBNull(row.Item("IDParent"))) & _
                                                If(GetValueIsDBNull(RUP.PlanParamRow("FlagNotAutoSortIndex")), "", " and ТипОбъекта<>" & TypeObject.cBlock) & " and " & fRUP.DefFilterOOPCode("КодООП", 0))) + 1

            Dim tPr As Integer = 0
            row.Item("Number") = Number_MAX
            row.Item("IsNotEmpty") = True

            If row.Item("TypeObject") = TypeObject.cGIA And RUP.EduOrd Then
                row.Item("TypePr") = CNs.tpgiaosvo
            End If
            If row.Item("TypeObject") = TypeObject.cGIA And RUP.EduInt Then
                row.Item("TypePr") = CNs.tpgiaspo
            End If

            If Not row.Item("isWithoutZET") Then
                ' HinZET is 200 when fRUP.OST is 3 and the row's own IsPhizk column is true;
                ' otherwise it takes the norm value. Rows flagged isWithoutZET keep their value.
                row("HinZET") = If(fRUP.OST = 3 And row("IsPhizk"), 200, fRUP.Norms.HInZet)
            End If

            ' tPr is passed on only for detailed GIA rows of kind cAttestation or cFLA, so the new
            ' empty row receives the same TypePr.
            If row.Item("TypeObject") = TypeObject.cGIA AndAlso RUP.DetailGiA Then
                If row.Item("VidObject") = VidObject.cAttestation OrElse row.Item("VidObject") = VidObject.cFLA Then
                    tPr = GetValueIsDBNull(row("TypePr"))
                End If
            End If

            ' An empty row of the same type is added under the same parent, with cAttestation
            ' turned into cFLA. Level-1 rows also pass IDPart and the plan's КодООП; deeper rows
            ' pass IsPhizk.
            If lvlNum = 1 Then
                Me.AddNewEmptyRow(idModParent, row("IDPart"), lvlNum, row("TypeObject"), _
                                  If(row("VidObject") = VidObject.cAttestation Or row("VidObject") = VidObject.cFLA, VidObject.cFLA, row("VidObject")), _
                                  GetValueIsDBNull(fRUP.MyPlanRow("КодООП")), _
                                  vTypePr:=tPr)
            Else
                Me.AddNewEmptyRow(idModParent, lvlNum, row("TypeObject"), If(row("VidObject") = VidObject.cAttestation Or row("VidObject") = VidObject.cFLA, VidObject.cFLA, row("VidObject")), row("IsPhizk"), )
            End If

            ' AndAlso binds tighter than OrElse. The dialog therefore opens for practices in the
            ' listed education kinds with RUP.OST at least 3.5, or for detailed GIA rows not of
            ' kind cFLA.
            If row.Item("TypeObject") = TypeObject.cPract AndAlso _
                        ((RUP.EduBak OrElse RUP.EduMag OrElse RUP.EduSpec OrElse RUP.EduDPO) AndAlso RUP.OST >= 3.5) _
                    OrElse row.Item("TypeObject") = TypeObject.cGIA AndAlso _
                    RUP.DetailGiA AndAlso row.Item("VidObject") <> VidObject.cFLA Then 'диалог выбора вида ГИА или вида практики
                Dim f As New DialogTypePr(RUP, row, False)
                f.ShowDialog()
                f.Dispose()
            ElseIf RUP.EduSPO_NPO Then '_________СПО
                ' In SPO plans, rows in a cycle with ТипБлока 4 get the dialog in its True mode
                ' only below level 1 or when RUP.OST is 4.5, and only when the parent is absent or
                ' not a block.
                If Not rowPC Is Nothing AndAlso Not rowPC.IsТипБлокаNull AndAlso rowPC.ТипБлока = 4 Then 'блок Практики 
                    Dim fDPrPS As DialogTypePr = Nothing
                    If lvlNum > 1 OrElse RUP.OST = 4.5 Then
                        If RowParent Is Nothing OrElse RowParent.Item("TypeObject") <> TypeObject.cBlock Then
                            fDPrPS = New DialogTypePr(RUP, row, True)
                            fDPrPS.ShowDialog()
                            fDPrPS.Dispose()
                        End If
                    End If
                    ' When FlagNotAutoSortIndex is off, the row is renumbered among comparable
                    ' siblings, and those at or after its new number are shifted down.
                    If Not GetValueIsDBNull(RUP.PlanParamRow("FlagNotAutoSortIndex")) AndAlso row.Item("TypeObject") <> TypeObject.cDiscMod Then '---Выделение модуля
                        Dim ex_where As String = ""

                        ' Disciplines compare only with disciplines. Practices exclude cDiscMod
                        ' rows and, unless their TypePr is CNs.tppr, also exclude rows whose
                        ' ВидПрактики is CNs.tppr.
                        Select Case GetValueIsDBNull(row("TypeObject"))
                            Case TypeObject.cDisc
                                ex_where = " and ТипОбъекта = " & row("TypeObject")
                            Case TypeObject.cPract
                                If GetValueIsDBNull(row("TypePr")) = CNs.tppr Then
                                    ex_where = " and ТипОбъекта <> " & TypeObject.cDiscMod
                                Else
                                    ex_where = " and ТипОбъекта <> " & TypeObject.cDiscMod & " AND ISNULL(ВидПрактики, 0) <> " & CNs.tppr
                                End If
                        End Select

                        ' Uses the same sibling filter as above, but always excludes blocks and
                        ' this row itself and adds ex_where.
                        Number_MAX = GetValueIsDBNull(fRUP.PlanDS.ПланыСтроки.Compute("Max(Номер)", _
                                                If(GetValueIsDBNull(row.Item("IDParent")) = 0, "КодБлока=" & row.Item("IDPart"), _
                                                "IsNull(КодРодителя,0)=" & GetValueIsDBNull(row.Item("IDParent"))) & _
                                                " and ТипОбъекта<>" & TypeObject.cBlock & ex_where & _
                                                " and Код <> " & row("ID") & " and " & fRUP.DefFilterOOPCode("КодООП", 0))) + 1

                        row.Item("Number") = Number_MAX
                        ' Level-table siblings at or after the new number are renumbered in Number
                        ' order: if the row gets 3 and siblings hold 3 and 4, they become 4 and 5.
                        ' Each new number is copied to Номер in the matching ПланыСтроки row.
                        Dim CurRows() As DataRow = row.Table.Select( _
                                        If(GetValueIsDBNull(row.Item("IDParent")) = 0, "IDPart=" & row.Item("IDPart"), _
                                            "IsNull(IDParent,0)=" & GetValueIsDBNull(row.Item("IDParent"))) & _
                                            " and TypeObject<>" & TypeObject.cBlock & _
                                            " and Number >= " & row.Item("Number") & _
                                            " and ID <> " & row("ID"), "Number")
                        For Each r As DataRow In CurRows
                            Number_MAX = Number_MAX + 1
                            r.Item("Number") = Number_MAX
                            Dim rp As dsSOLBEFEN.ПланыСтрокиRow
                            rp = DirectCast(RUP.PlanDS.ПланыСтроки.Rows.Find(r("ID")), dsSOLBEFEN.ПланыСтрокиRow)
                            If Not rp Is Nothing Then
                                rp("Номер") = r("Number")
                            End If
                        Next
                    End If

                    ' For cDiscMod rows, a one-entry column collection is built from the first
                    ' control column and handed to UpdateControlMod. It carries the semester
                    ' chosen in the SPO dialog, or Nothing when no dialog was shown.
                    If row.Item("TypeObject") = TypeObject.cDiscMod Then
                        Dim col As New Collection
                        Dim ColCntrl As CColumn = Me.ColumnsCntrColl(1)
                        If Not ColCntrl Is Nothing Then
                            Dim TempCol As New CColumn(ColCntrl.ID, ColCntrl.FullName, ColCntrl.Name, If(Not fDPrPS Is Nothing, fDPrPS.GetSelSem.ToString, Nothing), ColCntrl.IsMain, ColCntrl.IsVisible)
                            col.Add(TempCol, ColCntrl.ID.ToString)
                            UpdateControlMod(row, col)
                        End If
                    End If
                ElseIf Not rowPC Is Nothing AndAlso Not rowPC.IsСтарыйКодNull AndAlso rowPC.СтарыйКод = 72 Then 'Дипломная практика
                    row("TypePr") = CNs.tppddplom 'ИГА (ДП)
                ElseIf row.Item("TypeObject") = TypeObject.cGIA Then
                    If RUP.DetailGiA AndAlso row.Item("VidObject") <> VidObject.cFLA Then 'диалог выбора вида ГИА или вида практики
                        Dim f As New DialogTypePr(RUP, row, False)
                        f.ShowDialog()
                        f.Dispose()
                    Else
                        row("TypePr") = DBNull.Value
                    End If
                End If
            Else
                ' Other plan kinds give a practice that has no TypePr the default CNs.tppr.
                If row.Item("TypeObject") = TypeObject.cPract And IsDBNull(row.Item("TypePr")) Then
                    row("TypePr") = CNs.tppr
                ElseIf row.Item("TypeObject") = TypeObject.cGIA Then
                End If
            End If
            ' With the type settings final, the row gets a new Index, is saved to ПланыОбъекты and
            ' is spell-checked again.
            row.Item("Index") = NewIndex(row.Item("ID"), row.Item("LevelNum"))
            UpdateRowTable_ПланыОбъекты(row)
            row.Item("IsOrphoError") = HasOrphoError(row("Name").ToString)
            ' cFLA rows that are not modules, under a parent with Multiselect 0 and DVnotEquals
            ' set, are passed to FillAltDisc. Each of its three flags is True when IsEqualsDV is
            ' set or the matching IsNotEquals setting is off.
            If row.Item("VidObject") = VidObject.cFLA AndAlso row.Item("TypeObject") <> TypeObject.cMod AndAlso Not RowParent Is Nothing Then
                If (GetValueIsDBNull(RowParent.Item("Multiselect")) = 0 AndAlso Not GetValueIsDBNull(RowParent.Item("DVnotEquals"))) Then
                    FillAltDisc(row, fRUP.PlanParamRow.IsEqualsDV Or Not fRUP.PlanParamRow.IsNotEqualsCtrl, _
                                                 fRUP.PlanParamRow.IsEqualsDV Or Not fRUP.PlanParamRow.IsNotEqualsVZ, _
                                                 fRUP.PlanParamRow.IsEqualsDV Or Not fRUP.PlanParamRow.IsNotEqualsOther)
                End If
            End If

            RUP.needToUpdateCmpt_DistrCmpt = True
            RUP.needToUpdatePNumber = True

            Dim rps As dsSOLBEFEN.ПланыСтрокиRow
            ' Number propagation through UpdateNumberObject runs only if the ПланыСтроки row
            ' already exists.
            rps = DirectCast(fRUP.PlanDS.ПланыСтроки.Rows.Find(row("ID")), dsSOLBEFEN.ПланыСтрокиRow)
            If Not rps Is Nothing Then
                UpdateNumberObject(rps, 1)
            End If
        End If

        ' Renaming a filled row only updates its ПланыСтроки twin: Дисциплина takes the name and
        ' ВидПрактики the current TypePr. The dialog opens only while ВидПрактики is still empty,
        ' and DPO is not among the education kinds checked here.
        If isPhizk And nameObj <> "" Then
            Dim RowStr As dsSOLBEFEN.ПланыСтрокиRow
            RowStr = DirectCast(fRUP.PlanDS.ПланыСтроки.Rows.Find(row("ID")), dsSOLBEFEN.ПланыСтрокиRow)
            If Not RowStr Is Nothing Then
                If row.Item("TypeObject") = TypeObject.cPract AndAlso _
                        ((RUP.EduBak OrElse RUP.EduMag OrElse RUP.EduSpec) AndAlso RUP.OST >= 3.5) _
                    OrElse row.Item("TypeObject") = TypeObject.cGIA AndAlso _
                    RUP.DetailGiA AndAlso row.Item("VidObject") <> VidObject.cFLA Then 'диалог выбора вида ГИА или вида практики
                    If RowStr.IsВидПрактикиNull Then
                        Dim f As New DialogTypePr(RUP, row, False)
                        f.ShowDialog()
                        f.Dispose()
                    End If
                End If
                RowStr("Дисциплина") = nameObj
                RowStr("ВидПрактики") = row.Item("TypePr")
                row.Item("IsOrphoError") = HasOrphoError(nameObj)
                RUP.needToUpdateCmpt_DistrCmpt = True
            End If

        End If

        ' Emptying a filled row asks whether to delete it. On Yes, both the ПланыСтроки row and
        ' the level-table row are deleted, the parent's info is refreshed, and indexes at this
        ' level are rebuilt. On No, CancelEdit restores the row.
        If isPhizk And nameObj = "" Then
            Dim msgBxText = ""
            Select Case row.Item("TypeObject")
                Case TypeObject.cDisc
                    msgBxText = "Вы действительно хотите удалить дисциплину """ & oldName & """?"
                Case TypeObject.cPract
                    msgBxText = "Вы действительно хотите удалить практику """ & oldName & """?"
            End Select
            If MsgBox(msgBxText, MsgBoxStyle.YesNo, "Предупреждение") = MsgBoxResult.Yes Then
                Dim RowStr As dsSOLBEFEN.ПланыСтрокиRow
                RowStr = DirectCast(fRUP.PlanDS.ПланыСтроки.Rows.Find(row("ID")), dsSOLBEFEN.ПланыСтрокиRow)
                If Not RowStr Is Nothing Then
                    RowStr.Delete()
                End If
                row.Delete()
                If lvlNum > 1 Then
                    FillRowInfo(idModParent, lvlNum - 1)
                End If
                SetIndexOfModAndDisc(lvlNum)
                RUP.needToUpdateCmpt_DistrCmpt = True
            Else
                row.CancelEdit()
            End If
        End If
    End Sub
#End Region
End Class
