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
