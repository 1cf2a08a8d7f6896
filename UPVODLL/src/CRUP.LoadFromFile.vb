' Loads a study plan into this object and rebuilds its working model from the dataset rows.
' LoadFromFile either loads the file directly or imports it as XML. For .PLM, .PLI and .PLZ files
' the XML is first obtained from a COM object. It then calls FillInfoPlan, which picks the plan
' row and its parameter row, fills the course-load and control collections, and calls Read_GYP_DS
' and Read_IGA_DS to rebuild the schedule and final-attestation objects. The department list is
' read from and written to Dat\DepNames.dat as fixed 100-byte records, and each name read is also
' appended to the Кафедры table.
Imports SOLBEFEN.dsSOLBEFEN

Partial Public Class CRUP
#Region "Очистка ненужных параметров"
    ''' <summary>
    ''' Fills defaults only where values are null, so stored choices are kept. The
    ''' competence-equality mode is chosen only when all four comparison flags are null. The
    ''' IsSetEquals branch depends on the plan's application version. For example, 39999 forces the
    ''' DV equality flags, 40010 recomputes alternative-discipline equality from the negated current
    ''' flags, and 40014 or later changes nothing.
    ''' </summary>
    Public Sub InitNewParam()
        If PlanParamRow.IsIsEqualsCmptNull And PlanParamRow.IsIsNotEqualsOKNull And PlanParamRow.IsIsNotEqualsOPKNull And PlanParamRow.IsIsNotEqualsPKNull Then
            PlanParamRow.IsEqualsCmpt = True
            PlanParamRow.IsNotEqualsOK = False
            PlanParamRow.IsNotEqualsOPK = False
            PlanParamRow.IsNotEqualsPK = False
        End If
        If Not GetValueIsDBNull(PlanParamRow("IsSetEquals")) Then
            If MyPlanRow.НомерВерсииПриложения < 40000 Then
                PlanParamRow.IsEqualsDV = True
                PlanParamRow.IsNotEqualsCtrl = False
                PlanParamRow.IsNotEqualsVZ = False
                PlanParamRow.IsNotEqualsOther = False
                PlanParamRow.IsSetEquals = True
            ElseIf MyPlanRow.НомерВерсииПриложения < 40014 Then
                ModulPlan.SetParamEqualsAltDisc()
                ModulPlan.FillAltDisc(Not PlanParamRow.IsNotEqualsCtrl, Not PlanParamRow.IsNotEqualsVZ, Not PlanParamRow.IsNotEqualsOther)
            End If
        End If
        If PlanParamRow.IsIsNotIncludeFacultNull Then PlanParamRow.IsNotIncludeFacult = False
        If PlanParamRow.IsIsNotIncludePhizkNull Then PlanParamRow.IsNotIncludePhizk = False
        If PlanParamRow.IsFlagVisibleAudNNull Then PlanParamRow.FlagVisibleAudN = False
        If PlanParamRow.IsIsEqualsPersonsNull Then PlanParamRow.IsEqualsPersons = True
        If PlanParamRow.IsOnlyGinGYPNull Then PlanParamRow.OnlyGinGYP = False
        If PlanParamRow.IsflagNotIncludeDistHinRezervZNull Then PlanParamRow.flagNotIncludeDistHinRezervZ = False
    End Sub
#End Region
#Region "Объявление переменных класса уже выделенной части"
#End Region

#Region "Доступ к объявленным переменным"
''' <summary>
''' This and the properties below only return their backing fields and never create them.
''' </summary>
Public ReadOnly Property GYP() As CGYP
  Get
    GYP = fGyp
  End Get
End Property
Public ReadOnly Property Plan() As CPlan
  Get
    Plan = fPlan
  End Get
End Property
Public ReadOnly Property Title() As CTitle
  Get
    Title = fTitle
  End Get
End Property
Public ReadOnly Property Diplom() As CDiplom
  Get
    Diplom = fDiplom
  End Get
End Property
Public ReadOnly Property Norms() As CNormsManager
  Get
    Norms = fNorms
  End Get
