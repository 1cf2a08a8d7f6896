' Inserts, deletes and creates placeholder rows in the per-level tables this class returns through
' Item, and mirrors each change in the ПланыСтроки table of the plan dataset. InsertRow creates an
' empty row through AddNewEmptyRow, turns it into a filled row at the focused row's position, and
' then renumbers and reindexes the level. DeleteObject removes a filled row, its descendants via
' DeleteChild, and its dataset row. On the way it may promote a sibling to Varinative or move GIA
' data through ChangeParentGIA. The AddNewEmptyRow overloads look up the new row by ID_Object
' right after AddNewObject, so they depend on that field holding the new key. The last functions
' build fragments of DataTable filter expressions for the SPO modes.
Option Strict Off
Option Explicit On

Imports SOLBEFEN
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Partial Public Class CPlanModule

    ''' <summary>
    ''' Works out vTypePart for the new row. For Row or RowVar at level 1 it is the ТипОбъекта of
    ''' the cycle named by IDPart. Deeper down it comes from a sibling under the same IDParent that
    ''' is not a row kind, where the last such sibling visited wins, and otherwise from the cycle.
    ''' Any other object uses its own TypeObject. It stays 0 if nothing is found.
    ''' </summary>
    Public Sub InsertRow(ByVal vFocusedRow As DataRow)
        Dim vOldRow As DataRow
        Dim vNewRow As DataRow
        Dim vRowParant As DataRow = Nothing
        Dim vTypePart As Integer = 0
        If CBln(vFocusedRow("TypeObject") = TypeObject.Row) Or CBln(vFocusedRow("TypeObject") = TypeObject.RowVar) Then
            If vFocusedRow("LevelNum") = 1 Then
                vRowParant = RUP.PlanDS.ПланыЦиклы.FindByКод(CInt(vFocusedRow("IDPart")))
                If Not vRowParant Is Nothing Then
                    vTypePart = vRowParant("ТипОбъекта")
                End If
            Else
                Dim vRows() As DataRow = Me.Item(CInt(vFocusedRow("LevelNum"))).Select("IDParent=" & vFocusedRow("IDParent"))
                Dim vRow As DataRow
                For Each vRow In vRows
                    If vRow("TypeObject") <> TypeObject.Row AndAlso vRow("TypeObject") <> TypeObject.RowVar Then
                        vTypePart = CInt(vRow("TypeObject"))
                    End If
                Next
                If vTypePart = 0 Then
                    vRowParant = RUP.PlanDS.ПланыЦиклы.FindByКод(CInt(vFocusedRow("IDPart")))
                    If Not vRowParant Is Nothing Then
                        vTypePart = vRowParant("ТипОбъекта")
                    End If
                End If
            End If
        Else
            vTypePart = CInt(vFocusedRow("TypeObject"))
        End If

        ' Level 1 rows hang from a cycle and also pass the focused row's profile. Deeper rows hang
        ' from a parent plan row, whose block and profile that overload reads itself. In both
        ' cases a Varinative or Multiselect focus maps to Multiselect, and other kinds are copied
        ' unchanged.
        If vFocusedRow("LevelNum") = 1 Then
            AddNewEmptyRow(0, vFocusedRow("IDPart"), vFocusedRow("LevelNum"), vTypePart, _
                                    If(vFocusedRow("VidObject") = VidObject.Varinative Or vFocusedRow("VidObject") = VidObject.Multiselect, VidObject.Multiselect, vFocusedRow("VidObject")), _
                                     GetValueIsDBNull(vFocusedRow("IDProfil")))
        Else
            AddNewEmptyRow(vFocusedRow("IDParent"), vFocusedRow("LevelNum"), vTypePart, _
                           If(vFocusedRow("VidObject") = VidObject.Varinative Or vFocusedRow("VidObject") = VidObject.Multiselect, VidObject.Multiselect, vFocusedRow("VidObject")))
        End If
        ' Swaps the empty row for a copy: its values go into a fresh row, the original is deleted,
        ' and the copy, which has the same ID key, is then added to the same level table.
        vOldRow = Me.Item(CInt(vFocusedRow("LevelNum"))).Rows.Find(ID_Object)
        vNewRow = Me.Item(CInt(vFocusedRow("LevelNum"))).NewRow
        vNewRow.ItemArray = vOldRow.ItemArray
        vOldRow.Delete()
        Me.Item(CInt(vFocusedRow("LevelNum"))).Rows.Add(vNewRow)
        vNewRow("IsNotEmpty") = True
        vNewRow("Number") = vFocusedRow("Number")
        vNewRow("PNumber") = vFocusedRow("PNumber")
        ' FindByКод returns Nothing when the dataset row is missing, and the resulting exception
        ' is swallowed. The numbers then exist only in the level table.
        Try
            fRUP.PlanDS.ПланыСтроки.FindByКод(CInt(vNewRow("ID"))).Номер = CSng(vNewRow("Number"))
            fRUP.PlanDS.ПланыСтроки.FindByКод(CInt(vNewRow("ID"))).Порядок = CSng(vNewRow("PNumber"))
        Catch ex As Exception
        End Try
        ' A new index is generated for the row unless the plan's TypeViewIndex setting equals
        ' Redact.
        If GetValueIsDBNull(fRUP.PlanParamRow("TypeViewIndex")) <> Constants.TypeViewIndex.Redact Then
            vNewRow("Index") = NewIndex(vNewRow("ID"), vNewRow("LevelNum"), False)
        End If
        ' A focused row without a parent triggers renumbering of its whole block (IDPart).
        ' Otherwise only the children of the parent plan row are renumbered.
        If IsDBNull(vFocusedRow("IDParent")) Then
            UpdateNumberBlockObject(CInt(vFocusedRow("IDPart")), True, False, False, Nothing)
        Else
            UpdateNumberChildObject(fRUP.PlanDS.ПланыСтроки.FindByКод(CInt(vFocusedRow("IDParent"))), Nothing)
        End If
        UpdatePNumberObject()
        SetIndexOfModAndDisc(CInt(vFocusedRow("LevelNum")), False, False)
    End Sub

    ''' <summary>
    ''' Returns False without changing anything for an empty placeholder (IsNotEmpty false) or when
    ''' ChangeParentGIA refuses, and True otherwise. The level and parent ID are read first because
    ''' a deleted DataRow throws when its values are read, and both are still needed after
    ''' vRow.Delete.
    ''' </summary>
    Public Function DeleteObject(ByRef vRow As DataRow) As Boolean
        Dim vRows() As DataRow
        Dim vParentID As Integer
        Dim vLevelNum As Integer
        Dim RowCycle As dsSOLBEFEN.ПланыЦиклыRow = Nothing
        If Not CBln(vRow("IsNotEmpty")) Then
            DeleteObject = False
            Exit Function
        End If
        vLevelNum = vRow("LevelNum")
        vParentID = GetValueIsDBNull(vRow("IDParent"))
        ' At level 1, a GIA row, or a plain row inside a block whose type is GIA, must pass
        ' ChangeParentGIA before anything is removed, so a cancel leaves every table intact.
        If vRow("LevelNum") = 1 Then
            RowCycle = fRUP.PlanDS.ПланыЦиклы.FindByКод(GetValueIsDBNull(vRow("IDBlock")))
            Dim type_Block As Integer = 0
            If Not RowCycle Is Nothing Then
                type_Block = RowCycle.ТипОбъекта
            End If
            If (vRow("TypeObject") = TypeObject.GIA) OrElse (vRow("TypeObject") = TypeObject.Row AndAlso type_Block = TypeObject.GIA) Then
                If Not ChangeParentGIA(RUP.PlanDS.ПланыСтроки.FindByКод(CInt(vRow("ID")))) Then
                    Return False
                End If
            End If
        End If
        ' Only Row and RowVar objects have children here. Their descendants in the next level
        ' tables are removed depth-first by DeleteChild.
        If vRow("TypeObject") = TypeObject.Row OrElse vRow("TypeObject") = TypeObject.RowVar Then
            If vLevelNum < 4 Then
                vRows = Me.Item(vLevelNum + 1).Select("IDParent=" & vRow("ID"))
                For Each RowChild As DataRow In vRows
                    DeleteChild(RowChild)
                Next
            End If
        End If
        ' When the deleted row is the Varinative member of its group and IsMultiselect is false,
        ' the first sibling under the same parent with VidObject Multiselect is promoted to
        ' Varinative. A filled sibling is preferred and an empty one is taken otherwise. The
        ' promoted row's kind and IsSelect go into its dataset row.
        If vRow("VidObject") = VidObject.Varinative AndAlso Not IsMultiselect(vRow) Then
            vRows = Me.Item(vLevelNum).Select("ID<>" & vRow("ID") & " and IDParent=" & GetValueIsDBNull(vRow("IDParent")) & " and IsNotEmpty=true" & " and VidObject=" & VidObject.Multiselect)
            If vRows.Length > 0 Then
                vRows(0)("VidObject") = VidObject.Varinative
                Try
                    With CType(RUP.PlanDS.ПланыСтроки.Rows.Find(vRows(0)("ID")), dsSOLBEFEN.ПланыСтрокиRow)
                        .ВидОбъекта = vRows(0)("VidObject")
                        .СчитатьВПлане = vRows(0)("IsSelect")
                        ' A filled promoted row also passes its selection state down through
                        ' ChangeIsSelectChild when it has rows in its Children_ relation for its
                        ' level.
                        If vRows(0).GetChildRows("Children_" & vRows(0)("LevelNum")).Length > 0 Then
                            ChangeIsSelectChild(vRows(0))
                        End If
                    End With
                Catch ex As Exception
                End Try
            Else
                vRows = Me.Item(vLevelNum).Select("ID<>" & vRow("ID") & " and IDParent=" & GetValueIsDBNull(vRow("IDParent")) & " and VidObject=" & VidObject.Multiselect & " and IsNotEmpty=false")
                If vRows.Length > 0 Then
                    vRows(0)("VidObject") = VidObject.Varinative
                    Try
                        With CType(RUP.PlanDS.ПланыСтроки.Rows.Find(vRows(0)("ID")), dsSOLBEFEN.ПланыСтрокиRow)
                            .ВидОбъекта = vRows(0)("VidObject")
                            .СчитатьВПлане = vRows(0)("IsSelect")
                        End With
                    Catch ex As Exception
                    End Try
                End If
            End If
        End If
        ' UpdateNumberObject gets -1 while the dataset row is still readable, and only then is
        ' that row deleted. Errors here are swallowed, so the level row is deleted regardless.
        Try
            Dim vPlanRow As DataRow = RUP.PlanDS.ПланыСтроки.Rows.Find(vRow("ID"))
            UpdateNumberObject(vPlanRow, -1, Nothing)
            vPlanRow.Delete()
        Catch ex As Exception
        End Try
        vRow.Delete()
        ' The parent sits one level up, and FillRowInfo refreshes it from the parent ID saved
        ' before the delete.
        If vLevelNum > 1 Then
            FillRowInfo(vParentID, vLevelNum - 1, False)
        End If
        Return True
    End Function
    ''' <summary>
    ''' Depth-first removal: rows in RUP.ModulPlan at the next level whose IDParent equals this
    ''' row's ID are deleted before the row itself. A row at RUP.CountLevel has no deeper table, so
    ''' it is deleted directly.
    ''' </summary>
    Private Sub DeleteChild(ByVal vRow As DataRow)
        Dim vRows() As DataRow

        If vRow("LevelNum") < RUP.CountLevel Then
            vRows = RUP.ModulPlan.Item(vRow("LevelNum") + 1).Select("IDParent=" & vRow("ID"))
            If vRows.Length > 0 Then
                For Each row As DataRow In vRows
                    DeleteChild(row)
                Next
            End If
            vRow.Delete()
        Else
            vRow.Delete()
        End If
    End Sub

    Private Function ChangeParentGIA(ByVal vRow As dsSOLBEFEN.ПланыСтрокиRow) As Boolean
        ''''''''''''''''''''''
        '   Меняет родителя для строки ГИА с модуля на цикл. Это надо, если удаляется модуль со строкой ГИА,
        ' а не целый цикл
        ''''''''''''''''''''''
        Dim ParentGIA As dsSOLBEFEN.ПланыСтрокиRow = RUP.Diplom.GetGIARow(0, 0)
        ' With no GIA row at all there is nothing to move, and deletion may continue.
        If ParentGIA Is Nothing Then
            Return True
        End If
        Dim ParentNew As dsSOLBEFEN.ПланыСтрокиRow = Nothing
        ' Only the current GIA row needs handling. If GetGIARow finds a replacement, the data
        ' moves there through MoveData. If there is none, the user confirms losing the GIA data,
        ' and Cancel returns False, which stops DeleteObject. Both continuing paths set
        ' needToUpdateGIA.
        If vRow.Код = ParentGIA.Код Then
            ParentNew = RUP.Diplom.GetGIARow(0, ParentGIA.Код)
            If ParentNew Is Nothing Then
                If MessageBox.Show("При удалении строки ГИА информация по ВКР и гос. экзамену из вкладки ГИА сохранена не будет. Удалить строку?", "Подтвердите операцию", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Cancel Then
                    Return False
                Else
                    fRUP.needToUpdateGIA = True
                    Return True
                End If
            End If
            RUP.Diplom.MoveData(ParentGIA, ParentNew)
            fRUP.needToUpdateGIA = True
        Else
            Return True
        End If
        Return True
    End Function

    ''' <summary>
    ''' Recreates a slot shaped like vRow, with the same parent, part, profile, type, kind and
    ''' level. Unlike the other overloads it passes False where they pass True, and it does not set
    ''' IsNotEmpty or TypePr afterwards.
    ''' </summary>
    Overloads Sub AddNewEmptyRow(ByVal vRow As DataRow)
        Dim vIDParent As Integer
        Dim IDProfil As Long
        Dim vPartID As Integer
        vIDParent = GetValueIsDBNull(vRow("IDParent"))
        vPartID = GetValueIsDBNull(vRow("IDPart"))
        IDProfil = GetValueIsDBNull(vRow("IDProfil"))
        AddNewObject(vIDParent, vPartID, CInt(IDProfil), RUP.MyPlanRow.Код, vRow("TypeObject"), vRow("VidObject"), vRow("LevelNum"), "", False, 0, 0)
    End Sub

    ''' <summary>
    ''' Overload with the parent and part given directly, which InsertRow uses at level 1. The new
    ''' row is found through ID_Object and marked empty. For discipline rows TypePr is then set from
    ''' RUP.OST and RUP.EduForm.
    ''' </summary>
    Overloads Sub AddNewEmptyRow(ByVal vIdParentM As Integer, ByVal vPartID As Integer, ByVal vLevelNum As Integer, ByVal vTypeObj As Integer, _
                                  ByVal vVidObj As Integer, Optional ByVal vIDProfil As Integer = 0, Optional ByVal vMultiSelect As Int32 = 0, _
                                 Optional ByVal vTypePr As Integer = 0)
        Dim vTable As DataTable
        Dim vRow As DataRow
        vTable = Me.Item(vLevelNum)
        AddNewObject(vIdParentM, vPartID, vIDProfil, RUP.MyPlanRow.Код, vTypeObj, vVidObj, vLevelNum, "", True, vTypePr, vMultiSelect)
        vRow = vTable.Rows.Find(ID_Object)
        vRow("IsNotEmpty") = False
        If vTypeObj = CNs.TO_Disc Then
            ' From OST 3.5 the form code decides. Codes 5, 6, 8 and 9 set nothing. Code 7 checks
            ' the block codes. Code 4 acts only at level 1. Codes 1–3, 10–13 and 105 get CN_UPP,
            ' and other codes set nothing. Below 3.5, TypePr is copied from the part cycle's
            ' СтарыйКод.
            If RUP.OST >= 3.5 Then
                Select Case RUP.EduForm
                    Case 5, 6, 8, 9
                    Case 7 'если в асприне тип практики скопировался то по умолчанию ставим обычную пр, как было раньше
                        Dim vRowCycle As dsSOLBEFEN.ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.FindByКод(CInt(vRow("IDBlock")))
                        Dim vRowParent As dsSOLBEFEN.ПланыЦиклыRow = Nothing
                        If Not vRowCycle Is Nothing AndAlso Not vRowCycle.IsКодРодителяNull Then
                            vRowParent = RUP.PlanDS.ПланыЦиклы.FindByКод(vRowCycle.КодРодителя)
                        End If
                        ' CN_UyPr is chosen when the block's СтарыйКод is one of three codes, or,
                        ' with asAspFGT2022, when the block is a PartModule under a parent whose
                        ' СтарыйКод is Asp.CMD_2022. AndAlso binds tighter than OrElse, so the
                        ' last five tests form a single alternative.
                        If GetValueIsDBNull(vRowCycle("СтарыйКод")) = CNs.CNPD_16 _
                                OrElse GetValueIsDBNull(vRowCycle("СтарыйКод")) = CNs.CNPD_16_m _
                                OrElse GetValueIsDBNull(vRowCycle("СтарыйКод")) = CNs.CNPD_19_m _
                                OrElse RUP.asAspFGT2022 AndAlso Not vRowParent Is Nothing AndAlso Not vRowParent.IsСтарыйКодNull AndAlso vRowParent.СтарыйКод = Global.SOLBEFEN.[Global].Asp.CMD_2022 AndAlso Not vRowCycle.IsТипОбъектаNull AndAlso vRowCycle.ТипОбъекта = Global.SOLBEFEN.[Global].TypeObject.PartModule Then
                            vRow("TypePr") = CNs.CN_UyPr
                        Else
                            vRow("TypePr") = CNs.CN_UPP
                        End If
                    Case 4
                        '24.01.2023
                        If vLevelNum = 1 Then
                            ' OST exactly 4.5 sets only Index to "*". Any other OST from 3.5 up
                            ' also sets TypePr to CNUP and Index to "ПДП*".
                            If RUP.OST = 4.5 Then
                                vRow("Index") = "*"
                            Else
                                vRow("TypePr") = CNs.CNUP
                                vRow("Index") = "ПДП*"
                            End If
                        End If
                    Case 1, 2, 3, 10, 11, 12, 13, 105
                        vRow("TypePr") = CNs.CN_UPP
                End Select
            Else
                Dim vRowCycle As dsSOLBEFEN.ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.FindByКод(CInt(vRow("IDPart")))
                vRow("TypePr") = vRowCycle("СтарыйКод") ' для обновлённого плана.
            End If
        End If
        ' GIA rows in DetailGiA mode get TypePr 15 unless a nonzero vTypePr was passed, in which
        ' case that value is kept.
        If vTypeObj = TypeObject.GIA AndAlso RUP.DetailGiA Then
            vRow("TypePr") = If(vTypePr = 0, 15, vTypePr)
        End If
    End Sub

    ''' <summary>
    ''' Overload for rows under an existing plan row. КодБлока and КодООП are read from the parent's
    ''' ПланыСтроки row, so vIdParentM must be present there. The discipline branch tests EduAsp and
    ''' EduAssist instead of a form number, and every other form gets CN_UPP.
    ''' </summary>
    Overloads Sub AddNewEmptyRow(ByVal vIdParentM As Long, ByVal vLevelNum As Integer, _
                                                   ByVal vTypeObj As Integer, ByVal vVidObj As Integer, _
                                                   Optional ByVal vIsPhizk As Boolean = False, Optional ByVal vMultiSelect As Int32 = 0, Optional ByVal vTypePr As Integer = 0)

        Dim vTable As DataTable
        Dim vRow As DataRow
        vTable = Me.Item(vLevelNum)
        Dim vRowPrent As DataRow = RUP.PlanDS.ПланыСтроки.Rows.Find(vIdParentM)
        AddNewObject(vIdParentM, CInt(GetValueIsDBNull(vRowPrent("КодБлока"))), CInt(GetValueIsDBNull(vRowPrent("КодООП"))), RUP.MyPlanRow.Код, vTypeObj, vVidObj, vLevelNum, "", True, vTypePr, vMultiSelect)
        vRow = vTable.Rows.Find(ID_Object)
        vRow("IsNotEmpty") = False
        vRow = vTable.Rows.Find(ID_Object)
        If vTypeObj = CNs.TO_Disc Then
            If RUP.OST >= 3.5 Then
                If RUP.EduAsp Then
                    Dim vRowCycle As dsSOLBEFEN.ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.FindByКод(CInt(vRow("IDBlock")))
                    Dim vRowParent As dsSOLBEFEN.ПланыЦиклыRow = Nothing
                    If Not vRowCycle Is Nothing AndAlso Not vRowCycle.IsКодРодителяNull Then
                        vRowParent = RUP.PlanDS.ПланыЦиклы.FindByКод(vRowCycle.КодРодителя)
                    End If
                    If GetValueIsDBNull(vRowCycle("СтарыйКод")) = CNs.CNPD_16 _
                            OrElse GetValueIsDBNull(vRowCycle("СтарыйКод")) = CNs.CNPD_16_m _
                            OrElse GetValueIsDBNull(vRowCycle("СтарыйКод")) = CNs.CNPD_19_m _
                            OrElse RUP.asAspFGT2022 AndAlso Not vRowParent Is Nothing AndAlso Not vRowParent.IsСтарыйКодNull AndAlso vRowParent.СтарыйКод = Global.SOLBEFEN.[Global].Asp.CMD_2022 AndAlso Not vRowCycle.IsТипОбъектаNull AndAlso vRowCycle.ТипОбъекта = Global.SOLBEFEN.[Global].TypeObject.PartModule Then

                        vRow("TypePr") = CNs.CN_UyPr
                    Else
                        vRow("TypePr") = CNs.CN_UPP
                    End If
                ElseIf RUP.EduAssist Then
                    Dim vRowCycle As dsSOLBEFEN.ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.FindByКод(CInt(vRow("IDPart")))
                    vRow("TypePr") = vRowCycle("СтарыйКод")
                Else
                    vRow("TypePr") = CNs.CN_UPP
                End If
            Else
                Dim vRowCycle As dsSOLBEFEN.ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.FindByКод(CInt(vRow("IDPart")))
                vRow("TypePr") = vRowCycle("СтарыйКод")
            End If
        End If
        If vTypeObj = TypeObject.GIA AndAlso RUP.DetailGiA Then
            vRow("TypePr") = If(vTypePr = 0, 15, vTypePr)
        End If
    End Sub

    ''' <summary>
    ''' Removes one empty placeholder under the given parent, matched by IDPart at level 1 and by
    ''' IDParent deeper. Its ПланыСтроки row goes first if present, then the level row. Remove drops
    ''' rows outright instead of marking them deleted. Exit Sub stops after the first match, so two
    ''' empty rows under parent 12 take two calls.
    ''' </summary>
    Sub DeleteEmptyDiscPr(ByVal vDTable As DataTable, ByVal vParentID As Long, ByVal vLevelNum As Integer)
        Dim vRow As DataRow
        Dim vRows() As DataRow
        Dim vRow2 As dsSOLBEFEN.ПланыСтрокиRow
        vRows = vDTable.Select(If(vLevelNum = 1, "IDPart=", "IDParent=") & CStr(vParentID) & " and IsNotEmpty=false")
        If Not vRows Is Nothing Then
            For Each vRow In vRows
                If Not CBln(vRow("IsNotEmpty")) Then
                    vRow2 = RUP.PlanDS.ПланыСтроки.FindByКод(CInt(vRow("ID")))
                    If Not vRow2 Is Nothing Then RUP.PlanDS.ПланыСтроки.RemoveПланыСтрокиRow(vRow2)
                    vDTable.Rows.Remove(vRow)
                    Exit Sub
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns "" outside the EduSPO3p and EduSPO3pp modes. Otherwise it returns a fragment
    ''' starting with " and " for appending to an existing filter. WithoutGIA excludes GIA rows.
    ''' Discipline rows are excluded too, except that with YPrWithTO those whose TypePr is CNYP are
    ''' kept.
    ''' </summary>
    Public Function GetSPO3pFilter(Optional ByVal WithoutGIA As Boolean = False, Optional isVar As Boolean = False) As String
        isVar = False
        If Not (fRUP.EduSPO3p OrElse fRUP.EduSPO3pp) Then
            Return ""
        End If
        Return (If(WithoutGIA,
               " and TypeObject <> " & CStr(CNs.TO_GiA), "")) _
             & (If(isVar, "", If(Not fRUP.YPrWithTO, " and TypeObject <> " & CStr(CNs.TO_Disc) _
             , " and (TypeObject <> " & CStr(CNs.TO_Disc) & " or TypePr = " & CStr(CNs.CNYP) & ")")))
    End Function

    ''' <summary>
    ''' With spoTotalWithoutOP set and GetBlocksInOO returning IDs 3 and 7, field "IDBlock" yields "
    ''' AND IDBlock NOT IN (3,7)". An empty ID list or the setting being off yields "", leaving the
    ''' caller's filter unchanged.
    ''' </summary>
    Public Function GetSPOTotalWithoutOPFilter(ByVal field As String) As String
        If fRUP.Settings.spoTotalWithoutOP Then
            Dim ids As Integer() = GetBlocksInOO()
            If ids.Length > 0 Then
                Return " AND " & field & " NOT IN (" & String.Join(",", ids) & ")"
            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Selects discipline rows, the reverse of GetSPO3pFilter's exclusion. Outside the SPO modes it
    ''' returns the standalone condition "1 &lt;&gt; 1", which matches nothing. Inside them it
    ''' returns a fragment starting with " and ": all discipline rows with YPrWithTO, otherwise only
    ''' those whose TypePr is not CNYP.
    ''' </summary>
    Public Function GetSPO3pFilterPr() As String
        If Not (fRUP.EduSPO3p OrElse fRUP.EduSPO3pp) Then
            Return "1 <> 1"
        End If
        Return If(Not fRUP.YPrWithTO, " and (TypeObject = " & CStr(CNs.TO_Disc) & " and TypePr <> " & CStr(CNs.CNYP) & ")" _
        , " and TypeObject = " & CStr(CNs.TO_Disc))
    End Function

End Class
