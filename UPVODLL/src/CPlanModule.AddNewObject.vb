' Adds rows to the plan's row table (ПланыСтроки) and works with the per-level module tables
' Me(level). AddNewObject fills a new plan row with inherited flags, a generated name and the next
' sibling number, then stores its key in ID_Object and in either ID_Module or ID_Disc.
' AddNewModInTable creates a module through AddNewEmptyRow, reads it back by ID_Module and adds
' placeholder rows. AddModulesForVD builds one module per selected activity kind inside the
' complex block that GetOrCreateComplexBlock finds or creates, and the parameterless overload then
' renumbers the block.
Imports System.Data
Imports System.Windows.Forms
Imports SOLBEFEN.Global
Imports SOLBEFEN.MDBCommon
Imports SOLBEFEN.MysqlCommon
Imports System.Data.OleDb
Imports DevExpress.XtraSpreadsheet.Model
Imports System.Collections.Generic

Partial Public Class CPlanModule

#Region " List"
    'Функция добавления строки в указанную таблицу
    'vParentID - Код родительского объекта,
    'vBlockID - Код блока
    'vIDProfil - Код Профиля
    'vTypeObject - Тип добавляемой строки
    'vVidObject - Вид добавляемой строки - 1 - Дисциплина, 2 модуль по выбору.
    Public Sub AddNewObject(ByVal vParentID As Long, _
                         ByVal vBlockID As Integer, _
                        ByVal vIDProfil As Integer, _
                        ByVal vPlanID As Integer, _
                          ByVal vTypeObject As Integer, _
                          ByVal vVidObject As Integer, _
                          ByVal vLevelNum As Integer, _
                          ByVal vName As String, _
                          ByVal IsImportRow As Boolean, _
                          Optional ByVal vVidPr As Integer = 0, _
                          Optional ByVal vMultiSelect As Integer = 0)

        ' The parent row is looked up only below level 1, so a level-1 row gets no КодРодителя and
        ' is numbered among the block's top-level rows.
        Dim ObjectNum As Integer
        Dim NewName As String = ""
        Dim ParentRow As DataRow
        If vLevelNum > 1 Then
            ParentRow = RUP.PlanDS.ПланыСтроки.Rows.Find(vParentID)
        Else
            ParentRow = Nothing
        End If

        ' BlockRow is used below without a null check, so vBlockID must name an existing
        ' ПланыЦиклы row; a missing block raises an exception when the flags are copied.
        Dim BlockRow As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.Rows.Find(vBlockID)

        Dim NewRow As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = RUP.PlanDS.ПланыСтроки.NewRow
        With NewRow
            If ParentRow IsNot Nothing Then
                .Item("КодРодителя") = Main.SetValueIsDBNull(vParentID)
            End If
            .Item("КодБлока") = Main.SetValueIsDBNull(vBlockID)
            .Item("КодООП") = Main.SetValueIsDBNull(vIDProfil)
            .Item("КодПлана") = Main.SetValueIsDBNull(vPlanID)
            .Item("УровеньВложения") = vLevelNum
            .Item("ТипОбъекта") = vTypeObject
            .Item("ВидОбъекта") = vVidObject
            .Item("ВидПрактики") = If(vVidPr = 0, DBNull.Value, vVidPr)
            .Item("РассредПрактика") = False
            .Item("НестандартНедПрактики") = False
            .Item("ПризнакФизкультуры") = BlockRow.Item("Физкультура")
            ' A row is marked Факультатив if its block is marked Факультативы or its parent is
            ' already Факультатив, so the flag passes down the nesting.
            .Item("Факультатив") = BlockRow.Item("Факультативы") OrElse (ParentRow IsNot Nothing AndAlso ParentRow("Факультатив"))
            .Item("СчитатьБезЗЕТ") = RUP.IsWithoutZE
            .Item("НеСчитатьКонтроль") = False
            .Item("ЗаСчетПолевых") = False
            .Multiselect = vMultiSelect

            ' For kind 3, СчитатьВПлане is cleared. If any existing row under the same parent has
            ' СчитатьБезЗЕТ set, the new row gets it too, and when RUP.OST is at least 3.5 in an
            ' EduBak or EduSpec plan it is also marked ПризнакФизкультуры.
            If vVidObject = 3 Then
                .Item("СчитатьВПлане") = False
                If RUP.PlanDS.ПланыСтроки.Select("КодРодителя=" & CType(vParentID, String) & " and СчитатьБезЗЕТ=true").Length > 0 Then
                    .Item("СчитатьБезЗЕТ") = True
                    If RUP.OST >= 3.5 AndAlso (RUP.EduBak OrElse RUP.EduSpec) Then
                        .Item("ПризнакФизкультуры") = True
                    End If
                End If
            ElseIf vLevelNum > 1 AndAlso ParentRow IsNot Nothing Then
                .Item("СчитатьВПлане") = ParentRow("СчитатьВПлане")
            Else
                .Item("СчитатьВПлане") = True
            End If

            If vName = "" Then
                ' Without an explicit name, a sequential default is built from how many rows of
                ' the same sort already exist. For types other than Father or DV the name stays
                ' empty, and the else-branch further down then leaves Номер unset.
                Select Case vTypeObject
                    Case TypeObject.Father
                        If vVidObject = VidObject.objBaseModule Or vVidObject = VidObject.objProfilModule Then
                            ' Base and profile modules are counted across the whole table, not per
                            ' block, so with two existing ones the new row is named "Модуль по
                            ' выбору 3".
                            ObjectNum = CType(RUP.PlanDS.ПланыСтроки.Compute("Count(Код)", "ТипОбъекта=" & CType(TypeObject.Father, String) & " and (ВидОбъекта=" & CType(VidObject.objBaseModule, String) & " or ВидОбъекта=" & CType(VidObject.objProfilModule, String) & ")"), Integer)
                            NewName = "Модуль по выбору " & CType(ObjectNum + 1, String)
                        Else
                            ObjectNum = CType(RUP.PlanDS.ПланыСтроки.Compute("Count(Код)", "ТипОбъекта= " & CType(TypeObject.Father, String) & " And ВидОбъекта = " & CType(VidObject.objDiscipline, String)), Integer)
                            NewName = "Модуль " & CType(ObjectNum + 1, String)
                        End If
                    Case TypeObject.DV

                        ' The index prefix depends only on whether the plan parameter TypeIndexDV
                        ' is 0. With two DV rows already in the block and TypeIndexDV = 0 and
                        ' TypeNameVB = 0, the name becomes "Дисциплины (модули) по выбору 3
                        ' (ДВ.3)".
                        Dim Equip As String = If(GetValueIsDBNull(RUP.PlanParamRow("TypeIndexDV")) = 0, "ДВ.", "ДЭ.")
                        If BlockRow IsNot Nothing Then
                            ObjectNum = CType(RUP.PlanDS.ПланыСтроки.Compute("Count(Код)", "КодБлока= " & CType(vBlockID, String) & " and ТипОбъекта=" & CType(TypeObject.DV, String)), Integer)
                            NewName = If(RUP.Settings.TypeNameVB = 0, "Дисциплины (модули) по выбору ", "Элективные дисциплины (модули) ") & (ObjectNum + 1).ToString & " (" & Equip & (ObjectNum + 1).ToString & ")"
                            ' In a block whose ТипОбъекта is Praktika or GIA, the same number is
                            ' used with practice or GIA wording instead.
                            If BlockRow("ТипОбъекта") = TypeObject.Praktika Then
                                NewName = If(RUP.Settings.TypeNameVB = 0, "Практики (модули) по выбору ", "Элективные практики (модули) ") & (ObjectNum + 1).ToString & " (" & Equip & (ObjectNum + 1).ToString & ")"
                            End If
                            If BlockRow("ТипОбъекта") = TypeObject.GIA Then
                                NewName = "ГИА по выбору " & CType(ObjectNum + 1, String) & " (" & Equip & (ObjectNum + 1).ToString & ")"
                            End If

                        Else
                            NewName = If(RUP.Settings.TypeNameVB = 0, "Дисциплины (модули) по выбору ", "Элективные дисциплины (модули) ") & (ObjectNum + 1).ToString & " (" & Equip & (ObjectNum + 1).ToString & ")"
                            ObjectNum = CType(RUP.PlanDS.ПланыСтроки.Compute("Count(Код)", "КодБлока= " & CType(vBlockID, String) & " and ТипОбъекта=" & CType(TypeObject.DV, String)), Integer)
                        End If

                End Select
            Else
                NewName = vName
            End If

            .Item("ДисциплинаКод") = ""
            .Item("Дисциплина") = NewName
            ' Hours per credit unit fall back to 36 when the norm is not positive, are cleared for
            ' rows counted without credit units, and are set to 200 when the block's Физкультура
            ' value reads as true. Any exception from that last check is swallowed, so the earlier
            ' value stays.
            .Item("ЧасовВЗЕТ") = If(RUP.Norms.HInZet > 0, RUP.Norms.HInZet, 36)
            If CType(.Item("СчитатьБезЗЕТ"), Boolean) Then
                .Item("ЧасовВЗЕТ") = DBNull.Value

            End If
            Try
                If GetValueIsDBNull(BlockRow.Item("Физкультура")) Then
                    .Item("ЧасовВЗЕТ") = 200
                End If

            Catch ex As Exception

            End Try

            .Item("Свернуть") = False
            ' The number is the largest sibling Номер + 1. For a DV row, if the block has no
            ' numbered DV rows yet, all siblings count (numbers 1–4 give 5); otherwise only DV
            ' siblings count. Non-DV rows likewise count only non-DV siblings.
            If vTypeObject = TypeObject.DV Then
                If GetValueIsDBNull(RUP.PlanDS.ПланыСтроки.Compute("Max(Номер)", "КодБлока= " & CType(vBlockID, String) & " and ТипОбъекта=" & CType(TypeObject.DV, String))) = 0 Then
                    .Item("Номер") = GetValueIsDBNull(RUP.PlanDS.ПланыСтроки.Compute("Max(Номер)", If(ParentRow Is Nothing, "КодБлока= " & CType(vBlockID, String) & " AND КодРодителя is null", "КодРодителя=" & ParentRow("Код")))) + 1
                Else
                    .Item("Номер") = GetValueIsDBNull(RUP.PlanDS.ПланыСтроки.Compute("Max(Номер)", If(ParentRow Is Nothing, "КодБлока= " & CType(vBlockID, String) & " AND КодРодителя is null", "КодРодителя=" & ParentRow("Код")) & " and ТипОбъекта=" & CType(TypeObject.DV, String))) + 1
                End If

            Else
                If NewName <> "" Then
                    .Item("Номер") = GetValueIsDBNull(RUP.PlanDS.ПланыСтроки.Compute("Max(Номер)", If(ParentRow Is Nothing, "КодБлока= " & CType(vBlockID, String) & " AND КодРодителя is null", "КодРодителя=" & ParentRow("Код")) & " and ТипОбъекта<>" & CType(TypeObject.DV, String))) + 1
                End If

            End If
        End With
        ' Код is read only after the row is in the table. Rows of type 1 or 5 are recorded as the
        ' current module, and all others as the current discipline.
        RUP.PlanDS.ПланыСтроки.Rows.Add(NewRow)

        ID_Object = CType(NewRow("Код"), Integer)
        If vTypeObject = 1 Or vTypeObject = 5 Then
            ID_Module = CType(NewRow("Код"), Integer)
        Else
            ID_Disc = CType(NewRow("Код"), Integer)
        End If

        ' Only when IsImportRow is set is the new row also handed to ImportRowInTbl.
        If IsImportRow Then
            ImportRowInTbl(NewRow, True, False)
        End If
    End Sub

    ''' <summary>
    ''' Creates a module row at vLevelNum. When vTypeObjectInMod is 1 it also adds starter rows: an
    ''' empty sibling when vParentID is not 0, and one level down either an empty child row or, for
    ''' a DV module in a specialization block, a nested module. In EduSPO_NPO plans it then links
    ''' the module to activity kind vdId.
    ''' </summary>
    Public Sub AddNewModInTable(ByVal vParentID As Integer, ByVal vLevelNum As Integer, ByVal vBlockID As Integer, ByVal vPartID As Integer, ByVal vTypeObject As Integer, _
                                               ByVal vVidObject As Integer, ByVal vTypeObjectInMod As Integer, ByVal vIDProfil As Integer, Optional ByVal vName As String = "", Optional ByVal vMultiSelect As Integer = 0, Optional vdId As Integer = 0)
        Dim Profil As Integer = 0
        Dim IsFakProfil As Boolean = False
        DeleteEmptyDiscPr(Me(vLevelNum), vParentID, vLevelNum)
        ' A block whose ТипБлока is Specialization sets IsFakProfil, which later limits and
        ' changes the starter rows that are created.
        If RUP.PlanDS.ПланыЦиклы.Rows.Find(vPartID) IsNot Nothing AndAlso GetValueIsDBNull(RUP.PlanDS.ПланыЦиклы.Rows.Find(vPartID)("ТипБлока")) = TypeBlock.Specialization Then
            IsFakProfil = True
        End If
        ' At level 1, vIDProfil is used only when the block type's name is "вариативная". Any
        ' other type, or any failed lookup, falls back to the plan's КодООП.
        If vLevelNum = 1 Then
            Try

                Dim IDType As Integer = RUP.PlanDS.ПланыЦиклы.Rows.Find(vPartID)("ТипБлока")

                If RUP.PlanDS.СправочникТипБлока.Rows.Find(IDType)("Название") = "вариативная" Then
                    Profil = vIDProfil
                Else
                    Profil = GetValueIsDBNull(RUP.MyPlanRow.Item("КодООП"))

                End If

            Catch ex As Exception
                Profil = GetValueIsDBNull(RUP.MyPlanRow.Item("КодООП"))
            End Try

            AddNewEmptyRow(vParentID, vPartID, vLevelNum, vTypeObject, _
                           vVidObject, Profil, vMultiSelect)
        Else
            AddNewEmptyRow(vParentID, vLevelNum, vTypeObject, _
                                   vVidObject, False, vMultiSelect)
        End If

        ' The module is found in the level's table by ID_Module, the key AddNewObject stores for
        ' module rows, and is flagged IsNotEmpty.
        Dim ModRow As DataRow = Me(vLevelNum).Rows.Find(ID_Module)
        ModRow.Item("IsNotEmpty") = True

        ' A given name replaces the generated one both in the level row and in the matching
        ' ПланыСтроки row, if that row exists.
        If vName <> "" Then
            ModRow.Item("Name") = vName
            If RUP.PlanDS.ПланыСтроки.FindByКод(CBase.IDBox(ModRow.Item("ID"))) IsNot Nothing Then

                RUP.PlanDS.ПланыСтроки.FindByКод(CBase.IDBox(ModRow.Item("ID"))).Дисциплина = vName
            End If
        End If
        If vTypeObjectInMod = 1 AndAlso Not (IsFakProfil AndAlso ModRow("TypeObject") = TypeObject.GIA) Then

            If vParentID <> 0 Then
                ' For practice content, the placeholder type follows the part block's ТипОбъекта,
                ' with 2 used when that is Father. A failed lookup keeps the original value.
                Dim tempTypeObjInMod As Integer = vTypeObjectInMod
                If vTypeObjectInMod = TypeObject.Praktika Then
                    Try
                        tempTypeObjInMod = If(RUP.PlanDS.ПланыЦиклы.FindByКод(vPartID).ТипОбъекта = TypeObject.Father, 2, RUP.PlanDS.ПланыЦиклы.FindByКод(vPartID).ТипОбъекта)
                    Catch ex As Exception

                    End Try
                End If

                If vLevelNum = 1 Then

                    ' In a specialization block, the sibling placeholder is added only in
                    ' EduSPO_NPO plans, and there it takes type Data when the plan is EduSPO.
                    If Not IsFakProfil OrElse RUP.EduSPO_NPO Then
                        AddNewEmptyRow(vParentID, vPartID, vLevelNum, If(IsFakProfil AndAlso RUP.EduSPO, TypeObject.Data, tempTypeObjInMod), _
                                    VidObject.objDiscipline, Profil, 0)

                    End If
                Else
                    If Not IsFakProfil OrElse RUP.EduSPO_NPO Then
                        ' Beside a base or profile module the placeholder is a
                        ' practice-with-disciplines row; otherwise it is a discipline.
                        AddNewEmptyRow(vParentID, vLevelNum, tempTypeObjInMod, _
                                   If(ModRow("VidObject") = VidObject.objBaseModule OrElse ModRow("VidObject") = VidObject.objProfilModule, VidObject.objPractikWithDisc, VidObject.objDiscipline))

                    End If
                End If

            End If
            ' typeMode becomes the kind of the child row: 1 for ordinary modules, and for DV
            ' modules 2 when Multiselect is 0 and 3 otherwise.
            Dim typeMode As Integer = 1

            If ModRow("TypeObject") = TypeObject.DV Then
                If GetValueIsDBNull(ModRow("Multiselect")) = 0 Then
                    typeMode = 2
                Else
                    typeMode = 3
                End If
            End If
            ' ModRow was read before this nested call, so the code below still works on the outer
            ' module. The inner module uses the active profile code.
            If IsFakProfil AndAlso ModRow("TypeObject") = TypeObject.DV AndAlso vTypeObjectInMod = TypeObject.Father Then

                RUP.ModulPlan.AddNewModInTable(ID_Module, vLevelNum + 1, vBlockID, _
                                               vPartID, vTypeObject, typeMode, _
                                   vTypeObjectInMod, GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")))
            Else

                AddNewEmptyRow(ID_Module, vLevelNum + 1, vTypeObjectInMod, _
                           typeMode)
            End If
            'Добавление видов деятельности
            If RUP.EduSPO_NPO Then
                ' A vdId of 0 adds no link, and an existing link between this module and this
                ' activity kind is not duplicated.
                If vdId <> 0 AndAlso RUP.PlanDS.ПланыВидыДеятельностиМодули.Select("КодСтроки=" & ModRow("ID") & " and КодВидаДеятельности=" & vdId).Length = 0 Then
                    Dim rowVD As SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиМодулиRow = RUP.PlanDS.ПланыВидыДеятельностиМодули.NewПланыВидыДеятельностиМодулиRow
                    rowVD.КодСтроки = ModRow("ID")
                    rowVD.КодВидаДеятельности = vdId
                    RUP.PlanDS.ПланыВидыДеятельностиМодули.AddПланыВидыДеятельностиМодулиRow(rowVD)
                End If
            End If
            ' The flag is set only on the branch that created starter rows; a module created
            ' without them leaves it untouched.
            RUP.needToUpdateCmpt_DistrCmpt = True
        End If

    End Sub

    ''' <summary>
    ''' The complex block must exist before modules are added to it, and both numbering passes run
    ''' after the additions so that the new modules are included.
    ''' </summary>
    Public Sub AddModulesForVD()
        Dim iIDBlock As Integer = 0
        Dim iIDPart As Integer = 0
        GetOrCreateComplexBlock(iIDBlock, iIDPart)
        AddModulesForVD(iIDBlock, iIDPart)
        UpdateNumberBlockObject(iIDPart)
        UpdatePNumberObject()
    End Sub

    ''' <summary>
    ''' Добавление модулей из видов деятельности
    ''' </summary>
    Public Sub AddModulesForVD(iIDBlock As Integer, iIDPart As Integer)

        'Find and delete modules that is not needed in future

        Dim rowsModules = RUP.PlanDS.ПланыСтроки.Select("УровеньВложения = 1 AND КодБлока = " & iIDBlock & " AND ТипОбъекта = 1 AND " & RUP.DefFilterOOPCode("КодООП"))
        ' The first pass removes level-1 type-1 modules of this block that have no non-empty
        ' level-2 child and no activity link. Only filled or linked modules remain before new ones
        ' are added.
        For i_module As Integer = 0 To rowsModules.Length - 1
            Dim rowMod = CType(rowsModules(i_module), SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow)
            Dim row1 = RUP.ModulPlan.Item(1).Rows.Find(rowMod.Код)
            'Delete module if it has no disciplines not selected and not fild in by VD module
            If row1 IsNot Nothing AndAlso RUP.ModulPlan.Item(2).Select("IDParent = " & row1("ID") & " AND IsNotEmpty = true").Length = 0 AndAlso RUP.PlanDS.ПланыВидыДеятельностиМодули.Select("КодВидаДеятельности is not null AND КодСтроки = " & row1("ID")).Length = 0 Then
                RUP.ModulPlan.DeleteObject(row1)
            End If
        Next

        'Add modules
        Dim rowsVD = RUP.PlanDS.ПланыВидыДеятельности.Select("IsSelect = true AND ([КодООП]=" & If(IsDBNull(RUP.MyPlanRow("КодАктивногоООП")), GetValueIsDBNull(RUP.MyPlanRow("КодООП")), RUP.MyPlanRow("КодАктивногоООП")) & ")", "КодВидаДеятельности ASC")
        For Each rowVD In rowsVD
            Dim Module_rowsVD = RUP.PlanDS.ПланыВидыДеятельностиМодули.Select("КодВидаДеятельности = " & rowVD("КодВидаДеятельности") & " AND КодСтроки is not null")
            Dim NeedAdd = True
            ' An activity kind already has a module when one of its links points to a plan row in
            ' this block whose profile passes the current profile filter. Only kinds without such
            ' a link get a new module.
            If Module_rowsVD.Length > 0 Then
                For Each module_rowVD As SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиМодулиRow In Module_rowsVD
                    If module_rowVD.ПланыСтрокиRow IsNot Nothing AndAlso (CBase.DefFilterOOPCodeBool(GetValueIsDBNull(module_rowVD.ПланыСтрокиRow("КодООП")))) AndAlso module_rowVD.ПланыСтрокиRow.КодБлока = iIDBlock Then
                        NeedAdd = False
                        Exit For
                    End If
                Next
            End If
            If NeedAdd Then
                ' The name loses "(по выбору)" and any trailing spaces and ; . , : characters,
                ' then gets an upper-case first letter. A name ending in " (по выбору);" ends with
                ' its last word.
                Dim Name = Main.STrim(rowVD("Name").ToString.Replace("(по выбору)", "")).TrimEnd(" "c, ";"c, "."c, ","c, ":"c)
                If Name.Length > 0 Then
                    Name = Name.Substring(0, 1).ToUpper & Name.Substring(1)
                End If
                ' Each module is added at level 1 under the part, with practice type, Father as
                ' inner type and the activity kind's code as vdId.
                RUP.ModulPlan.AddNewModInTable(iIDPart, 1, iIDBlock, iIDPart, TypeObject.Praktika, VidObject.objPractik, TypeObject.Father, GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")), Name, 0, GetValueIsDBNull(rowVD("КодВидаДеятельности")))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Looks for the plan's Complex block and creates one with code "К.М" when none exists; both
    ''' IDs are set to that block's Код. With two or more Complex blocks, the ByRef arguments keep
    ''' the values the caller passed in.
    ''' </summary>
    Public Sub GetOrCreateComplexBlock(ByRef iIDBlock As Integer, ByRef iIDPart As Integer)
        Dim rowsBlock = RUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and ТипБлока=" & TypeBlock.Complex)
        If rowsBlock.Length = 0 Then
            Dim NewBlock = RUP.AddNewBlock(0, RUP.MyPlanRow("Код"), GetValueIsDBNull(RUP.MyPlanRow("КодООП")), TypeBlock.Complex, 1, False, "К.М", "Комплексные модули", 11, False)
            iIDPart = CType(NewBlock("Код"), Integer)
            iIDBlock = CType(NewBlock("Код"), Integer)
        Else
            If rowsBlock.Length = 1 Then
                iIDPart = rowsBlock(0)("Код")
                iIDBlock = rowsBlock(0)("Код")
            End If
        End If
    End Sub
#End Region

End Class