End Property
Public ReadOnly Property ModulPlan() As CPlanModule
  Get
    ModulPlan = fModulePlan
  End Get
End Property
Public ReadOnly Property ParamMng() As CParamMng
  Get
    ParamMng = fParamMng
  End Get
End Property
#End Region

#Region "Подсчет показателей"

Public ReadOnly Property ClELNENO() As clELNENO
  Get
    Return fClELNENO
  End Get
End Property
Public ReadOnly Property ClZALVEREN() As clZALVEREN
  Get
    Return fClZALVEREN
  End Get
End Property
Public ReadOnly Property ClAlteDex() As clAlteDex
  Get
    Return fClAlteDex
  End Get
End Property
Public ReadOnly Property ClFENNOTO() As clFENNOTO
  Get
    Return fClFENNOTO
  End Get
End Property
#End Region

#Region "Работа со списком кафедр"
'Чтение списка кафедр из файла (в предположении, что он всегда лежит в подкаталоге "Dat")
Private Sub ReadKafListFromFile()
  Dim fname As String = CorPath("Dat\DepNames.dat")
  Dim cpdf As String = fname
  Dim new_flag As Boolean = False
  ' The list is reset first, so a failed or rejected read leaves KafName returning "" for every
  ' code.
  fKafList = New String() {}
  Try
    If Not System.IO.File.Exists(fname) Then
      new_flag = True
    End If
    Dim dtm As DateTime = System.IO.File.GetLastWriteTime(fname)
    If System.IO.File.Exists(cpdf) Then
      Dim dtm1 As DateTime = System.IO.File.GetLastWriteTime(cpdf)
      If dtm < dtm1 Or new_flag = True Then
        Try
          System.IO.File.Copy(cpdf, fname, True)
        Catch ex As Exception
        End Try
      End If
    End If

    Dim fi As New System.IO.FileInfo(fname)
    Dim i As Long = fi.Length
    ' A size over 1,000,000 bytes, or one that is not a multiple of 100, shows a message and reads
    ' nothing. For example, 2500 bytes gives 25 departments, while 2550 bytes is rejected.
    If i > 1000000 Then
      MsgBox("Длина файла '" & i & " байт' превышает допустимую!", MsgBoxStyle.Critical, "Ошибка")
      Exit Sub
    End If
    If i Mod 100 <> 0 Then
      MsgBox("Файл списка кафедр имеет неверный формат, т.к. длина файла не кратна 100!", MsgBoxStyle.Critical, "Ошибка")
      Exit Sub
    End If

    If i <> 0 Then
      Dim ii As Integer = 0
      ' The division is exact because of the check above. The limit of 1,000,000 bytes caps the
      ' count at 10000, which fits a Short.
      Dim kolkaf As Short = i / 100
      ReDim fKafList(kolkaf - 1)
      Dim br As New System.IO.BinaryReader(fi.OpenRead)
      Try
        While ii < kolkaf
          Dim b() As Byte = br.ReadBytes(100)
          ' Each record is decoded with the system default code page, and the trailing space
          ' padding is removed.
          fKafList(ii) = System.Text.Encoding.Default.GetString(b).TrimEnd
          Dim dr As DataRow
          dr = PlanDS.Кафедры.NewRow
          ' New rows are appended after any rows already in the table. With existing codes 1 to 5,
          ' the next row gets Код 6 and Номер 6.
          dr("Код") = GetValueIsDBNull(PlanDS.Кафедры.Compute("Max(Код)", "")) + 1
          dr("Название") = fKafList(ii)
          dr("Номер") = GetValueIsDBNull(PlanDS.Кафедры.Compute("Count(Код)", "")) + 1
          PlanDS.Кафедры.Rows.Add(dr)
          ii += 1
        End While
      Catch ex As Exception
        br.Close()
      End Try
      br.Close()
    End If
  Catch ex As Exception
  End Try
End Sub
'Редактирование списка кафедр
Public Function KafEdit() As Boolean
  ' KafEdit returns True if the flag was set by this dialog or was already set earlier.
  Dim dlg As New DialogKafList(Me, False)
  If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
    needToUpdatePlan_KafNames = True
    needToRebuildGIA = True
  End If
  dlg.Dispose()
  Return needToUpdatePlan_KafNames
