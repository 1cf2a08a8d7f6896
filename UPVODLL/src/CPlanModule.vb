' Wraps one plan owned by a CRUP, exposing its per-level row tables and its column collections for
' kinds of work, and seeding placeholder rows the plan lacks. The constructor copies the owner's
' plan, fills both column collections and sizes an error-flag array. The column-filter members
' build a new sorted dictionary on every call by testing each column's type through GetIDTypeVZ.
' InitEmptyData walks the plan's blocks, adds objects, modules or empty rows where a block or
' level has none, then calls InitEmpyRazd to prune or create distribution rows for hour records.
' All of them read and change the dataset held by the owning CRUP.
Partial Public Class CPlanModule

    Private fRUP As CRUP
    Private fParentPlan As CPlan
    Private fColumnsCntrColl As Collection
    Private fColumnsVZColl As Collection
    ''' <summary>
    ''' Starts at 2; the Mode setter accepts only 1 or 2, so it can never hold another value.
    ''' </summary>
    Private fMode As Integer = 2
    Private fID_O, fID_M, fID_D As Integer
    Private fNumVBlock As Integer
    Private fIsVisibleIndex As Boolean


    Public Progress As ProgressUpd = Nothing


    Private fErrCount As Integer
    ''' <summary>
    ''' ReDim with fErrCount gives indexes 0 to fErrCount, and the constructor clears only 1 to
    ''' fErrCount. Setting ErrCount later does not resize this array, so isNotConsidError still
    ''' throws for any index past the size set here.
    ''' </summary>
    Private fisNotConsidError() As Boolean

    Private Cl_ID As Byte = 0
    Private Cl_ID_M As Byte = 1
    Private Cl_IDMainDisc As Byte = 2
    Private Cl_IsEmpty As Byte = 3
    Private Cl_Name As Byte = 4

    Private Cl_Block As Byte = 5
    Private Cl_Ex As Byte = 6
    Private Cl_Zach As Byte = 7
    Private Cl_ZachO As Byte = 8
    Private Cl_KP As Byte = 9
    Private Cl_KR As Byte = 10
    Private Cl_Kontr As Byte = 11
    Private Cl_Ocenka As Byte = 12
    Private Cl_Ref As Byte = 13
    Private CL_Esse As Byte = 14
    Private Cl_RGR As Byte = 15
    Private Cl_ZETExp As Byte = 16
    Private Cl_ZETFact As Byte = 17


    ''' <summary>
    ''' Both are Byte, so the products computed in the constructor must stay at or below 255 or the
    ''' assignment throws an overflow.
    ''' </summary>
    Dim CountCCol As Byte = 0
    Dim CountCourseCol As Byte = 0


    Sub New(ByVal vRUP As CRUP)
        fRUP = vRUP
        fParentPlan = vRUP.Plan
        fColumnsCntrColl = New Collection
        fColumnsVZColl = New Collection
        ' Each of the CountI units takes three columns plus one more. For example, CountI = 2
        ' gives 2*3+1 = 7, and with CountC = 4 the course count is 4*7 = 28.
        CountCCol = fRUP.CountI * 3 + 1
        CountCourseCol = fRUP.CountC * (fRUP.CountI * 3 + 1)
        fID_O = 0
        fID_M = 0
        fID_D = 0

        fNumVBlock = 0
        ' Replaces the empty collections created just above with those built from the parent plan,
        ' so the earlier New calls only matter if these helpers fail.
        fColumnsVZColl = GetColumnVZColl(fParentPlan)
        fColumnsCntrColl = GetColumnCntrColl(fParentPlan)
        fErrCount = 17
        ReDim fisNotConsidError(fErrCount)
        For i As Integer = 1 To fErrCount
            fisNotConsidError(i) = False
        Next


    End Sub

    Public ReadOnly Property RUP() As CRUP
        Get
            RUP = fRUP
        End Get
    End Property

    Public ReadOnly Property ParentPlan() As CPlan
        Get
            ParentPlan = fParentPlan
        End Get
    End Property

    ''' <summary>
    ''' Looks up the level table by name in RUP.myPlanDS, for example index 2 gives
    ''' "СтрокиПлана_Уровень2". A level with no such table gives Nothing, and callers such as
    ''' MinIDTbl would then fail on Compute.
    ''' </summary>
    Default Public Overrides ReadOnly Property Table(ByVal index As Integer) As DataTable
        Get
            Table = RUP.myPlanDS.Tables("СтрокиПлана_Уровень" & index.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Starts from zero and takes the minimum of each level's MIN(ID), so the result is never
    ''' positive. For example, level minimums of 5, -3 and 2 give -3, and all-positive IDs give 0.
    ''' </summary>
    Public ReadOnly Property MinIDTbl() As Integer
        Get
            Dim rez As Integer = 0
            For i As Integer = 1 To RUP.CountLevel
                rez = Math.Min(rez, GetValueIsDBNull(Table(i).Compute("MIN(ID)", "")))

            Next
            If rez > 0 Then
                rez = 0
            End If
            MinIDTbl = rez
        End Get
    End Property

    Public Property ColumnsCntrColl() As Collection
        Get
            ColumnsCntrColl = fColumnsCntrColl
        End Get
        Set(value As Collection)
            fColumnsCntrColl = value
        End Set
    End Property


    ''' <summary>
    ''' Looks up by the ID's text key. Unlike the ColumnsVZColl(vID) overload, it does not catch the
    ''' error a missing key raises in a Collection.
    ''' </summary>
    Public ReadOnly Property ColumnsCntrColl(ByVal vID As Integer) As CColumn
        Get
            ColumnsCntrColl = Me.fColumnsCntrColl.Item(vID.ToString)
        End Get
    End Property

    Public Property ColumnsVZColl() As Collection
        Get
            ColumnsVZColl = fColumnsVZColl
        End Get
        Set(ByVal vColl As Collection)
            fColumnsVZColl = vColl
        End Set
    End Property

    ''' <summary>
    ''' Keeps columns whose type from GetIDTypeVZ is 11 or 6. They are keyed by column ID, so a
    ''' repeated ID keeps its first column and enumeration runs in ascending ID order.
    ''' </summary>
    Public ReadOnly Property ColumnsVZCollInSes() As SortedDictionary(Of Integer, CColumn)
        Get
            ColumnsVZCollInSes = New SortedDictionary(Of Integer, CColumn)
            For Each c As CColumn In Me.ColumnsVZColl
                Dim TypeVZ As Integer = GetIDTypeVZ(c.ID, fRUP.PlanDS)
                If TypeVZ = 11 Or TypeVZ = 6 Then
                    If Not ColumnsVZCollInSes.ContainsKey(c.ID) Then
                        ColumnsVZCollInSes.Add(c.ID, c)
                    End If
                End If
            Next
        End Get
    End Property

    Public ReadOnly Property ColumnsAttExVZColl() As SortedDictionary(Of Integer, CColumn)
        Get
            ColumnsAttExVZColl = New SortedDictionary(Of Integer, CColumn)
            For Each c As CColumn In Me.ColumnsVZColl
                Dim TypeVZ As Integer = GetIDTypeVZ(c.ID, fRUP.PlanDS)
                If TypeVZ = 11 Then
                    If Not ColumnsAttExVZColl.ContainsKey(c.ID) Then
                        ColumnsAttExVZColl.Add(c.ID, c)
                    End If
                End If
            Next

        End Get
    End Property


    ''' <summary>
    ''' Narrows the type-11 columns to those for which Main.GetVZKontactByID is true, passing
    ''' isKontactR through unchanged.
    ''' </summary>
    Public Function ColumnsKontactAttExVZColl(Optional isKontactR As Boolean = False) As SortedDictionary(Of Integer, CColumn)
        ColumnsKontactAttExVZColl = New SortedDictionary(Of Integer, CColumn)
        For Each c As CColumn In Me.ColumnsVZColl
            Dim TypeVZ As Integer = GetIDTypeVZ(c.ID, fRUP.PlanDS)
            If TypeVZ = 11 Then
                If Main.GetVZKontactByID(c.ID, fRUP.PlanDS, isKontactR) Then
                    If Not ColumnsKontactAttExVZColl.ContainsKey(c.ID) Then
                        ColumnsKontactAttExVZColl.Add(c.ID, c)
                    End If
                End If
            End If
        Next

    End Function


    ''' <summary>
    ''' Swallows any lookup failure and returns Nothing. GetDefExAbbr and GetDefExName rely on this
    ''' to fall back to their default texts when column 108 is absent.
    ''' </summary>
    Public ReadOnly Property ColumnsVZColl(ByVal vID As Integer) As CColumn
        Get
            Try
                ColumnsVZColl = CType(Me.fColumnsVZColl.Item(vID.ToString), CColumn)
            Catch ex As Exception
                ColumnsVZColl = Nothing
            End Try
        End Get
    End Property


    Public Property ID_Object() As Integer
        Get
            ID_Object = fID_O
        End Get
        Set(ByVal value As Integer)
            fID_O = value
        End Set
    End Property

    Public Property ID_Module() As Integer
        Get
            ID_Module = fID_M
        End Get
        Set(ByVal value As Integer)
            fID_M = value
        End Set
    End Property

    Public Property ID_Disc() As Integer
        Get
            ID_Disc = fID_D
        End Get
        Set(ByVal value As Integer)
            fID_D = value
        End Set
    End Property


    Public ReadOnly Property CountC() As Integer
        Get
            CountC = fRUP.CountC
        End Get
    End Property


    Public ReadOnly Property CountI() As Integer
        Get
            CountI = fRUP.CountI
        End Get
    End Property


    Public ReadOnly Property CountS() As Integer
        Get
            CountS = fRUP.CountS
        End Get
    End Property


    Public Property Mode() As Integer
        Get
            Mode = Me.fMode
        End Get
        Set(ByVal Value As Integer)
            ' Any other value, or the current one, is ignored without error.
            If (Value = 1 Or Value = 2) _
               And Value <> Me.fMode Then
                Me.fMode = Value
            End If
        End Set
    End Property

    Public Property ErrCount() As Integer
        Get
            ErrCount = Me.fErrCount
        End Get
        Set(ByVal value As Integer)
            fErrCount = value
        End Set
    End Property

    Public Property isNotConsidError(ByVal index As Integer) As Boolean
        Get
            isNotConsidError = fisNotConsidError(index)
        End Get
        Set(ByVal value As Boolean)
            fisNotConsidError(index) = value
        End Set
    End Property

    ''' <summary>
    ''' Returns "Контроль" when column 108 is missing, and "ПАтт" for EduSPO_NPO plans whose
    ''' abbreviation is still that default or when not OfflineDB. Otherwise, for a band, an
    ''' abbreviation longer than five characters is split after its fourth character, for example
    ''' "ABCDEFG" becomes "ABCD EFG", while five or fewer characters are returned as is.
    ''' </summary>
    Public Function GetDefExAbbr(Optional forBand As Boolean = True)
        GetDefExAbbr = "Контроль"
        Dim myColVZEx As CColumn = ColumnsVZColl(108)
        If Not myColVZEx Is Nothing Then
            If fRUP.EduSPO_NPO AndAlso (myColVZEx.Abbr = "Контроль" OrElse Not Constants.OfflineDB) Then
                GetDefExAbbr = "ПАтт"
            Else
                GetDefExAbbr = If(forBand,
                                    If(myColVZEx.Abbr.Length > 5, Microsoft.VisualBasic.Left(myColVZEx.Abbr, 4) & " " & myColVZEx.Abbr.Substring(4, myColVZEx.Abbr.Length - 4), myColVZEx.Abbr),
                                    myColVZEx.Abbr)
            End If
        End If
    End Function
    ''' <summary>
    ''' Follows the same choice as GetDefExAbbr but uses FullName and never splits the text.
    ''' </summary>
    Public Function GetDefExName(Optional forBand As Boolean = True)
        GetDefExName = "Часы на контроль"
        Dim myColVZEx As CColumn = ColumnsVZColl(108)
        If Not myColVZEx Is Nothing Then
            If fRUP.EduSPO_NPO AndAlso (myColVZEx.FullName = "Часы на контроль" OrElse Not Constants.OfflineDB) Then
                GetDefExName = "Промежуточная аттестация"
            Else
                GetDefExName = myColVZEx.FullName
            End If
        End If
    End Function

    ''' <summary>
    ''' Renames the level-3 preparation programmes by the plan's education-level code. Code 2 or 3
    ''' gives two alternative names, with the name for programme code 3 differing from all others.
    ''' Any other level code sets the name to an empty string.
    ''' </summary>
    Public Sub InitProgramName()
        Dim ProgramRows As DataRow()
        ProgramRows = fRUP.PlanDS.ПрограммаПодготовки.Select("Уровень=" & 3)
        For Each r As SOLBEFEN.dsSOLBEFEN.ПрограммаПодготовкиRow In ProgramRows
            Dim NewProgramName As String = ""
            Select Case fRUP.MyPlanRow.КодУровняОбразования
                Case 2
                    If r.Код = 3 Then
                        NewProgramName = "академический бакалавриат"
                    Else
                        NewProgramName = "прикладной бакалавриат"
                    End If
                Case 3
                    If r.Код = 3 Then
                        NewProgramName = "академическая магистратура"
                    Else
                        NewProgramName = "прикладная магистратура"
                    End If
            End Select
            r.Наименование = NewProgramName
        Next
        ' Commits the renames so that the rewritten names are not pending modifications in the
        ' dataset afterwards.
        fRUP.PlanDS.ПрограммаПодготовки.AcceptChanges()
    End Sub


    Public Sub InitEmptyData()
        Dim myRows As DataRow()
        ' Takes this plan's blocks whose block type is Profession or PrFormir.
        myRows = fRUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & fRUP.MyPlanRow.Код & " and (ТипБлока=" & TypeBlock.Profession & " OR ТипБлока=" & TypeBlock.PrFormir & ")")
        For Each cikRow As SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow In myRows
            ' AndAlso binds tighter than OrElse. A block is therefore skipped when its old code is
            ' CNs.Platform, or when Физкультура is set and the block already has plan rows.
            If GetValueIsDBNull(cikRow.Item("СтарыйКод")) = CNs.Platform OrElse GetValueIsDBNull(cikRow.Item("Физкультура")) AndAlso
            fRUP.PlanDS.ПланыСтроки.Select("КодБлока=" & cikRow.Item("Код")).Length > 0 Then Continue For
            ' Child blocks of type Fakul or Speciality decide whether the block is filled child by
            ' child.
            Dim cikRows As DataRow() = fRUP.PlanDS.ПланыЦиклы.Select("КодРодителя=" & cikRow.Item("Код") & " and (ТипБлока=" & TypeBlock.Fakul & " OR ТипБлока=" & TypeBlock.Speciality & ")")
            If cikRows.Length > 0 Then

                For Each rw As DataRow In cikRows
                    ' A child qualifies if it is not Priakt and its old code is neither SocGum nor
                    ' TzGei, or if it is Priakt and OST is at least 3.5.
                    If GetValueIsDBNull(rw.Item("ТипОбъекта")) <> TypeObject.Priakt AndAlso
                   GetValueIsDBNull(rw.Item("СтарыйКод")) <> CNs.SocGum AndAlso GetValueIsDBNull(rw.Item("СтарыйКод")) <> CNs.TzGei OrElse
                   (GetValueIsDBNull(rw.Item("ТипОбъекта")) = TypeObject.Priakt AndAlso fRUP.OST >= 3.5) Then
                        ' Final-attestation objects are added only when no Priakt row exists
                        ' anywhere in ПланыСтроки and DetailGiA is off. EduInt plans get two such
                        ' objects and the rest get one.
                        If GetValueIsDBNull(rw.Item("ТипОбъекта")) = TypeObject.Priakt AndAlso fRUP.OST >= 3.5 AndAlso
                       Not fRUP.DetailGiA AndAlso fRUP.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & TypeObject.Priakt).Length = 0 Then
                            If fRUP.EduInt Then
                                AddNewObject(rw.Item("Код"), rw.Item("Код"), GetValueIsDBNull(fRUP.MyPlanRow.Item("КодООП")), If(IsDBNull(fRUP.MyPlanRow.Item("Код")), 0, fRUP.MyPlanRow.Item("Код")), TypeObject.Priakt, 1, 1, "Подготовка к сдаче и сдача государственного экзамена", True, 0, 0)
                                AddNewObject(rw.Item("Код"), rw.Item("Код"), GetValueIsDBNull(fRUP.MyPlanRow.Item("КодООП")), If(IsDBNull(fRUP.MyPlanRow.Item("Код")), 0, fRUP.MyPlanRow.Item("Код")), TypeObject.Priakt, 1, 1, "Подготовка к процедуре защиты и защита выпускной квалификационной работы", True, 0, 0)
                            Else
                                AddNewObject(rw.Item("Код"), rw.Item("Код"), GetValueIsDBNull(fRUP.MyPlanRow.Item("КодООП")), If(IsDBNull(fRUP.MyPlanRow.Item("Код")), 0, fRUP.MyPlanRow.Item("Код")), TypeObject.Priakt, 1, 1, "Государственная итоговая аттестация", True, 0, 0)

                            End If
                        End If
                        ' Every qualifying child gets an empty row at level 1, whether or not
                        ' objects were just added for it.
                        AddNewEmptyRow(rw.Item("Код"), rw.Item("Код"), 1, rw.Item("ТипОбъекта"), 1, GetValueIsDBNull(fRUP.MyPlanRow.Item("КодООП")), 0, 0)
                    End If
                Next
                ' The parent block itself gets an empty row only when it is Priakt, OST is exactly
                ' 3.75 and EduOrd_Int is off.
                If GetValueIsDBNull(cikRow.Item("ТипОбъекта")) = TypeObject.Priakt AndAlso fRUP.OST = 3.75 AndAlso Not fRUP.EduOrd_Int Then
                    AddNewEmptyRow(cikRow.Item("Код"), cikRow.Item("Код"), 1, cikRow.Item("ТипОбъекта"), 1, GetValueIsDBNull(fRUP.MyPlanRow.Item("КодООП")), 0, 0)
                End If
            ElseIf cikRow.ТипБлока = TypeBlock.PrFormir AndAlso fRUP.PlanDS.ПланыСтроки.Select("КодБлока=" & cikRow.Item("Код")).Length = 0 Then
                ' A PrFormir block with no child blocks and no rows gets a starter module through
                ' ModulPlan rather than an empty row.
                fRUP.ModulPlan.AddNewModInTable(cikRow.Item("Код"), 1, cikRow.Item("Код"), cikRow.Item("Код"), 1, 1, 2, GetValueIsDBNull(fRUP.MyPlanRow.Item("КодАктивногоООП")), "Модуль 1", 0, 0)

            ElseIf cikRow.ТипБлока = TypeBlock.PrFormir AndAlso fRUP.EduSPO Then
                ' A PrFormir block that already has rows still gets an empty row of object type 3
                ' in EduSPO plans.
                AddNewEmptyRow(cikRow.Item("Код"), cikRow.Item("Код"), 1, 3, 1, GetValueIsDBNull(fRUP.MyPlanRow.Item("КодООП")), 0, 0)
            ElseIf cikRow.ТипБлока <> TypeBlock.PrFormir AndAlso fRUP.PlanDS.ПланыЦиклы.Select("КодРодителя=" & cikRow.Item("Код")).Length = 0 Then
                ' A block of another type gets an empty row only when it has no child blocks at
                ' all.
                AddNewEmptyRow(cikRow.Item("Код"), cikRow.Item("Код"), 1, cikRow.Item("ТипОбъекта"), 1, GetValueIsDBNull(fRUP.MyPlanRow.Item("КодООП")), 0, 0)
            End If
        Next
        ' Stops one level short because each row found here adds its empty row into level i+1.
        For i As Integer = 1 To fRUP.CountLevel - 1
            For Each v As DataRow In Me.Table(i).Select("TypeObject=" & TypeObject.Branch & " or TypeObject=" & TypeObject.Module1)
                Dim TypeEmptyRow As Integer

                ' Branches get empty-row kind 1. Modules get kind 3 when the next level already
                ' holds Modul children or Multiselect is set, otherwise kind 2.
                Select Case v.Item("TypeObject")
                    Case TypeObject.Branch
                        TypeEmptyRow = 1
                    Case TypeObject.Module1
                        If (Me.Table(i + 1).Select("IDParent=" & v.Item("ID") & " and VidObject=" & VidObject.Modul).Length > 0 OrElse GetValueIsDBNull(v.Item("Multiselect"))) Then
                            TypeEmptyRow = 3
                        Else
                            TypeEmptyRow = 2
                        End If
                    Case Else
                        TypeEmptyRow = 1
                End Select
                ' Finds the owning block by primary key; rows whose IDPart matches no block are
                ' skipped.
                Dim rw As DataRow = fRUP.PlanDS.ПланыЦиклы.Rows.Find(v.Item("IDPart"))
                If rw IsNot Nothing Then
                    If rw("ТипБлока") = TypeBlock.PrFormir Then
                        ' For PrFormir blocks, the row is added only if the next level has no
                        ' child with IsNotEmpty = 0, so repeated calls do not stack empty rows.
                        ' Other block types get one on every call.
                        If Me.Table(i + 1).Select("IDParent = " & v.Item("ID") & " AND IsNotEmpty = 0").Length = 0 Then
                            AddNewEmptyRow(v.Item("ID"), v.Item("IDPart"), i + 1, 2, TypeEmptyRow, GetValueIsDBNull(v.Item("IDProfil")), 0, 0)
                        End If
                    Else
                        AddNewEmptyRow(v.Item("ID"), v.Item("IDPart"), i + 1, rw("ТипОбъекта"), TypeEmptyRow, GetValueIsDBNull(v.Item("IDProfil")), 0, 0)
                    End If

                End If
            Next

        Next i
        Me.InitEmpyRazd()
    End Sub

    ''' <summary>
    ''' Each flag turns on one independent pass: kp for the KoIkR/KoIkA hour rows and pr for
    ''' non-dispersed practice rows.
    ''' </summary>
    Public Sub InitEmpyRazd(Optional kp As Boolean = True, Optional pr As Boolean = True)
        If (kp) Then
            Dim myRow As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow = Nothing
            Dim rwsRazdel As DataRow() = Nothing
            For Each rw As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In fRUP.PlanDS.ПланыНовыеЧасы.Select("КодВидаРаботы=" & ViewWorks.KoIkR & " or КодВидаРаботы=" & ViewWorks.KoIkA)
                ' Hour rows without a semester or object code are left untouched.
                If (rw.IsСеместрNull OrElse rw.IsКодОбъектаNull) Then Continue For
                myRow = fRUP.PlanDS.ПланыСтроки.FindByКод(rw.КодОбъекта)
                If myRow Is Nothing Then Continue For
                ' Hour rows with a positive session, or whose object is a Module1 or Branch, lose
                ' all their distribution rows.
                If (Not rw.IsСессияNull AndAlso rw.Сессия > 0) OrElse (Not myRow.IsТипОбъектаNull AndAlso (myRow.ТипОбъекта = TypeObject.Module1 OrElse myRow.ТипОбъекта = TypeObject.Branch)) Then
                    rwsRazdel = fRUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & rw.Item("Код").ToString)
                    For idrow As Integer = rwsRazdel.Length - 1 To 0 Step -1
                        rwsRazdel(idrow).Delete()
                    Next
                ElseIf rw.Семестр > 0 Then
                    ' Otherwise exactly one distribution row without a department is kept. One is
                    ' added when there is none, and extras are deleted from the end while index 0
                    ' is kept, for example three rows lose indexes 2 and 1.
                    rwsRazdel = fRUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & rw.Item("Код").ToString & " and IsNull(КодКафедры,0)=0 ")
                    If rwsRazdel.Length = 0 Then
                        AddDistr(rw.Item("Код"), 0, 0, 0, 0, 0, 0, 0, 0, False, "", 0, False)
                    ElseIf rwsRazdel.Length > 1 Then
                        For idrow As Integer = rwsRazdel.Length - 1 To 1 Step -1
                            rwsRazdel(idrow).Delete()
                        Next
                    End If
                    ' Runs after the distribution rows are settled for this hour row.
                    Me.CalculateStudCount(rw.Код)
                End If
            Next
        End If
        If pr Then
            For Each rwPr As DataRow In fRUP.PlanDS.ПланыСтроки.Select("ТипОбъекта=" & TypeObject.PrakDisc & " and РассредПрактика=false")
                For Each rwHours As DataRow In fRUP.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rwPr.Item("Код") & " and КодВидаРаботы=" & ViewWorks.NeDPraktH)
                    ' A practice hour row gets a department-less distribution row seeded with its
                    ' weeks and days only if it has none, so repeated calls add nothing more.
                    If fRUP.PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы=" & rwHours.Item("Код") & " and IsNull(КодКафедры,0)=0 ").Length = 0 Then
                        AddDistr(rwHours.Item("Код"), 0, 0, GetValueIsDBNull(rwHours.Item("Недель")), GetValueIsDBNull(rwHours.Item("Дней")), 0, 0, 0, 0, False, "", 0, False)
                    End If
                Next
            Next
        End If

    End Sub

End Class
