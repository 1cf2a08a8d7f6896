Imports SOLBEFEN
Imports SOLBEFEN.Global
Imports System.Data.OleDb
Imports System.Xml

''' <summary>
''' The global check of a plan against the settings of frmParamGlobalCheck. Proverka writes the
''' findings of every section to CurResult.xml (one CurResult&lt;i&gt;.xml per profile when all
''' profiles are checked) for frmRezultGlobalCheck.
''' </summary>
Partial Public Class cGlobalCheck

    Private FForm As frmParamGlobalCheck
    Private DesRup As CGD_RUP
    Private FRup As CRUP
    Private bCheckAllProf As Boolean
    Private FFormRezult As frmRezultGlobalCheck
    ' Cleared by any section that finds a deviation.
    Private bBench As Boolean = True
    ' Filter on ПланыСтроки for the profile being checked.
    Private SelectProf As String = ""
    ' Disciplines of the standard (SPO), loaded on first use.
    Private dtDisc As New DataTable

    Public Sub New(ByVal vForm As frmParamGlobalCheck, ByVal vDesigner As CGD_RUP, ByVal vRup As CRUP, Optional ByVal isCheckAllProf As Boolean = False)
        FForm = vForm
        DesRup = vDesigner
        FRup = vRup
        bCheckAllProf = isCheckAllProf
    End Sub

    Public ReadOnly Property Form() As frmParamGlobalCheck
        Get
            Return FForm
        End Get
    End Property

    Public ReadOnly Property Rup() As CRUP
        Get
            Return FRup
        End Get
    End Property

    Public ReadOnly Property GYP() As CGYP
        Get
            Return FRup.GYP
        End Get
    End Property

    Public ReadOnly Property ModulPlan() As CPlanModule
        Get
            Return FRup.ModulPlan
        End Get
    End Property

    Public ReadOnly Property PlanDS() As dsSOLBEFEN
        Get
            Return FRup.PlanDS
        End Get
    End Property

    Public ReadOnly Property DPlanModule() As CGDPlanModule
        Get
            Return DesRup.DPlanModule
        End Get
    End Property

    Private ReadOnly Property CountC() As Integer
        Get
            Return FRup.CountC
        End Get
    End Property

    Private ReadOnly Property OST() As Single
        Get
            Return FRup.OST
        End Get
    End Property

    Private ReadOnly Property EduSPO3p() As Boolean
        Get
            Return FRup.EduSPO3p
        End Get
    End Property

    Private ReadOnly Property EduSPO3pp() As Boolean
        Get
            Return FRup.EduSPO3pp
        End Get
    End Property

    Private ReadOnly Property LastCourse() As Integer
        Get
            Return ModulPlan.LastCourse
        End Get
    End Property

    Private Function DefFilterOOPCode(Optional ByVal AttrName As String = "КодООП", Optional ByVal ProfilID As Integer = 0) As String
        Return FRup.DefFilterOOPCode(AttrName, ProfilID)
    End Function

    ''' <summary>
    ''' "день", "дня" or "дней" for n days.
    ''' </summary>
    Private Function DayNice(ByVal n As Integer) As String
        Dim n100 As Integer = Math.Abs(n) Mod 100, n10 As Integer = Math.Abs(n) Mod 10
        If n100 >= 11 AndAlso n100 <= 14 Then Return "дней"
        If n10 = 1 Then Return "день"
        If n10 >= 2 AndAlso n10 <= 4 Then Return "дня"
        Return "дней"
    End Function

    ''' <summary>
    ''' True when a block of the settings tree (or one below it) is ticked for the hours check.
    ''' </summary>
    Private Function HasCheckedNode(ByVal nodes As DevExpress.XtraTreeList.Nodes.TreeListNodes) As Boolean
        For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In nodes
            If node.Checked OrElse HasCheckedNode(node.Nodes) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' For each ticked block: its credits and classroom hours against ЗЕТмин/ЗЕТмакс and
    ''' АудМин/АудМакс of ПланыЦиклы (0 = no bound); a message per deviation goes to list.
    ''' </summary>
    Private Sub CheckBlockHours(ByVal node As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal list As List(Of String))
        If node.Checked Then
            Dim blk As dsSOLBEFEN.ПланыЦиклыRow = FRup.PlanDS.ПланыЦиклы.FindByКод(CInt(node.GetValue("Код")))
            If blk IsNot Nothing Then
                Dim name As String = GetStrValueIsDBNull(blk("Идентификатор")) & " " & GetStrValueIsDBNull(blk("Цикл"))
                Dim zet As Decimal = ModulPlan.ZETBlockItog(blk.Код)
                Dim zmin As Decimal = GetValueIsDBNull(blk("ЗЕТмин")), zmax As Decimal = GetValueIsDBNull(blk("ЗЕТмакс"))
                If (zmin > 0 AndAlso zet < zmin) OrElse (zmax > 0 AndAlso zet > zmax) Then
                    list.Add(name & ": " & zet & " з.е., норма " & zmin & "–" & zmax)
                End If
                Dim aud As Decimal = ModulPlan.HoursBlockAud(blk.Код)
                Dim amin As Decimal = GetValueIsDBNull(blk("АудМин")), amax As Decimal = GetValueIsDBNull(blk("АудМакс"))
                If (amin > 0 AndAlso aud < amin) OrElse (amax > 0 AndAlso aud > amax) Then
                    list.Add(name & ": " & aud & " ауд. ч., норма " & amin & "–" & amax)
                End If
            End If
        End If
        For Each child As DevExpress.XtraTreeList.Nodes.TreeListNode In node.Nodes
            CheckBlockHours(child, list)
        Next
    End Sub

    ''' <summary>
    ''' This is Nothing until Proverka_IntOrd has run.
    ''' </summary>
    Public ReadOnly Property FormRezult() As frmRezultGlobalCheck
        Get
            Return FFormRezult
        End Get
    End Property

    ''' <summary>
    ''' Disciplines of the standard for the SPO check grid.
    ''' </summary>
    Public ReadOnly Property GetDisc() As DataTable
        Get
            If dtDisc.Rows.Count = 0 Then LoadDiscFull(False, dtDisc, Nothing, Nothing)
            Return dtDisc
        End Get
    End Property

    ''' <summary>
    ''' Runs every section. With all profiles, each profile of ПланыПрофили (КодООП descending, as
    ''' frmRezultGlobalCheck reads them) is made the active one in turn and gets its own file.
    ''' </summary>
    Public Sub Proverka(Optional ByVal vCheckAllProf As Boolean = False)
        For Each img As String In New String() {"GoodMark.jpg", "BadMark.jpg", "hide.jpg", "show.jpg"}
            Try
                IO.File.Copy(IO.Path.Combine(PathForGlCheck(), img), IO.Path.Combine(PathForGlCheckResults(), img), True)
            Catch ex As Exception
            End Try
        Next

        If vCheckAllProf AndAlso Rup.PlanDS.ПланыПрофили.Rows.Count > 0 Then
            Dim oldProf As Object = Rup.MyPlanRow("КодАктивногоООП")
            Dim i As Integer = 0
            Try
                For Each f As dsSOLBEFEN.ПланыПрофилиRow In Rup.PlanDS.ПланыПрофили.Select("", "КодООП DESC")
                    i += 1
                    Rup.MyPlanRow("КодАктивногоООП") = f.КодООП
                    WriteResult("CurResult" & CStr(i) & ".xml", f.КодООП)
                Next
            Finally
                Rup.MyPlanRow("КодАктивногоООП") = oldProf
            End Try
        Else
            WriteResult("CurResult.xml", GetValueIsDBNull(Rup.MyPlanRow("КодАктивногоООП")))
        End If
    End Sub

    ''' <summary>
    ''' The FGT check of integrated plans under standards below 3.5: the same sections, shown at
    ''' once without the settings window.
    ''' </summary>
    Public Sub Proverka_IntOrd()
        Proverka(bCheckAllProf)
        FFormRezult = New frmRezultGlobalCheck(Rup, bCheckAllProf)
        FFormRezult.Show()
    End Sub

    Private Sub WriteResult(ByVal fileName As String, ByVal idProf As Integer)
        bBench = True
        SelectProf = "(IsNull(КодООП,0)=" & idProf & " or IsNull(КодООП,0)=" & GetValueIsDBNull(Rup.MyPlanRow("КодООП")) & ")"

        Dim ResultXml As New XmlTextWriter(IO.Path.Combine(PathForGlCheckResults(), fileName), System.Text.Encoding.UTF8)
        Try
            ResultXml.Formatting = Formatting.Indented
            ResultXml.WriteStartDocument(False)
            ResultXml.WriteStartElement("proverka_xml")

            ResultXml.WriteStartElement("Имя_План")
            ResultXml.WriteAttributeString("Название", If(Rup.FileName = "", "без названия", Rup.FileName))
            ResultXml.WriteEndElement()
            ResultXml.WriteStartElement("Дата_Пров")
            ResultXml.WriteAttributeString("Строка", Date.Now.ToShortDateString())
            ResultXml.WriteEndElement()
            ResultXml.WriteStartElement("Время_Пров")
            ResultXml.WriteAttributeString("Строка", Date.Now.ToShortTimeString())
            ResultXml.WriteEndElement()

            General_1(ResultXml, idProf)
            Kontrol(ResultXml, idProf)
            Chasy(ResultXml, idProf)
            Kanik(ResultXml, idProf)
            If Rup.EduSPO_NPO Then
                CheckSPOParam(ResultXml, idProf)
                Dim cmpt As New ClCheckCmptSPO(FForm, DesRup, Rup, Me)
                cmpt.CheckCmptSPO(ResultXml, bBench, idProf)
            End If

            ResultXml.WriteEndElement()
            ResultXml.Flush()
        Finally
            ResultXml.Close()
        End Try
    End Sub

    ''' <summary>
    ''' SPO: puts the term of study of the plan's standard (Dat\CompetenceSPO.mdb, for the plan's
    ''' admission base) into the form and reloads the standard's disciplines.
    ''' </summary>
    Public Sub LoadSettingsFromDB()
        Dim srokY, srokM As Integer
        Dim total_hours As Single
        ModulPlan.LoadSrokSPOFromLocalDB(Rup.isBase_OO, srokY, srokM, total_hours)
        If srokY > 0 OrElse srokM > 0 Then
            Form.numSrokOYear.Value = srokY
            Form.numSrokOMonth.Value = srokM
        End If
        dtDisc = New DataTable
        LoadDiscFull(False, dtDisc, Nothing, Nothing)
        Form.gcDiscSPO.DataSource = dtDisc
    End Sub

    ''' <summary>
    ''' Fills dt with the disciplines (госДисциплины) of the standard vKodGOS (the plan's ООП when
    ''' Nothing) from Dat\CompetenceSPO.mdb, or Dat\CompetenceTbl.mdb when isVO. vConn: an open
    ''' connection to use, or Nothing.
    ''' </summary>
    Private Sub LoadDiscFull(ByVal isVO As Boolean, ByRef dt As DataTable, ByVal vKodGOS As Object, ByVal vConn As OleDbConnection)
        If vKodGOS Is Nothing Then
            If Rup.OOPRow Is Nothing Then Exit Sub
            vKodGOS = Rup.OOPRow.Код
        End If
        Dim conn As OleDbConnection = vConn
        Try
            If conn Is Nothing Then
                Dim mdb As String = CorPath(If(isVO, "Dat\CompetenceTbl.mdb", "Dat\CompetenceSPO.mdb"))
                If Not IO.File.Exists(mdb) Then Exit Sub
                conn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source='" & mdb & "'")
                conn.Open()
            End If
            Dim da As New OleDbDataAdapter("SELECT * FROM госДисциплины WHERE КодЦикла IN (SELECT КодЦикла FROM госЦиклы WHERE госЦиклы.КодГОС = ?);", conn)
            da.SelectCommand.Parameters.AddWithValue("?", vKodGOS)
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("Не удалось загрузить дисциплины стандарта: " & ex.Message, MsgBoxStyle.Exclamation, "Предупреждение")
        Finally
            If vConn Is Nothing AndAlso conn IsNot Nothing Then conn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Standards after 3.5: every competence of the standard (Cmpt.КодКомпетенции) must be in the
    ''' plan and formed by at least one discipline. Writes the deviation and one "Компетенция" per
    ''' competence that is not; True when there is none.
    ''' </summary>
    Public Function CheckKompetenceNew(ByRef ResultXml As XmlTextWriter, ByVal Cmpt As DataTable, ByRef flOshib As Boolean, ByVal idProf As Integer) As Boolean
        Dim missing As New List(Of String)
        Dim filter As String = "КодРодителя Is null And КодПлана=" & FRup.MyPlanRow.Код & " And (IsNull(КодООП,0)=0 Or IsNull(КодООП,0)=" & idProf & " Or IsNull(КодООП,0)=" & GetValueIsDBNull(FRup.MyPlanRow("КодООП")) & ")"
        For Each r As DataRow In Cmpt.Rows
            Dim code As String = GetStrValueIsDBNull(r("КодКомпетенции")).Trim
            If code = "" OrElse missing.Contains(code) Then Continue For
            Dim found As Boolean = False
            For Each pc As dsSOLBEFEN.ПланыКомпетенцииRow In FRup.PlanDS.ПланыКомпетенции.Select(filter)
                If GetStrValueIsDBNull(pc("ШифрКомпетенции")).Replace(" ", "").ToUpper = code.Replace(" ", "").ToUpper Then
                    found = FRup.PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & pc.Код).Length > 0
                    Exit For
                End If
            Next
            If Not found Then missing.Add(code)
        Next
        If missing.Count = 0 Then Return True
        ResultXml.WriteAttributeString("Отклонение", "1")
        bBench = False
        flOshib = True
        For Each code As String In missing
            ResultXml.WriteStartElement("Компетенция")
            ResultXml.WriteAttributeString("Название", code)
            ResultXml.WriteAttributeString("Отсутствие", "0")
            ResultXml.WriteEndElement()
        Next
        Return False
    End Function

    ''' <summary>
    ''' The number of disciplines linked to the competence that have hours (КодВидаРаботы 1000) in
    ''' course C and term S (0 = any).
    ''' </summary>
    Public Function IsEmptyCmpt(ByVal cmpt As dsSOLBEFEN.ПланыКомпетенцииRow, ByVal C As Integer, ByVal S As Integer) As Integer
        Dim n As Integer = 0
        For Each link As DataRow In FRup.PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & cmpt.Код)
            Dim f As String = "КодОбъекта=" & GetValueIsDBNull(link("КодСтроки")) & " and КодВидаРаботы=1000 and IsNull(Количество,0)>0" &
                              If(C > 0, " and Курс=" & C, "") & If(S > 0, " and Семестр=" & S, "")
            If FRup.PlanDS.ПланыНовыеЧасы.Select(f).Length > 0 Then n += 1
        Next
        Return n
    End Function

#Region "Итоги по профилю: Proverka делает профиль активным"

    Private Function GlZETFullItog(ByVal C As Integer, ByVal Im As Integer, ByVal isPereatt As Boolean, ByVal idProf As Integer) As Decimal
        Return ModulPlan.ZETFullItog(C, Im, isPereatt)
    End Function

    Private Function GlZETFullItogWithFTD(ByVal C As Integer, ByVal Im As Integer, ByVal isPereatt As Boolean, ByVal idProf As Integer) As Decimal
        Return ModulPlan.ZETFullItogWithFTD(C, Im, isPereatt)
    End Function

    Private Function GlZETExpFullItogWithFTD(ByVal idProf As Integer) As Decimal
        Return ModulPlan.ZETExpFullItogWithFTD()
    End Function

    Private Function GlZETBlockItog(ByVal vIDBlock As Long, ByVal C As Integer, ByVal Im As Integer, ByVal isPereatt As Boolean, ByVal idProf As Integer) As Decimal
        Return ModulPlan.ZETBlockItog(vIDBlock, C, Im, isPereatt)
    End Function

    Private Function GlZET_Perezachteno(ByVal vIDBlock As Integer, ByVal idProf As Integer) As Decimal
        Return ModulPlan.ZET_Perezachteno(vIDBlock)
    End Function

    Private Function GlPercentByDV(ByVal vBlockID As Integer, ByVal idProf As Integer) As Decimal
        Return ModulPlan.PercentByDV(vBlockID)
    End Function

    Private Function GlRezerv(ByVal C As Integer, ByVal S As Integer, ByVal idProf As Integer) As Decimal
        Return ModulPlan.Rezerv(C, S)
    End Function

    ''' <summary>
    ''' Whole weeks of practice kind vTypePr in course C, term I for the profile; bForGIA counts the
    ''' kind inside final attestation.
    ''' </summary>
    Private Function GlPlanWeeks_Cons(ByVal C As Integer, ByVal I As Integer, ByVal vTypePr As Integer, ByVal idProf As Integer, ByVal bForGIA As Boolean) As Integer
        Return ModulPlan.PlanCWE_Sum(C, I, vTypePr, idProf, False, bForGIA) \ 6
    End Function

    Private Function GlPlanDays_Cons(ByVal C As Integer, ByVal I As Integer, ByVal vTypePr As Integer, ByVal idProf As Integer, ByVal bForGIA As Boolean) As Integer
        Return ModulPlan.PlanCWE_Sum(C, I, vTypePr, idProf, False, bForGIA) Mod 6
    End Function

#End Region

End Class