End Function
Public Overloads ReadOnly Property KafName(ByVal _code As Integer) As String
  Get
    ' Codes are 1-based positions in the list, so code 3 returns the third name. Zero, negative or
    ' too-large codes return "".
    For i As Integer = 1 To fKafList.Length
      If _code = i Then Return fKafList(i - 1)
    Next
    Return ""
  End Get
End Property
'Сохранение списка кафедр в файл
Public Sub WriteKafListFromFile()
  Dim fname As String = CorPath("Dat\DepNames.dat")
  Try
    ' The old file is deleted so that CreateNew can create a fresh one; any failure goes to the
    ' message in the outer Catch.
    If System.IO.File.Exists(fname) Then System.IO.File.Delete(fname)

    Dim fs As New System.IO.FileStream(fname, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write)
    Dim bw As New System.IO.BinaryWriter(fs)

    Dim ReorgS As String = "(реорганизована)"
    Dim deleted_Flag As Boolean = True

    For Each kafR As DataRow In PlanDS.Кафедры
      ' Any existing "(реорганизована)" marker is stripped first and added back only for rows
      ' flagged Удалена, so it is never doubled.
      deleted_Flag = GetValueIsDBNull(kafR("Удалена"))
      Dim KafName As String = GetStrValueIsDBNull(kafR("Название")).ToString.Replace(ReorgS, "").Trim & _
                              If(deleted_Flag, " " & ReorgS, "")
      Dim i As Integer = KafName.Length
      ' Every record must be exactly 100 characters long. A longer name is cut so that ".." and
      ' the marker still fit: a deleted name of 120 characters becomes 82 + 2 + 16. Shorter names
      ' are padded with spaces.
      If i > 100 Then
        KafName = KafName.Substring(0, 98 - If(deleted_Flag, ReorgS.Length, 0)) & ".." & If(deleted_Flag, ReorgS, "")
      Else
        If KafName.Length < 100 Then
          For j As Integer = i + 1 To 100
            KafName += " "
          Next
        End If
      End If

      Dim b() As Byte = New Byte() {}
      ReDim b(99)
      ' Each character becomes one byte through Asc, which keeps the record at 100 bytes.
      For ii As Integer = 1 To 100
        Dim c As Char = KafName(ii - 1)
        b(ii - 1) = Convert.ToByte(Asc(c))
      Next
      Try
        bw.Write(b)
      Catch ex As Exception
        bw.Close()
        Throw
      End Try
    Next
    bw.Close()
    MsgBox("Список кафедр успешно сохранен.", MsgBoxStyle.Information, "Сообщение")
  Catch ex As Exception
    MessageBox.Show("Возникла ошибка при сохранении списка кафедр в файл " & fname & "." & vbCrLf & _
                    "Возможно файл отсутствует, попытка его создания завершилась неудачей, вероятно из-за того, что:" & vbCrLf & _
                    "- Ваша учетная запись не обладает необходимыми правами.;" & vbCrLf & _
                    "- у Вас включен контроль учетных записей (для Windows Vista или 7). Отключите его или запустите программу от имени администратора.", _
                    "Список кафедр не сохранен!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
  End Try

End Sub
#End Region

#Region "Процедуры заполнения объявленных переменных"
Public Function LoadFromFile(ByVal vFileName As String, ByVal NewDS As Boolean) As Boolean
  ' When NewDS is True, the file is loaded directly and any error ends with a message and False.
  ' Otherwise the file is imported as XML.
  If NewDS Then
    Try
      MyWS.LoadFromFile(vFileName)
    Catch ex As Exception
      MessageBox.Show("Произошла ошибка чтения файла! Файл не был загружен." & vbCrLf & vbCrLf &
                      "Дополнительные сведения об ошибке: " & vbCrLf & ex.Message & vbCrLf & ex.StackTrace,
                      "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Hand)
      Return False
    End Try
  Else
    Dim doc As System.Xml.XmlDocument = Nothing
    ' The extension checked is that of file_name. The parsed document is built only for these
    ' three extensions; for any other extension doc stays Nothing and is passed to the import as
    ' is.
    If (UCase(System.IO.Path.GetExtension(file_name)) = ".PLM" Or (UCase(System.IO.Path.GetExtension(file_name)) = ".PLI") Or _
        (UCase(System.IO.Path.GetExtension(file_name)) = ".PLZ")) Then

      Dim dllobj As Object = New Object()
      dllobj = CreateObject("MainplsDll.PlanyS")
      Dim s_tmp As String = dllobj.GetXMLFromFile(file_name)
      Try
        doc = New System.Xml.XmlDocument()
        ' With no resolver, external entities and DTDs referenced by the XML are not fetched while
        ' it is parsed.
        doc.XmlResolver = Nothing
        doc.LoadXml(s_tmp)
      Catch ex As Exception
        doc = Nothing
        Return False
      End Try
    End If
    ' The SPO or VPO importer is chosen by the education level. A failed import clears
    ' flagNewPlanWithMod and returns before FullFileName is changed.
    If Me.EduSPO_NPO Then
      If Not MyWS.ImportXML_SPO(vFileName, doc) Then
        flagNewPlanWithMod = False
        Return False
      End If
    Else
      If Not MyWS.ImportXML_VPO(vFileName, doc) Then
        flagNewPlanWithMod = False
        Return False
      End If
    End If
  End If

  FillInfoPlan(NewDS)
  FullFileName = vFileName
  Return True
End Function
Public Sub FillInfoPlan(ByVal IsNewDS As Boolean)
  ' Only the first Планы row is used as the current plan. Its parameter row is matched by
  ' КодПлана, and a new one is created when none exists.
  Dim plR() As ПланыRow = PlanDS.Планы.Select()
  If plR.Length > 0 Then
    MyPlanRow = plR(0)
    Dim planparamrows() As ПараметрыПланаRow = PlanDS.ПараметрыПлана.Select("КодПлана=" & MyPlanRow.Код)
    If planparamrows.Length > 0 Then
      PlanParamRow = planparamrows(0)
      If Not IsNewDS Then
        PlanParamRow.IsSetEquals = True 'установка параметра равенства трудоемкостей для старых версий
      End If
    Else
      InitNewPlanParamRow()
    End If
  End If
  Try
    ' A date at or before MinValue is stored as null. If reading the typed value throws, for
    ' example on DBNull, the Catch stores null as well.
    If MyPlanRow.ДатаГОСа <= DateTime.MinValue Then MyPlanRow("ДатаГОСа") = DBNull.Value
  Catch ex As Exception
    MyPlanRow("ДатаГОСа") = DBNull.Value
  End Try
  Me.Settings.Sokr = GetValueIsDBNull(MyPlanRow("Сокращённое"))
  Me.Settings.Indiv = GetValueIsDBNull(MyPlanRow("Индивидуальный"))
  ' The order matters: each column list is derived from a collection that has just been filled,
  ' and CreateDataSet runs after both.
  Plan.FillCollVZfromDS()
  Plan.SortedCollectionVZ()
  ModulPlan.ColumnsVZColl = GetColumnVZColl(Plan)
  Plan.FillCollCtrl()
  ModulPlan.ColumnsCntrColl = GetColumnCntrColl(Plan)
  CreateDataSet()
  'проверка вида деятельности для отображения компетенций
  For Each cmptrow As ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции
    If cmptrow.RowState = DataRowState.Deleted Then
      cmptrow.Delete()
      Continue For
    End If
    ' ShowAllCmpt is set when a competence that has an activity type and is linked to disciplines
    ' has no matching activity type, or when the plan has no activity types at all. The first such
    ' competence ends the loop, and ShowAllCmpt is never reset to False here.
    If Not cmptrow.IsКодВидаДеятельностиNull And (PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & cmptrow.Код).Length > 0) Then
      If PlanDS.ПланыВидыДеятельности.Rows.Count = 0 Then
        Me.ShowAllCmpt = True
        Exit For
      End If
      If PlanDS.ПланыВидыДеятельности.Select("КодВидаДеятельности=" & cmptrow.КодВидаДеятельности).Length = 0 Then
        Me.ShowAllCmpt = True
        Exit For
      End If
    End If
  Next

  Read_GYP_DS() 'запись данных о ГУПе в объект графика учебного процесса
  Read_IGA_DS() 'запись данных о ГИА

  ModulPlan.CreateShifrCmptRows()
  ModulPlan.FillProfilforPlan()
  ' The contingent is hidden on the printed schedule when no row for the active ООП with a course
  ' above 0 has any nonzero student count.
  Me.Settings.Print.GYP_HideContingent = GetValueIsDBNull(PlanDS.ПланыКонтингент.Compute("Count(Код)",
                                                                                         "КодПлана=" & MyPlanRow.Код & " and IsNull(КодООП,0)=" & _
                                                                                               GetValueIsDBNull(MyPlanRow("КодАктивногоООП")) & _
                                                                                               " and IsNull(Курс,0)>0 and " & _
                                                                                               "(IsNull(ЧислоОбучающихся,0)>0 or IsNull(ЧислоПолучДопКвалификацию,0)>0 or IsNull(ЧислоСдающихКандидатскиеЭкзамены,0)>0 or IsNull(ЧислоСоискателей,0)>0)")) = 0
End Sub
#End Region

#Region "Особые случаи для ГЛ"
''' <summary>
''' These limits apply only to military plans that already have a parameter row: 10 exams in total
''' and 5 per semester, 12 credits in total and 6 per semester, and 2 course works and 2 course
''' projects per semester.
''' </summary>
Public Sub SetGLParamForMilitary()
  If Me.Settings.Military And Me.PlanParamRow IsNot Nothing Then
    Me.PlanParamRow.Flag_CntrlEx = True : Me.PlanParamRow.CntrlExMax = 10
    Me.PlanParamRow.Flag_CntrlExSem = True : Me.PlanParamRow.CntrlExSemMax = 5
    Me.PlanParamRow.Flag_CntrlZach = True : Me.PlanParamRow.CntrlZachMax = 12
    Me.PlanParamRow.Flag_CntrlZachSem = True : Me.PlanParamRow.CntrlZachSemMax = 6
    Me.PlanParamRow.Flag_CntrlKR = True : Me.PlanParamRow.FlagKRSem = True : Me.PlanParamRow.KRSemCount = 2
    Me.PlanParamRow.Flag_CntrlKP = True : Me.PlanParamRow.FlagKPSem = True : Me.PlanParamRow.KPSemCount = 2
  End If
End Sub
#End Region

#Region "Чтение ГУП и ГИА"
Public Sub Read_GYP_DS()
  Dim wi As CWeekItem
  If Not IsDBNull(MyPlanRow("КодГрафика")) Then
    GYP.dataR = PlanDS.ПланыНовыеГрафики.FindByКод(MyPlanRow.КодГрафика)
    If GYP.dataR IsNot Nothing Then
      ' All weeks are cleared first, so reading again does not duplicate them.
      For Each crs As CCourse In GYP.AllCourses
        For Each im As CImestr In crs.AllIMestrs
          im.AllWeeks.Clear()
        Next
      Next
      GYP.MaxCountD = GYP.dataR.КоличествоЧастейВНеделе
      wi = Nothing
      ' Sorting by course, semester, week and part makes every cell of a week arrive together. The
      ' first cell creates the week item and the later cells add to it; course 0 is skipped.
      For Each gr As ПланыГрафикиЯчейкиRow In PlanDS.ПланыГрафикиЯчейки.Select("КодГрафика = " & GYP.dataR.Код & " AND Курс <> 0", "Курс, Семестр, НомерНедели, НомерЧастиНедели")
        wi = Nothing
        If GYP(gr.Курс)(gr.Семестр)(gr.НомерНедели) IsNot Nothing Then
          wi = GYP(gr.Курс)(gr.Семестр)(gr.НомерНедели)
        End If
        If wi Is Nothing Then
          ' The displayed week number is НомерПервойНедели, or 1 when it is null, plus НомерНедели
          ' minus 1. For example, 36 and week 3 give 38.
          wi = New CWeekItem(CInt(If(IsDBNull(gr("НомерПервойНедели")), 1, GetValueIsDBNull(gr("НомерПервойНедели"))) + gr.НомерНедели - 1), _
                             GYP(gr.Курс)(gr.Семестр), gr.НомерНедели, False, CInt(GetValueIsDBNull(gr("КоличествоЧастейВНеделе"))))
          ' A part number beyond the week's current division count splits the week first, so that
          ' the symbol has a slot.
          If gr.НомерЧастиНедели > wi.CountD Then
            wi.UnMerge(gr.НомерЧастиНедели, False)
          End If
          wi.AddSymbol(gr.НомерЧастиНедели, -1, False) = gr
          GYP(gr.Курс)(gr.Семестр).AllWeeks.Add(wi)
        Else
          If GetValueIsDBNull(gr("КоличествоЧастейВНеделе")) > wi.CountD Then
            wi.UnMerge(CInt(GetValueIsDBNull(gr("КоличествоЧастейВНеделе"))), False)
          End If
          wi.AddSymbol(gr.НомерЧастиНедели, -1, False) = gr
        End If
      Next
      GYP.UpgradeZeroI()
    End If
  End If
End Sub
Public Sub Read_IGA_DS()
  Dim dipl As CDiplom = Diplom
  Dim codes As String = ""
  Dim hourRow As ПланыНовыеЧасыRow
  Dim comisNum As Integer
  ' The codes of the hour rows of every plan line with ТипОбъекта 6 are gathered into a comma
  ' list. An empty list becomes "0", so the IN filter stays valid.
  For Each strRow As DataRow In PlanDS.ПланыСтроки.Select("ТипОбъекта = " & 6)
    For Each hr As DataRow In dipl.GetGIA_PlHours(Convert.ToInt32(strRow("Код")))
      codes = codes & If(codes <> "", ", ", "") & hr("Код").ToString
    Next
  Next
  hourRow = Nothing
  comisNum = 0
  ' Rows are handled in commission order, and rows whose hour row has no commission type are
  ' skipped.
  For Each razbRow As ПланыРазбиенияRow In PlanDS.ПланыРазбиения.Select("КодПланыНовыеЧасы IN (" & If(codes <> "", codes, "0") & ")", "НомерКомиссии ASC")
    hourRow = PlanDS.ПланыНовыеЧасы.FindByКод(razbRow.КодПланыНовыеЧасы)
    If Not hourRow.IsТипКомиссииNull Then
      Dim item As CIgaBaseItem = Nothing
      If razbRow.IsНомерКомиссииNull Then
        comisNum = 1
      Else
        comisNum = razbRow.НомерКомиссии
      End If
      ' A null, zero or negative commission number is treated as 1.
      If comisNum < 1 Then comisNum = 1
      ' A component of the same hour row whose slot for this commission is still free is reused.
      ' For example, two splits of one hour row that are both for commission 1 fill slot 1 of one
      ' item and then slot 1 of a new item.
      For Each comp As CIgaBaseItem In dipl.GetComponents(hourRow.ТипКомиссии, hourRow.КодВидаРаботы)
        If comp.Parent.Код = hourRow.Код AndAlso comp(comisNum) Is Nothing Then
          item = comp
          Exit For
        End If
      Next
      If item Is Nothing Then item = dipl.NewComponentItem(hourRow)
      ' The commission count is enlarged when it, or the item's array, is shorter than the
      ' commission number. The hour row's Количество is then set to that number.
      If dipl.ComisCount(hourRow.ТипКомиссии) < comisNum Or item.ArrayLen < comisNum Then
        dipl.NewComisCount(hourRow.ТипКомиссии, comisNum, CInt(GetValueIsDBNull(PlanDS.ПланыСтроки.FindByКод(hourRow.КодОбъекта)("КодООП"))))
        hourRow.Количество = comisNum
      End If
      item(comisNum) = razbRow
    End If
  Next
  dipl = Nothing
End Sub
#End Region

End Class
