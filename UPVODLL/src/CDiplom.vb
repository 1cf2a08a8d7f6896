' Keeps an in-memory index of items for three commission types, each split into lists keyed by
' component codes, and ties those items to rows of the plan dataset. The constructor builds the
' index once. After that, NewComponentItem appends items, RemoveItem and CleanCollection take them
' out, and the Get methods read them. GetGIARow picks the plan row with ТипОбъекта 6 for the
' current profile, GetParent finds or creates the ПланыНовыеЧасы row under it for one commission
' and component, and AddNewComponentItemInDB hangs a ПланыРазбиения row on that parent. When the
' GIAforProfil parameter is non-zero, IsActivItem filters items by profile, and ChangeGIAProfil
' moves hours between the rows of two profiles.
Imports SOLBEFEN

Public Class CDiplom
    ''' <summary>
    ''' Plan object behind every dataset access in this class; ParentRUP exposes the same reference.
    ''' </summary>
    Private fRUP As CRUP
    ''' <summary>
    ''' Fallback sizes for commission types 1, 2 and 3. ComisCount returns them only when no active
    ''' item has a positive Len.
    ''' </summary>
    Private fGAKComisCount As Integer = 1
    Private fGEKComisCount As Integer = 1
    Private fVexComisCount As Integer = 1

    ''' <summary>
    ''' Maps commission type to component code to item list. All keys are created in the constructor
    ''' and later code only adds to or removes from the lists, so any type or code not created there
    ''' stays absent.
    ''' </summary>
    Private GIA As SortedList(Of Integer, SortedList(Of Integer, List(Of CIgaBaseItem))) = Nothing
    ''' <summary>
    ''' Source of item Codes. It only grows, so codes stay unique within this instance even after
    ''' items are removed.
    ''' </summary>
    Private CounterItems As Integer
    Sub New(ByVal vRUP As CRUP)
        fRUP = vRUP
        ' The index must exist before any other member runs, because every lookup reads GIA
        ' without checking it for Nothing.
        CreateGIA()
        CounterItems = 0
    End Sub

    Private Sub CreateGIA()
        GIA = New SortedList(Of Integer, SortedList(Of Integer, List(Of CIgaBaseItem)))
        Dim coll1 As New SortedList(Of Integer, List(Of CIgaBaseItem))
        CreateComisColl(1, coll1)
        GIA.Add(1, coll1)

        Dim coll2 As New SortedList(Of Integer, List(Of CIgaBaseItem))
        CreateComisColl(2, coll2)
        GIA.Add(2, coll2)

        Dim coll3 As New SortedList(Of Integer, List(Of CIgaBaseItem))
        CreateComisColl(3, coll3)
        GIA.Add(3, coll3)
    End Sub

    ''' <summary>
    ''' Type 1 gets codes 52, 53, 54, 60, 55, 56, 57, 61 and 58. Types 2 and 3 get 56, 59, 57, 61
    ''' and 58. SortedList orders by key, so type 2 enumerates as 56, 57, 58, 59, 61 whatever the
    ''' call order.
    ''' </summary>
    Private Sub CreateComisColl(ByVal type As Integer, ByVal parentcoll As SortedList(Of Integer, List(Of CIgaBaseItem)))
        If type = 1 Then
            CreateComponentColl(52, parentcoll)
            CreateComponentColl(53, parentcoll)
            CreateComponentColl(54, parentcoll)
            CreateComponentColl(60, parentcoll)
            CreateComponentColl(55, parentcoll)
        End If
        CreateComponentColl(56, parentcoll)
        If type <> 1 Then CreateComponentColl(59, parentcoll)
        CreateComponentColl(57, parentcoll)
        CreateComponentColl(61, parentcoll)
        CreateComponentColl(58, parentcoll)
    End Sub

    Private Sub CreateComponentColl(ByVal type As Integer, ByVal parentcoll As SortedList(Of Integer, List(Of CIgaBaseItem)))
        Dim newcoll As New List(Of CIgaBaseItem)
        ' SortedList.Add throws on a duplicate key, so each code may be created only once per
        ' commission type.
        parentcoll.Add(type, newcoll)
    End Sub

    Public Function GetComission(ByVal TComission As Integer) As SortedList(Of Integer, List(Of CIgaBaseItem))
        ' Unknown commission types give Nothing instead of an exception; callers treat Nothing as
        ' "no such commission".
        If GIA.ContainsKey(TComission) = False Then Return Nothing
        Return GIA(TComission)
    End Function

    Public Function GetComponents(ByVal TComission As Integer, ByVal TComponent As Integer) As List(Of CIgaBaseItem)
        Dim CompColl As SortedList(Of Integer, List(Of CIgaBaseItem)) = GetComission(TComission)
        If CompColl Is Nothing Then Return Nothing
        If CompColl.ContainsKey(TComponent) = False Then Return Nothing
        Return CompColl(TComponent)
    End Function

    ''' <summary>
    ''' Flattens every component list of the commission into a new array in ascending code order.
    ''' Changing the array does not change the lists.
    ''' </summary>
    Public Function GetComponents(ByVal TComission As Integer) As CIgaBaseItem()
        Dim CompColl As SortedList(Of Integer, List(Of CIgaBaseItem)) = GetComission(TComission)
        If CompColl Is Nothing Then Return Nothing
        Dim l_array As New List(Of CIgaBaseItem)
        For Each kvp In CompColl
            l_array.AddRange(kvp.Value)
        Next
        Return l_array.ToArray
    End Function

    Public Function GetItem(ByVal TComission As Integer, ByVal TComponent As Integer, ByVal code As Integer) As CIgaBaseItem
        Dim Coll As List(Of CIgaBaseItem) = GetComponents(TComission, TComponent)
        If Coll Is Nothing Then Return Nothing
        For Each item In Coll
            ' Linear search; the first item with the code wins.
            If item.Code = code Then Return item
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Counts only items that pass IsActivItem. With GIAforProfil at 0 this equals the list size,
    ''' and it is 0 for an unknown commission or component.
    ''' </summary>
    Public Function GetCountActivItem(ByVal TComission As Integer, ByVal TComponent As Integer) As Integer
        Dim Coll As List(Of CIgaBaseItem) = GetComponents(TComission, TComponent)
        If Coll Is Nothing Then Return 0
        Dim Cnt As Integer = 0
        For Each item In Coll
            If IsActivItem(item) Then Cnt += 1
        Next
        Return Cnt
    End Function

    ''' <summary>
    ''' Deletes special-work hours on all ТипОбъекта 6 rows, keeping the old profile's row only when
    ''' there is a target row. It then moves those hours onto the row GetGIARow currently picks and
    ''' drops items whose parent rows were deleted.
    ''' </summary>
    Public Sub ChangeGIAProfil()
        Dim OldAddGia As dsSOLBEFEN.ПланыСтрокиRow = Nothing
        Dim newGIA As dsSOLBEFEN.ПланыСтрокиRow = GetGIARow()

        If GetValueIsDBNull(ParentRUP.PlanParamRow("GIAforProfil")) <> 0 Then
            ' GIA на всех профилях - переносим на выбранный ООП
            OldAddGia = GetGIARow(GetValueIsDBNull(ParentRUP.MyPlanRow("КодООП")))
        Else
            OldAddGia = GetGIARow(GetValueIsDBNull(ParentRUP.MyPlanRow("КодАктивногоООП")))
        End If
        If OldAddGia IsNot Nothing Then
            For Each row As dsSOLBEFEN.ПланыСтрокиRow In ParentRUP.PlanDS.ПланыСтроки.Select("ТипОбъекта = " & 6 & " AND Дисциплина <> ''")
                ' The old row is skipped only when a target exists, so its hours survive to be
                ' moved. With no target, its hours are deleted like the rest.
                If row.Код = OldAddGia.Код And newGIA Is Nothing = False Then Continue For
                ClearData(row)
            Next
            If newGIA IsNot Nothing Then
                MoveData(OldAddGia, newGIA)
            End If
        End If
        ' Runs even when no old row was found, so items pointing at rows deleted earlier are still
        ' pruned.
        CleanCollection()
    End Sub

    Public Sub MoveData(ByVal Source As dsSOLBEFEN.ПланыСтрокиRow, ByVal Target As dsSOLBEFEN.ПланыСтрокиRow)
        ' The returned string is appended after IN in the filter, so it must already be a list in
        ' DataColumn expression form. An empty string means there is nothing to move.
        Dim CodeINSpecWork As String = [Global].GetINSpecWork(ParentRUP.PlanDS)
        If CodeINSpecWork <> "" Then
            ' Select returns an array snapshot, so changing КодОбъекта inside the loop does not
            ' disturb the enumeration.
            For Each row As dsSOLBEFEN.ПланыНовыеЧасыRow In ParentRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта = " & Source("Код").ToString() & " AND КодВидаРаботы IN " & CodeINSpecWork)
                row.КодОбъекта = Target.Код
            Next
        End If
    End Sub

    Public Sub ClearData(ByVal GIArow As dsSOLBEFEN.ПланыСтрокиRow)
        If GIArow Is Nothing = False Then
            Dim CodeINSpecWork As String = [Global].GetINSpecWork(ParentRUP.PlanDS)
            If CodeINSpecWork <> "" Then
                Dim rows() As DataRow = ParentRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта = " & GIArow("Код").ToString() & " AND КодВидаРаботы IN " & CodeINSpecWork)
                ' Deleting from the end keeps the remaining indexes of the snapshot meaningful.
                ' Rows in the Added state are removed outright by Delete, others are only marked
                ' Deleted.
                For i As Integer = rows.Length - 1 To 0 Step -1
                    rows(i).Delete()
                Next
            End If
        End If
    End Sub

    Public Sub CleanCollection()
        ' Removes items whose Parent is Nothing, Deleted or Detached. The loop walks backwards so
        ' that removals do not shift items not yet visited.
        For Each collection As SortedList(Of Integer, List(Of CIgaBaseItem)) In GIA.Values
            For Each l As List(Of CIgaBaseItem) In collection.Values
                For i As Integer = l.Count - 1 To 0 Step -1
                    If l(i).Parent Is Nothing = False Then
                        If l(i).Parent.RowState = DataRowState.Deleted Or l(i).Parent.RowState = DataRowState.Detached Then l.Remove(l(i))
                    Else
                        l.Remove(l(i))
                    End If
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' With IDprof 0 the profile filter comes from plan settings. If GIAforProfil is set and the
    ''' active profile is 0 or equals КодООП, it returns Nothing. exceptID, when non-zero, excludes
    ''' one row by Код.
    ''' </summary>
    Public Function GetGIARow(Optional ByVal IDprof As Integer = 0, Optional ByVal exceptID As Integer = 0) As dsSOLBEFEN.ПланыСтрокиRow
        Dim profcode As String = ""

        If IDprof = 0 Then
            If GetValueIsDBNull(ParentRUP.PlanParamRow("GIAforProfil")) <> 0 Then
                ' GIA на всех профилях - переносим на выбранный ООП
                If GetValueIsDBNull(ParentRUP.MyPlanRow("КодАктивногоООП")) = 0 OrElse ParentRUP.MyPlanRow("КодАктивногоООП") = ParentRUP.MyPlanRow("КодООП") Then Return Nothing
                profcode = "(КодООП = " & GetValueIsDBNull(ParentRUP.MyPlanRow("КодАктивногоООП")).ToString & ")"
            Else
                profcode = "(КодООП is null or КодООП = " & GetValueIsDBNull(ParentRUP.MyPlanRow("КодООП")).ToString & ")"
            End If
        Else
            profcode = "(КодООП = " & IDprof.ToString & ")"
        End If

        ' For example, exceptID 7 and IDprof 3 give "Код <> 7 AND ТипОбъекта = 6 AND Дисциплина <>
        ' '' AND (КодООП = 3)".
        Dim SelectCriteria = If(exceptID <> 0, "Код <> " & exceptID.ToString & " AND ", "") & "ТипОбъекта = " & 6 & " AND Дисциплина <> '' AND " & profcode

        Dim sel() As DataRow = ParentRUP.PlanDS.ПланыСтроки.Select(SelectCriteria)

        If sel.Length = 0 Then Return Nothing

        ' The first matching row that already has special-work hours is preferred. For rows A and
        ' B where only B has hours, B is returned; if neither has hours, A is.
        Dim fRow As dsSOLBEFEN.ПланыСтрокиRow = sel(0)
        For Each row In sel
            If GetGIA_PlHours(Convert.ToInt32(row("Код"))).Length > 0 Then Return row
        Next

        Return fRow
    End Function

    Public Function GetGIA_PlHours(ByVal unitID As Integer) As DataRow()
        Dim CodeINSpecWork As String = [Global].GetINSpecWork(ParentRUP.PlanDS)
        ' Without special-work codes it still returns an array from a Select, so callers can check
        ' Length without a Nothing test.
        If CodeINSpecWork = "" Then Return ParentRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта = 0")
        Return ParentRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта = " & unitID.ToString() & " AND КодВидаРаботы IN " & CodeINSpecWork)
    End Function

    ''' <summary>
    ''' Finds the hours row for this commission and component under the GIA row. If none exists it
    ''' creates one, so a lookup can add a row to ПланыНовыеЧасы.
    ''' </summary>
    Public Function GetParent(ByVal TComission As Integer, ByVal TComponent As Integer, Optional ByVal GIArow As dsSOLBEFEN.ПланыСтрокиRow = Nothing, Optional ByVal IDprof As Integer = 0) As dsSOLBEFEN.ПланыНовыеЧасыRow
        If GIArow Is Nothing Then GIArow = GetGIARow(IDprof)
        If GIArow Is Nothing Then Return Nothing

        Dim Rows() As DataRow = ParentRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта = " & GIArow("Код").ToString() &
            "AND КодВидаРаботы = " & TComponent & "AND ТипКомиссии = " & TComission)
        ' When several rows match, only the first is used.
        If Rows.Length > 0 Then Return Rows(0)

        Return AddParent(GIArow, TComission, TComponent)
    End Function

    Private Function AddParent(ByVal GIArow As dsSOLBEFEN.ПланыСтрокиRow, ByVal TComission As Integer, ByVal TComponent As Integer) As dsSOLBEFEN.ПланыНовыеЧасыRow
        Dim NewRow As dsSOLBEFEN.ПланыНовыеЧасыRow = fRUP.PlanDS.ПланыНовыеЧасы.NewПланыНовыеЧасыRow
        NewRow.КодОбъекта = GIArow.Код
        NewRow.КодВидаРаботы = TComponent
        NewRow.КодТипаЧасов = 1
        NewRow.ТипКомиссии = TComission
        ' The quantity comes from ComisCount, so it reflects the largest active item length if
        ' there is one, otherwise the stored fallback.
        NewRow.Количество = ComisCount(TComission)
        NewRow.Семестр = ParentRUP.MyWS.LastSemGIA(True)
        NewRow.Курс = ParentRUP.MyWS.LastCourseGIA()
        fRUP.PlanDS.ПланыНовыеЧасы.Rows.Add(NewRow)

        ' Assigning to the function name sets the return value.
        AddParent = NewRow
    End Function


    ''' <summary>
    ''' The parent must carry a commission type and component code that exist in GIA, because the
    ''' list from GetComponents is used without a Nothing check. Null fields are read as 0.
    ''' </summary>
    Public Function NewComponentItem(ByVal oParent As dsSOLBEFEN.ПланыНовыеЧасыRow) As CIgaBaseItem
        If oParent Is Nothing Then Return Nothing

        Dim TComission As Integer = 0
        Dim TComponent As Integer = 0

        If oParent.IsКодВидаРаботыNull = False Then TComponent = oParent.КодВидаРаботы
        If oParent.IsТипКомиссииNull = False Then TComission = oParent.ТипКомиссии

        Dim newitem As New CIgaBaseItem(fRUP, oParent)
        ' The counter is incremented before it is assigned, so the first item gets Code 1.
        CounterItems += 1
        newitem.Code = CounterItems

        ' Only the in-memory index changes here; no dataset row is created.
        GetComponents(TComission, TComponent).Add(newitem)

        Return newitem
    End Function

    ''' <summary>
    ''' Removes only the first item with the code. Leaving right after Remove keeps the loop from
    ''' indexing past the shortened list.
    ''' </summary>
    Public Sub RemoveItem(ByVal TComission As Integer, ByVal TComponent As Integer, ByVal code As Integer)
        Dim Coll As List(Of CIgaBaseItem) = GetComponents(TComission, TComponent)
        If Coll Is Nothing Then Exit Sub
        For i As Integer = 0 To Coll.Count - 1
            If Coll(i).Code = code Then
                Coll.Remove(Coll(i))
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Takes the component before the commission, unlike the other methods. The parent row is found
    ''' or created first, so one call may add two rows.
    ''' </summary>
    Public Function AddNewComponentItemInDB(ByVal TComponent As Integer, ByVal TComission As Integer, ByVal num_comis As Integer,
                                     Optional ByVal vKaf As Integer = 0, Optional ByVal vName As String = "") As dsSOLBEFEN.ПланыРазбиенияRow

        Dim GIAParentRow As dsSOLBEFEN.ПланыНовыеЧасыRow = GetParent(TComission, TComponent)
        If GIAParentRow Is Nothing Then Return Nothing

        Dim NewRow As dsSOLBEFEN.ПланыРазбиенияRow = fRUP.PlanDS.ПланыРазбиения.NewПланыРазбиенияRow
        NewRow("КодПланыНовыеЧасы") = GIAParentRow.Код
        NewRow("КодКафедры") = SetValueIsDBNull(vKaf)
        ' The norm comes from NormHours; for example, component 57 stores 0.5 and any code not
        ' listed there stores 0.
        NewRow("НормативНаСтуд") = SetValueIsDBNull(NormHours(TComponent))
        NewRow("Наименование") = SetStrValueIsDBNull(vName)
        NewRow.НомерКомиссии = num_comis

        fRUP.PlanDS.ПланыРазбиения.Rows.Add(NewRow)

        Return NewRow
    End Function

    Public Function GetActivManItem(ByVal TComission As Integer) As CIgaBaseItem
        ' Returns the first active item of component 56, or Nothing when none of them is active.
        Dim CompColl As List(Of CIgaBaseItem) = GetComponents(TComission, 56) ' 56 - руководитель работы
        For Each item As CIgaBaseItem In CompColl
            If IsActivItem(item) Then Return item
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Largest Len among active items across all components of the commission, for example 3 for
    ''' active lengths 2 and 3. It is 0 when no item is active.
    ''' </summary>
    Public Function GetActivMaxLength(ByVal TComission As Integer) As Integer
        Dim Comission As SortedList(Of Integer, List(Of CIgaBaseItem)) = GetComission(TComission)

        Dim maxvalue As Integer = 0
        For Each l As List(Of CIgaBaseItem) In Comission.Values
            For Each item In l
                If IsActivItem(item) And item.Len > maxvalue Then maxvalue = item.Len
            Next
        Next

        Return maxvalue
    End Function


    ''' <summary>
    ''' Default property, so obj(5) looks up the ПланыРазбиения row whose Код is 5; a missing key
    ''' gives Nothing.
    ''' </summary>
    Default Public ReadOnly Property dataRow(ByVal vID As Integer) As dsSOLBEFEN.ПланыРазбиенияRow
        Get
            Return fRUP.PlanDS.ПланыРазбиения.FindByКод(vID)
        End Get
    End Property

    Public Sub RemoveRowFromDB(ByVal row As dsSOLBEFEN.ПланыРазбиенияRow)
        If row Is Nothing Then Exit Sub

        row.Delete()
    End Sub

    ''' <summary>
    ''' Gives a fixed height of 1 for single-row components and the commission size for per-member
    ''' components. Codes not listed give 0.
    ''' </summary>
    Public ReadOnly Property ComponentVertLenght(ByVal cCode As Integer, ByVal type_comis As Integer) As Integer
        Get
            Select Case cCode
                Case 52, 53, 54, 55, 60 'ГЭК, Экзамен, Защита, Дисц. компл. экз., Поверочная работа
                    Return 1
                Case 56, 57, 58, 59, 61 'Проект, Реценз., Нагруз. реценз., Подготовка, Депоз. работа
                    Return ComisCount(type_comis)
                Case Else
                    Return 0
            End Select
        End Get
    End Property

    Public ReadOnly Property ComponentName(ByVal cCode As Integer) As String
        Get
            Dim row As dsSOLBEFEN.СправочникВидыРаботRow = fRUP.MyWS.plds.СправочникВидыРабот.FindByКод(cCode)

            ' Codes missing from the СправочникВидыРабот table give an empty name rather than
            ' Nothing.
            If row Is Nothing Then Return ""

            Return (row.Название)
        End Get
    End Property

    Public ReadOnly Property ComponentSemLocked(ByVal cCode As Integer) As Boolean
        Get
            ' Only code 52 returns False; every other code returns True.
            Select Case cCode
                Case 52
                    Return False
                Case Else
                    Return True
            End Select
        End Get
    End Property

    Public ReadOnly Property ComponentStudLocked(ByVal cCode As Integer) As Boolean
        Get
            Select Case cCode
                Case 56, 57, 58, 59, 61
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Returns False for every code.
    ''' </summary>
    Public ReadOnly Property ComponentHoursLocked(ByVal cCode As Integer) As Boolean
        Get
            Return False
        End Get
    End Property


    Public ReadOnly Property ComponentMainRowOnce(ByVal cCode As Integer) As Boolean
        Get
            Select Case cCode
                Case 55, 57, 61
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Returns True for every code.
    ''' </summary>
    Public ReadOnly Property ComponentHasEmptyHorizItem(ByVal cCode As Integer) As Boolean
        Get
            Select Case cCode
                Case Else
                    Return True
            End Select
        End Get
    End Property

    Public ReadOnly Property ComponentItemsFreeName(ByVal cCode As Integer) As Boolean
        Get
            Select Case cCode
                Case 55
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property

    Public ReadOnly Property ComponentItemsLockedName(ByVal cCode As Integer) As Boolean
        Get
            Select Case cCode
                Case 57, 61
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property

    Public ReadOnly Property ParentRUP As CRUP
        Get
            Return fRUP
        End Get
    End Property

    Public Function DefStudents() As Integer
        Return fRUP.GYP.StudOnLastCDiplom
    End Function

    Public Function DefSem() As Integer
        Return fRUP.GYP.LastSemDiplom
    End Function

    ''' <summary>
    ''' Single allows the half-hour norm of 57. Codes not listed, such as 58, keep the initial 0.
    ''' </summary>
    Public Function NormHours(ByVal cCode As Integer) As Single
        NormHours = 0
        Select Case cCode
            Case 52
                NormHours = 0
            Case 60
                NormHours = 0
            Case 55
                NormHours = 0
            Case 53
                NormHours = 2
            Case 54
                NormHours = 2
            Case 56
                NormHours = 1
            Case 57
                NormHours = 0.5
            Case 61
                NormHours = 0
            Case 59
                NormHours = 0
        End Select
    End Function

    Public Property ComisCount(ByVal TypeC As Integer) As Integer
        Get
            ' The active maximum wins over the stored value. For example, active items of Len 4
            ' give 4 even if the field holds 1.
            Dim CurrMaxSize As Integer = GetActivMaxLength(TypeC)
            If CurrMaxSize > 0 Then Return CurrMaxSize

            Select Case TypeC
                Case 1 'ComisGAK
                    Return fGAKComisCount
                Case 2 ' комиссия госэкзамена
                    Return fGEKComisCount
                Case 3 ' комиссия гос.опрашивания
                    Return fVexComisCount
                Case Else
                    ' Nothing converts to 0 for an Integer result, so unknown types report 0.
                    Return Nothing
            End Select
        End Get
        Set(ByVal value As Integer)
            ' Only the fallback field changes, and unknown types are ignored. Reading it back can
            ' still return a larger active length.
            Select Case TypeC
                Case 1 'ComisGAK
                    fGAKComisCount = value
                Case 2 ' комиссия госэкзамена
                    fGEKComisCount = value
                Case 3 ' комиссия гос.опрашивания
                    fVexComisCount = value
            End Select
        End Set
    End Property

    Public Sub UpdateComisStud(ByVal TComission As Integer, ByVal vInd As Integer, ByVal Value As Integer)
        ' GetParent may create the parent row. Only items of the same component that hang on that
        ' row get the new value.
        Dim parentrow As dsSOLBEFEN.ПланыНовыеЧасыRow = GetParent(TComission, ИГА.рук_работы)
        For Each item In GetComponents(TComission, ИГА.рук_работы)
            If item.Parent.Код = parentrow.Код Then item.Stud(vInd) = Value
        Next
    End Sub

    Public Sub UpdateComisComments(ByVal TComission As Integer, ByVal vInd As Integer, ByVal Value As String)
        ' Same matching as UpdateComisStud, but it writes the indexed Name instead of Stud.
        Dim parentrow As dsSOLBEFEN.ПланыНовыеЧасыRow = GetParent(TComission, ИГА.рук_работы)
        For Each item In GetComponents(TComission, ИГА.рук_работы)
            If item.Parent.Код = parentrow.Код Then item.Name(vInd) = Value
        Next
    End Sub

    Public ReadOnly Property GAK_Name() As String
        Get
            Dim s As String = ""
            ' The title depends on the education form. Forms 4 and 6 check GetSpecSymName(7),
            ' lowercased, for the substring "диплом".
            Select Case fRUP.EduForm
                Case 1 'Диплом
                    s = "Диплом"
                Case 3 'Магистратура
                    s = "Магистерская диссертация"
                Case 4, 6
                    If fRUP.GYP.GetSpecSymName(7).ToLower.Contains("диплом") Then
                        s = "Дипломный проект (работа)"
                    Else
                        s = "Выпускная квалификационная работа"
                    End If
                Case Else
                    If fRUP.asAspFGT2022 Then
                        s = "Оценка диссертации"
                    Else
                        s = "Выпускная квалификационная работа"
                    End If
            End Select
            Return s
        End Get
    End Property

    Public ReadOnly Property GEK_Name() As String
        Get
            Dim s As String = ""
            Select Case fRUP.EduForm
                Case 1
                    s = "Итоговый междисц. экзамен по специальности"
                Case 2, 3
                    s = "Государственный экзамен по направлению"
                Case 4, 6
                    ' Form 4 or 6 switches the title when GetSpecSymName(11), lowercased, contains
                    ' "демонстрац".
                    s = If(fRUP.GYP.GetSpecSymName(11).ToLower.Contains("демонстрац"), "Демонстрационный экзамен", "Государственный экзамен")
                Case Else
                    s = "Государственный экзамен"

            End Select

            Return s
        End Get
    End Property

    Public ReadOnly Property Vex_Name() As String
        Get
            Return "Выпускные экзамены"
        End Get
    End Property

    Public Function IsActivItem(item As CIgaBaseItem, Optional ProfID As Integer = 0) As Boolean
        ' With GIAforProfil non-zero, an item is active only when its Profile equals ProfID or, if
        ' ProfID is 0, the plan's active profile. Otherwise every item counts as active.
        If GetValueIsDBNull(ParentRUP.PlanParamRow("GIAforProfil")) <> 0 Then
            Return item.Profile = If(ProfID <> 0, ProfID, ParentRUP.ActivProfil())
        End If

        Return True
    End Function

    ''' <summary>
    ''' Each active item across all components gets the new size first, and the fallback field is
    ''' stored afterwards. The getter keeps returning the largest active Len while any active item
    ''' exists.
    ''' </summary>
    Public Sub NewComisCount(ByVal TypeComis As Integer, ByVal newValue As Integer, Optional ByVal ProfID As Integer = 0)
        Dim oldValue As Integer = ComisCount(TypeComis)

        Dim comission As SortedList(Of Integer, List(Of CIgaBaseItem)) = GetComission(TypeComis)
        If comission IsNot Nothing Then
            For Each l In comission.Values
                If l IsNot Nothing Then
                    For Each item As CIgaBaseItem In l
                        If item IsNot Nothing AndAlso IsActivItem(item, ProfID) Then
                            item.SetNewComisCount(newValue)
                        End If
                    Next
                End If
            Next
        End If
        ComisCount(TypeComis) = newValue


    End Sub

    Public Sub NewComisStud(ByVal TypeComis As Integer, ByVal vInd As Integer, ByVal newValue As Integer)
        Dim comission As SortedList(Of Integer, List(Of CIgaBaseItem)) = GetComission(TypeComis)
        If comission IsNot Nothing Then
            For Each l In comission.Values
                If l IsNot Nothing Then
                    For Each item As CIgaBaseItem In l
                        ' Writes only to active items whose component is one of the student-locked
                        ' codes, leaving out ИГА.реценз_рука_работы.
                        If IsActivItem(item) And ComponentStudLocked(item.Parent.КодВидаРаботы) And item.Parent.КодВидаРаботы <> ИГА.реценз_рука_работы Then
                            item.Stud(vInd) = newValue
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    Public Sub NewComisComment(ByVal TypeComis As Integer, ByVal vInd As Integer, ByVal newValue As String)
        Dim item As CIgaBaseItem
        ' Only the first active item of component 56 is updated; nothing happens when there is
        ' none.
        item = GetActivManItem(TypeComis)
        If item IsNot Nothing Then
            item.Name(vInd) = newValue
        End If
    End Sub

    Public Sub SetComisNagrParam(ByVal TypeComis As Integer, ByVal vInd As Integer, ByVal newValue As Boolean)
        ' Goes over every item of the commission regardless of profile and sets НеДляВсех only
        ' where the indexed entry exists.
        Dim c() As CIgaBaseItem = GetComponents(TypeComis)
        If c IsNot Nothing Then
            For Each item As CIgaBaseItem In c
                If item(vInd) IsNot Nothing Then item(vInd).НеДляВсех = newValue
            Next
        End If
    End Sub

End Class
