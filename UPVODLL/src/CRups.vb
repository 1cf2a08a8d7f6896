' Exposes a plan's settings and display labels, and builds row-filter strings, all worked out from
' the plan's loaded data rather than stored separately. Most members read MyPlanRow, PlanParamRow
' or tables of PlanDS, together with the OST and EduForm values, so those rows must be loaded
' before the members are used. Some members return a default when a row is Nothing; the DefFilter
' functions and several setters read MyPlanRow or PlanParamRow directly and expect it to be
' present. The filter strings use DataTable.Select/DataView expression syntax (IsNull, IN,
' bracketed column names), and the Bool variant repeats one of them in memory.
Imports SOLBEFEN
Imports SOLBEFEN.Global
Imports System.ComponentModel
Imports UPVODLL.Main
Imports System.IO
Imports DevExpress.XtraEditors
Imports SOLBEFEN.CRupDB

Partial Public Class CRUP

    ''' <summary>
    ''' Both counts are passed straight through from GYP; this class keeps no copy of them.
    ''' </summary>
    Public ReadOnly Property CountC As Integer
        Get
            Return GYP.CountC
        End Get
    End Property

    Public ReadOnly Property CountI As Integer
        Get
            Return GYP.CountI
        End Get
    End Property

    ''' <summary>
    ''' Unlike CountC and CountI, this count is held here in iCountS, and NameSession uses it to
    ''' label the last sessions.
    ''' </summary>
    Public Property CountS As Integer
        Get
            Return iCountS
        End Get
        Set(value As Integer)
            iCountS = value
        End Set
    End Property

    Public Property OST() As Single
        Get
            Return fOST
        End Get
        Set(ByVal aValue As Single)
            fOST = aValue
        End Set
    End Property
    ''' <summary>
    ''' Maps the numeric standard version to its printed label by exact comparison. 3.5 and 3.75 are
    ''' exact in binary, so those comparisons match. Values 4.5 map to "ФГОС-5", and 3.75 depends on
    ''' EduAsp. Any other value falls through to its own number, so OST=2 gives "ФГОС-2".
    ''' </summary>
    Public ReadOnly Property OSTText() As String
        Get
            Dim Res As String
            If OST = 3 Then
                Res = "ФГОС-3"
            ElseIf OST = 3.5 Then
                Res = "ФГОС-3+"
            ElseIf OST = 3.75 Then
                Res = If(EduAsp, "ФГТ (2022)", "ФГОС-3++")
            ElseIf OST = 4 Then
                Res = "ФГОС-4"
            ElseIf OST = 4.5 Then
                Res = "ФГОС-5"
            Else
                Res = "ФГОС-" & OST.ToString
            End If
            Return Res
        End Get
    End Property
    ''' <summary>
    ''' Returns an uppercase level heading for higher-education forms. For the two SPO forms it
    ''' returns a short phrase only when OST is above 3, and an empty string otherwise.
    ''' </summary>
    Public ReadOnly Property EduText() As String
        Get
            Dim Res As String

            Select Case EduForm
                Case Constants.EduForm.Specialist
                    Res = "СПЕЦИАЛИСТЫ"
                Case Constants.EduForm.Bakalavr
                    Res = "БАКАЛАВРЫ"
                Case Constants.EduForm.Magistr
                    Res = "МАГИСТРЫ"
                Case Constants.EduForm.Aspirant
                    Res = "АСПИРАНТЫ"
                Case Constants.EduForm.Asistent
                    Res = "АССИСТЕНТУРА-СТАЖИРОВКА"
                Case Constants.EduForm.Internatura
                    Res = "ИНТЕРНЫ"
                Case Constants.EduForm.Ordinatura
                    Res = "ОРДИНАТОРЫ"
                Case Constants.EduForm.SPO
                    Res = If(OST > 3, "по профессии", "")
                Case Constants.EduForm.SPOAppend
                    Res = If(OST > 3, "по специальности", "")
                Case Else
                    Res = ""
            End Select

            Return Res
        End Get
    End Property

    ''' <summary>
    ''' Default indexed property giving the level name in a grammatical case selected by vCase. For
    ''' forms or vCase values with no matching branch (for example Magistr with vCase=4), Res is
    ''' never assigned and the property returns Nothing.
    ''' </summary>
    Default Public ReadOnly Property EduLevelText(ByVal vCase As Integer) As String
        Get
            Dim Res As String

            Select Case EduForm
                Case Constants.EduForm.Specialist
                    Select Case vCase
                        Case 1, 4
                            Res = "Специалитет"
                        Case 2
                            Res = "Специалитета"
                    End Select
                Case Constants.EduForm.Bakalavr
                    Select Case vCase
                        Case 1, 4
                            Res = "Бакалавриат"
                        Case 2
                            Res = "Бакалавриата"
                    End Select
                Case Constants.EduForm.Magistr
                    Select Case vCase
                        Case 1
                            Res = "Магистратура"
                        Case 2
                            Res = "Магистратуры"
                    End Select
                Case Else
                    Res = ""
            End Select

            Return Res
        End Get
    End Property

    ''' <summary>
    ''' Prefers the flag stored in the plan parameters. If reading it throws (no row, or the row
    ''' cannot supply it), the value kept in the field is returned instead.
    ''' </summary>
    Public ReadOnly Property IsWithoutZE As Boolean
        Get
            Dim Res As Boolean
            Try
                Res = PlanParamRow.IsWithoutZE
            Catch ex As Exception
                Res = fIsWisoutZE
            End Try
            Return Res
        End Get
    End Property

    ''' <summary>
    ''' True when the plan parameter TypeGYP equals the CalendarGYP constant.
    ''' </summary>
    Public ReadOnly Property IsNewGYP As Boolean
        Get
            Return GetValueIsDBNull(PlanParamRow("TypeGYP")) = Constants.TypeGYP.CalendarGYP
        End Get
    End Property

    ''' <summary>
    ''' VB And binds tighter than Or, so this is fIsOnlyAud Or (exactly one selected work kind And
    ''' that kind is code 142). Both sides are always evaluated. Any exception, for example a
    ''' missing table, yields False.
    ''' </summary>
    Public ReadOnly Property IsOnlyAud As Boolean
        Get
            Dim Res As Boolean
            Try
                If fIsOnlyAud Or PlanDS.ВыбранныеВидыРабот.Rows.Count = 1 And PlanDS.ВыбранныеВидыРабот.Select("КодВидаРабот=" & 142).Length > 0 Then
                    Res = True
                End If
            Catch ex As Exception
                Res = False
            End Try
            Return Res
        End Get
    End Property

    Public ReadOnly Property FileName As String
        Get
            Return Path.GetFileName(fFileName)
        End Get
    End Property

    ''' <summary>
    ''' A .plx name loses only its extension. For other names, the plan-type suffixes are also
    ''' removed wherever they appear in the name: "abc.plm.xml" becomes "abc.plm" after
    ''' GetFileNameWithoutExtension, then "abc". Only all-lower or all-upper suffixes are removed,
    ''' so ".Plm" stays.
    ''' </summary>
    Public ReadOnly Property ShortFileNameWithoutExt As String
        Get
            Dim Res As String
            Dim sName As String = Path.GetFileNameWithoutExtension(fFileName)
            If Path.GetExtension(fFileName).ToLower = ".plx" Then
                Res = sName
            Else
                sName = sName.Replace(".pli", "")
                sName = sName.Replace(".plm", "")
                sName = sName.Replace(".plz", "")
                sName = sName.Replace(".PLI", "")
                sName = sName.Replace(".PLM", "")
                sName = sName.Replace(".PLZ", "")
                Res = sName
            End If
            Return Res
        End Get
    End Property

    Public Property FullFileName As String
        Get
            Return fFileName
        End Get
        Set(value As String)
            fFileName = value
        End Set
    End Property

#Region "Правила"

    ''' <summary>
    ''' Indicates that the plan is based on SO
    ''' </summary>
    Public ReadOnly Property isBase_SO As Boolean
        Get
            ' True for either of two base codes in КодБазы.
            Return (GetValueIsDBNull(MyPlanRow("КодБазы")) = EduBase.SO OrElse GetValueIsDBNull(MyPlanRow("КодБазы")) = EduBase.ELNENO)
        End Get
    End Property

    ''' <summary>
    ''' Indicates that education is of type SPO/NPO
    ''' </summary>
    Public ReadOnly Property EduSPO_NPO As Boolean
        Get
            Return EduForm = Constants.EduForm.SPO OrElse EduForm = Constants.EduForm.SPOAppend
        End Get
    End Property

    ''' <summary>
    ''' Indicates that SPO plan as 3.0 (TSG)
    ''' </summary>
    Public ReadOnly Property asOldSPO As Boolean
        Get
            ' Holds only for SPO/NPO plans with OST above 3.5 whose parameter flag
            ' FlagHinWAsOldSPO is set.
            Return EduSPO_NPO AndAlso OST > 3.5 AndAlso GetValueIsDBNull(PlanParamRow("FlagHinWAsOldSPO"))
        End Get
    End Property

    Public ReadOnly Property HasAltNameProfession As Boolean
        Get
            ' The Select compares two columns of the same row, so this is True when any activity
            ' row has Наименование different from Name.
            Return EduSPO_NPO AndAlso PlanDS.ПланыВидыДеятельности.Select("Наименование <> Name").Length > 0
        End Get
    End Property

    ''' <summary>
    ''' Является ли план аспирантуры планом ФГТ (2022) (ФГТ 3.75)
    ''' </summary>
    Public ReadOnly Property asAspFGT2022 As Boolean
        Get
            Return EduAsp AndAlso OST = 3.75
        End Get
    End Property
#End Region

#Region "Наименование"
    ''' <summary>
    ''' Builds the one-line plan caption. A profile part is added only when the plan has an active
    ''' OOP, that OOP has a parent, and a flag was passed. If both flags are set and both values are
    ''' present, the name replaces the prefix because it is assigned second. Note that the two
    ''' variants use different colon spacing.
    ''' </summary>
    Public ReadOnly Property RUPInfoForPrint(Optional ByVal isProfName As Boolean = False, Optional ByVal isProfPref As Boolean = False) As String
        Get
            Dim txtProf As String = Title.SpecCode
            Dim txtSpecPlz As String = Title.SpecCode2
            Dim txtProfil As String = ""

            If Not IsDBNull(MyPlanRow("КодАктивногоООП")) And (isProfPref Or isProfName) Then
                Dim ooppl = PlanDS.ООП.FindByКод(MyPlanRow.КодАктивногоООП)
                If Not ooppl.IsКодРодительскогоООПNull Then
                    If (isProfPref And (GetStrValueIsDBNull(ooppl("Префикс")) <> "")) Then
                        txtProfil = ", " & LCase(NameProfil) & ": " & ooppl.Префикс
                    End If
                    If (isProfName And (GetStrValueIsDBNull(ooppl.Название) <> "")) Then
                        txtProfil = ", " & LCase(NameProfil) & " : " & ooppl.Название
                    End If
                End If
            End If

            ' A missing file name prints as "новый", and missing codes print as underscores.
            ' EduForm 10 or 11 adds a specialization part. The start year is printed only when it
            ' is greater than zero, otherwise as underscores.
            Return "Учебный план " & Title.EduType(True, True) & _
            " '" & If(FileName = "", "новый", FileName) & "', " & _
            LCase(Title.SpecCaption) & " " & If(txtProf <> "", txtProf, "__________") & _
            If((EduForm = 11 Or EduForm = 10), ", специализация " & _
            If(txtSpecPlz <> "", txtSpecPlz, "__________"), "") & _
            txtProfil & _
            ", год начала подготовки " & If(GetValueIsDBNull(MyPlanRow("ГодНачалаПодготовки")) > 0, GetValueIsDBNull(MyPlanRow("ГодНачалаПодготовки")), "______")
        End Get
    End Property
#End Region

#Region "Правила по работе с видами нагрузки"
    Public Property DetailGiA As Boolean
        Get
            Return fDetailGIA
        End Get
        Set(ByVal value As Boolean)
            fDetailGIA = value
        End Set
    End Property
    ''' <summary>
    ''' With no plan row the getter reports True. The setter ignores any exception, so assigning
    ''' with no plan row changes nothing.
    ''' </summary>
    Public Property DinIGA(Optional ByVal upd As Boolean = False) As Boolean
        Get
            If MyPlanRow Is Nothing Then Return True

            Return GetValueIsDBNull(MyPlanRow.ДвИГА)
        End Get
        Set(ByVal value As Boolean)
            Try
                MyPlanRow.ДвИГА = value
            Catch ex As Exception

            End Try
        End Set
    End Property
    ''' <summary>
    ''' Behaves the same way as DinIGA, but for the ГвИГА column.
    ''' </summary>
    Public Property GinIGA(Optional ByVal upd As Boolean = False) As Boolean
        Get
            If MyPlanRow Is Nothing Then Return True

            Return GetValueIsDBNull(MyPlanRow.ГвИГА)
        End Get
        Set(ByVal value As Boolean)
            Try
                MyPlanRow.ГвИГА = value
            Catch ex As Exception

            End Try
        End Set
    End Property
    ''' <summary>
    ''' Признак вариативной части, формируемой за счет дисциплин по выбору
    ''' </summary>
    Public ReadOnly Property ElectDiscInBasePart() As Boolean
        Get
            ' A missing parameter row and a null column both read as False.
            If PlanParamRow Is Nothing Then Return False
            If PlanParamRow.IsElectDiscInBasePartNull Then Return False
            Return PlanParamRow.ElectDiscInBasePart
        End Get
    End Property

#End Region

#Region "Список кафедр в работе"
    Public ReadOnly Property KafList() As String()
        Get
            Return fKafList
        End Get
    End Property
#End Region

    Public ReadOnly Property IzuchenoPerezachtenoString As String
        Get
            Return "ИЗУЧЕНО И ЗАЧТЕНО"
        End Get
    End Property

#Region "Интерфейс"
    ''' <summary>
    ''' Получить название раздела видов деятельности
    ''' </summary>
    Public ReadOnly Property NameVD(Optional ByVal flagPrint As Boolean = False, Optional ByVal vTypeVD As Integer = 0)
        Get
            ' For SPO/NPO, the on-screen title gains the workers' professions part only if some
            ' activity row has Тип=1. The print title is picked by vTypeVD instead. Other plans
            ' get a title that depends on whether OST is above 3.5.
            If EduSPO_NPO Then
                Dim resStr As String = "Виды деятельности"
                If (flagPrint = False) Then
                    If PlanDS.ПланыВидыДеятельности.Select("Тип=1").Length > 0 Then resStr &= ". Профессии рабочих, должности служащих"
                Else
                    resStr = If(vTypeVD = 0, "Виды деятельности", "Освоение профессий рабочих, должностей служащих:")
                End If

                Return resStr
            Else
                If OST > 3.5 Then
                    Return "Типы задач профессиональной деятельности"
                Else
                    Return "Виды профессиональной деятельности"
                End If
            End If
        End Get
    End Property
    ''' <summary>
    ''' Получает название сессии по номеру курса и сессии
    ''' </summary>
    Public ReadOnly Property NameSession(ByVal c As Integer, ByVal s As Integer, Optional ByVal isWithoutSes As Boolean = False) As String
        Get
            ' A non-empty name stored in Заезды for this course and session wins. Null course or
            ' session values compare as 0.
            Dim dr() = PlanDS.Заезды.Select("IsNull(Курс,0)=" & c & " and IsNull(Сессия,0)=" & s & " and Название<>'' and not Название is null")
            If (Not dr Is Nothing) AndAlso (dr.Length > 0) Then
                Return DirectCast(dr(0), dsSOLBEFEN.ЗаездыRow).Название
            Else
                ' With fewer than four sessions, sessions are labelled counting back from the last
                ' one. With CountS=3, s=3 gives "Летняя", s=2 "Зимняя" and s=1 "Установочная".
                ' With four or more sessions, or any other difference, the result is "Сессия s".
                If (CountS < 4) Then
                    Select Case (CountS - s)
                        Case 0 : Return "Летняя сессия"
                        Case 1 : Return "Зимняя сессия"
                        Case 2 : Return "Установочная сессия"
                    End Select
                End If
                Return "Сессия " & s.ToString
            End If
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Тип базы для переаттестации (если таковая есть)
    ''' </summary>
    Public ReadOnly Property TypeReduce As Integer
        Get
            ' If reading ТипПереаттестации throws, for example on a null value, the result falls
            ' back to 1 when the Sokr or Indiv setting is on, and to 0 otherwise.
            Try
                Return MyPlanRow.ТипПереаттестации
            Catch ex As Exception
                If Settings.Sokr Or Settings.Indiv Then Return 1

                Return 0
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Определяет код профиля текущего плана.
    ''' </summary>
    Public Function ActivProfil() As Integer
        ' Returns 0 both when there is no plan row and when no active OOP is set.
        If MyPlanRow Is Nothing Then Return 0

        If MyPlanRow.IsКодАктивногоООПNull Then
            Return 0
        Else
            Return MyPlanRow.КодАктивногоООП
        End If

    End Function

    ''' <summary>
    ''' Takes the distinct department codes used by plan rows and allows those departments even if
    ''' deleted. Codes 5 and 7 give "([Удалена]=false or IsNull([Удалена],0)=0) OR Код IN (5, 7)".
    ''' With no codes, only undeleted departments pass.
    ''' </summary>
    Public Function KafFilter() As String
        Dim dv As DataView = New DataView(PlanDS.ПланыСтроки)
        Dim dt As DataTable = dv.ToTable(True, "КодКафедры")
        Dim KafList As String = ""

        For Each r As DataRow In dt.Rows
            If Not r("КодКафедры").ToString = "" Then
                KafList &= If(KafList = "", "", ", ") & r("КодКафедры").ToString
            End If
        Next
        If Not KafList = "" Then KafList = " OR Код IN (" & KafList & ")"
        Return "([Удалена]=false or IsNull([Удалена],0)=0)" & KafList
    End Function

    ''' <summary>
    ''' Accepts rows with no OOP, the plan's OOP, or the active profile (or ProfilID when it is
    ''' non-zero). With КодООП=10 and active 12 the result is "(IsNull([КодООП],0)=0 or
    ''' IsNull([КодООП],0)=10 or IsNull([КодООП],0)=12)".
    ''' </summary>
    Public Function DefFilterOOPCode(Optional ByVal AttrName As String = "КодООП", Optional ByVal ProfilID As Integer = 0) As String
        Return "(IsNull([" & AttrName & "],0)=0 or IsNull([" & AttrName & "],0)=" & GetValueIsDBNull(MyPlanRow("КодООП")) & " or IsNull([" & AttrName & "],0)=" & If(ProfilID <> 0, ProfilID.ToString, GetValueIsDBNull(MyPlanRow("КодАктивногоООП"))) & ")"
    End Function

    ''' <summary>
    ''' Whether the connected database belongs to the organisation with the flagMELRADEX features
    ''' (index files of the copies, the holidays note). Its key is not in the sources: the database
    ''' says so in its Параметры table (Параметр "SFI", Значение "1"). Called only online.
    ''' </summary>
    Private Function IsSFI() As Boolean
        ' Offline, or when the check fails, the answer is False without querying. A missing
        ' parameter row makes ExecuteScalar return Nothing, which Convert.ToString turns into "",
        ' so that also reads as False.
        If Not SOLBEFEN.Global.ChkConnect() Then Return False
        Using cmd As New System.Data.SqlClient.SqlCommand("SELECT Значение FROM Параметры WHERE Параметр = @p", SOLBEFEN.Global.cnn)
            cmd.Parameters.AddWithValue("@p", "SFI")
            Return Convert.ToString(cmd.ExecuteScalar()) = "1"
        End Using
    End Function

    ''' <summary>
    ''' The ПланыСтроки key of a level-table row: its ID column holds ПланыСтроки.Код, and IDBox gives
    ''' it as the Integer FindByКод takes.
    ''' </summary>
    Public Function IDBox(ByVal vID As Object) As Integer
        ' CInt throws on DBNull or a non-numeric value, so callers must pass a filled ID.
        Return CInt(vID)
    End Function

    ''' <summary>
    ''' The in-memory form of DefFilterOOPCode. Here oopId=0 stands for the null case that the
    ''' string filter handles with IsNull(...,0).
    ''' </summary>
    Public Function DefFilterOOPCodeBool(ByVal oopId As Integer, Optional ByVal ProfilID As Integer = 0) As Boolean
        Return (oopId = 0) OrElse
               (oopId = GetValueIsDBNull(MyPlanRow("КодООП"))) OrElse
               (oopId = If(ProfilID <> 0, ProfilID, GetValueIsDBNull(MyPlanRow("КодАктивногоООП"))))
    End Function

    ''' <summary>
    ''' Filters on the profile column with a non-empty index, then limits the result to rows whose
    ''' КодСтроки is one of the plan rows that pass the OOP filter. With no such rows the limiting
    ''' clause is omitted and only the profile part applies.
    ''' </summary>
    Public Function DefFilterCmptDisc() As String
        Dim filtProfile As String = DefFilterOOPCode("КодПрофиля") & " AND Индекс <>''"
        Dim CmptStr As String = ""

        Dim rCmptS = PlanDS.ПланыСтроки.Select(DefFilterOOPCode("КодООП"))

        For Each odr As dsSOLBEFEN.ПланыСтрокиRow In rCmptS
            CmptStr &= If(CmptStr <> "", " OR ", "") & " КодСтроки = " & odr.Код
        Next
        If CmptStr <> "" Then CmptStr = " AND (" & CmptStr & ")"

        Return filtProfile & CmptStr
    End Function

    ''' <summary>
    ''' Опрделяет фильтр фильиалов
    ''' </summary>
    Public Function DefFilterFilial() As String
            Dim Res As String = ""

            ' Res is non-empty after this first step, so every later separator check adds " OR ".
            Res += If(MyPlanRow.IsNull("КодОрганизации"), "[КодРодителя] IS NOT NULL", "[КодРодителя] = " & GetValueIsDBNull(MyPlanRow("КодОрганизации")))

            Res += If(MyPlanRow.IsNull("КодПодразделения"), "", If(Res = "", "", " OR ") & "[Код_филиала] = " & GetValueIsDBNull(MyPlanRow("КодПодразделения")))

            Res = Res & If(Res = "", "", " OR ") & "[КодРодителя] IS NULL"

            ' Head-institution rows are excluded unless they are the plan's own branch. With
            ' КодОрганизации=3 and no branch the result is "([КодРодителя] = 3 OR [КодРодителя] IS
            ' NULL) AND (IsNull([Головное_учреждение],false)=false or
            ' [Головное_учреждение]=false)".
            Return "(" & Res & ") AND (IsNull([Головное_учреждение],false)=false or [Головное_учреждение]=false" & If(Not MyPlanRow.IsКодПодразделенияNull, " or Код_филиала = " & MyPlanRow.КодПодразделения, "") & ")"
    End Function
    ''' <summary>
    ''' Опрделяет фильтр для факультета
    ''' </summary>
    Public Function DefFilterFaculty() As String
        Dim Res As String = ""

        ' The same pattern as DefFilterFilial, applied to faculties: a null organisation allows
        ' any faculty that has a branch, and the plan's own faculty code is added by [Код].
        Res += If(MyPlanRow.IsNull("КодОрганизации"), "[Код_филиала] IS NOT NULL", "[Код_филиала] = " & GetValueIsDBNull(MyPlanRow("КодОрганизации")))
        Res += If(MyPlanRow.IsNull("КодПодразделения"), "", If(Res = "", "", " OR ") & "[Код_филиала] = " & GetValueIsDBNull(MyPlanRow("КодПодразделения")))
        Res += If(MyPlanRow.IsNull("КодФакультета"), "", If(Res = "", "", " OR ") & "[Код] = " & GetValueIsDBNull(MyPlanRow("КодФакультета")))
        Res = Res & If(Res = "", "", " OR ") & "[Код_филиала] IS NULL"

        ' Only the online database gets the ПК restriction. A null ПК counts as 1, so those rows
        ' pass.
        If Not Constants.OfflineDB Then Return "((" & Res & ") AND (IsNull([ПК],1)=1))"
        Return "(" & Res & ")"
    End Function

    Public Function DefFilterKafedra() As String
        Dim KafDepId As Integer = CInt(GetValueIsDBNull(MyPlanRow("КодФакультета")))
        Dim KafDepIP As Integer = CInt(GetValueIsDBNull(MyPlanRow("КодПрофКафедры")))
        Dim OOPId = CInt(GetValueIsDBNull(MyPlanRow("КодАктивногоООП")))
        Dim Res As String

        ' Profile rows of the active OOP override the plan's faculty and department. If several
        ' match, the last one read wins.
        For Each odr As DataRow In PlanDS.ПланыПрофили.Select("КодООП = " & OOPId)
            KafDepId = CInt(GetValueIsDBNull(odr("КодФакультета")))
            KafDepIP = CInt(GetValueIsDBNull(odr("КодПодразделения")))
        Next

        Res = ""
        ' A zero faculty id gives IS NOT NULL, and the IS NULL clause is always appended. In that
        ' case rows pass on either faculty value and only the deletion test narrows them.
        Res += If(KafDepId = 0, "[Код_Факультета] IS NOT NULL", "[Код_Факультета] = " & KafDepId)
        Res += If(KafDepIP = 0, "", If(Res = "", "", " OR ") & "[Код] = " & KafDepIP)

        Res = Res & If(Res = "", "", " OR ") & "[Код_Факультета] IS NULL"
        Return "((" & Res & ") AND ([Удалена]=false OR IsNull([Удалена],0)=0))"
    End Function

    Public Function IsElektPhis() As Boolean
        Dim res As Boolean = True
        ' Sums the hours of disciplines counted in the plan that are flagged as physical education
        ' or as counted without credit units. A zero sum gives False.
        If GetValueIsDBNull(PlanDS.ПланыСтроки.Compute("sum(ЧасовПоПлану)", "ТипОбъекта=2 And Дисциплина<>'' and СчитатьВПлане=true and (ПризнакФизкультуры=true or СчитатьБезЗЕТ=true)")) = 0 Then
            res = False
        End If
        Return res
    End Function

    Public Property YPrWithTO As Boolean
        Get
            If PlanParamRow Is Nothing Then Return False

            ' Reading writes to the row: a null flag, or a True flag when OST is above 3.75, is
            ' stored as False before it is returned.
            If PlanParamRow.IsYPrWithTONull OrElse (OST > 3.75 AndAlso PlanParamRow.YPrWithTO) Then
                PlanParamRow.YPrWithTO = False
            End If
            Return PlanParamRow.YPrWithTO
        End Get
        Set(ByVal value As Boolean)
            ' When OST is above 3.75 and the stored flag is True, it is reset to False whatever
            ' value is given. Otherwise the value is stored, and the getter above clears it again
            ' on the next read if OST is above 3.75.
            If OST > 3.75 AndAlso (Not PlanParamRow.IsYPrWithTONull AndAlso PlanParamRow.YPrWithTO) Then
                PlanParamRow.YPrWithTO = False
            Else
                PlanParamRow.YPrWithTO = value
            End If
        End Set
    End Property

    Public ReadOnly Property HasTracks As Boolean
        Get
            If Constants.OfflineDB Then Return False
            ' Qualified with SOLBEFEN.Global so it calls the global function; an unqualified
            ' HasTracks() here would resolve to this property. Tracks need an online database, the
            ' "2950" marker and the plan's own flag, and a null flag counts as off.
            If SOLBEFEN.Global.HasTracks() <> "2950" Then Return False
            If MyPlanRow.IsСТрекамиNull Then Return False
            Return MyPlanRow.СТреками
        End Get
    End Property

    Public ReadOnly Property IsCALVOVIO As Boolean
        Get
            ' Unlike HasTracks, this checks only the online database and the global marker, not
            ' the plan's own flag.
            If Constants.OfflineDB Then Return False
            Return SOLBEFEN.Global.HasTracks() = "2950"
        End Get
    End Property

    ''' <summary>
    ''' Вид отображения Сводной по учебному процессу
    ''' </summary>
    Public Property TypeViewGYPPivot As Integer
        Get
            ' Reads as 0 without a parameter row. The setter writes to PlanParamRow directly and
            ' needs the row to be present.
            If PlanParamRow Is Nothing Then Return 0
            Return GetValueIsDBNull(PlanParamRow("TypeViewPivotGYP"))
        End Get
        Set(value As Integer)
            PlanParamRow.TypeViewPivotGYP = value
        End Set
    End Property

    Public ReadOnly Property UseOptionNotCalcInNagr As Boolean
        Get
            ' False without a parameter row.
            If PlanParamRow Is Nothing Then Return False
            Return GetValueIsDBNull(PlanParamRow("UseOptionNotCalcInNagr"))
        End Get
    End Property

    ''' <summary>
    ''' vTypeOST 0 selects the federal wording and 1 the self-established wording. Ordinatura at OST
    ''' 3, and aspirant plans at any OST other than 3.5, get the "requirements" phrasing, so an
    ''' aspirant plan at 3.75 yields ФГТ. Internatura at 3.75 has its own case-0 text. Any other
    ''' vCase gives the ФГОС label.
    ''' </summary>
    Public ReadOnly Property OSTName(ByVal vTypeOST As Integer) As String
        Get
            Dim res As String = ""
            Select Case vTypeOST
                Case 0
                    If (EduOrd AndAlso OST = 3) OrElse (EduAsp AndAlso OST <> 3.5) Then
                        res = "Федеральные государственные требования (ФГТ)"
                    ElseIf EduInt AndAlso OST = 3.75 Then
                        res = "Требования к условиям реализации"
                    Else
                        res = "Федеральный государственный образовательный стандарт (ФГОС)"
                    End If
                Case 1
                    If (EduOrd AndAlso OST = 3) OrElse (EduAsp AndAlso OST <> 3.5) Then
                        res = "Самостоятельно установленные требования (СУТ)"
                    Else
                        res = "Самостоятельно установленный образовательный стандарт (СУОС)"
                    End If
                Case Else
                    res = "Федеральный государственный образовательный стандарт (ФГОС)"
            End Select
            Return res
        End Get
    End Property

End Class
