' Moves transfer-credit data between a grid table and the plan's level tables (Me(n)) and the plan
' dataset RUP.PlanDS. PNODT_Reduced gives the grid one table of all levels to look rows up in.
' CreateIUP writes each discipline's summed recognised credits and hours into its level row.
' ImportInfoFromDetailReduse takes each changed grid row and updates detail rows and plan rows. It
' then re-sums totals, removes credited control marks, swaps kinds inside choice groups and
' refreshes the parent row one level up.
Imports FlexCell
Imports FastReport
Imports FastReport.Utils
Imports System.Math
Imports SOLBEFEN.Global
Imports UPVODLL.Global
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraEditors
Imports System.Data.SqlClient
Imports SOLBEFEN.Main
Imports DRANOLOR
Imports DevExpress.XtraGrid
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI

Partial Public Class CPlanModule

  ''' <summary>The plan these tables belong to, as the module code names it (CBase.IDBox, CBase.DefFilterOOPCodeBool).</summary>
  Private ReadOnly Property CBase() As CRUP
    Get
      Return RUP
    End Get
  End Property

  ''' <summary>
  ''' The rows of every level table in one copy keyed by (LevelNum, ID): the transfer-credit grid
  ''' (CGDReduceNew) finds a grid row's plan row in it for the read-only hours dialog.
  ''' </summary>
  Public ReadOnly Property PNODT_Reduced() As DataTable
    Get
      ' Copy keeps the merges below from altering level 1's own table; with a single level the
      ' loop does not run.
      Dim dt As DataTable = Me(1).Copy
      For i As Integer = 2 To RUP.CountLevel
        dt.Merge(Me(i))
      Next
      dt.TableName = "PNODT_Reduced"
      ' Rows.Find on this table needs both key values in this order, LevelNum first.
      dt.PrimaryKey = New DataColumn() {dt.Columns("LevelNum"), dt.Columns("ID")}
      Return dt
    End Get
  End Property

  ''' <summary>
  ''' Individual plan from the transfer-credit table (CGDReduceNew.CreateIndivPlan, mode 2): each
  ''' discipline's row in the level tables takes the credits and hours recognised over all its rows of
  ''' vTable, which ExportInformAboutDisc then writes into the plan. With isFixedDisc only the rows
  ''' chosen by the actual orders (IsSelect) are recognised.
  ''' </summary>
  Public Sub CreateIUP(ByVal vTable As DataTable, ByVal isFixedDisc As Boolean)
    ' Only rows with Number=1 trigger a write, but the sums below still cover every vTable row
    ' with that IDDisc.
    For Each dr As DataRow In vTable.Select("Number=1")
      Dim mdRB As DataRow = Me(CInt(dr("LevelNum"))).Rows.Find(dr("IDDisc"))
      ' Disciplines absent from their level table are skipped.
      If mdRB Is Nothing Then Continue For
      Dim filter As String = "IDDisc=" & dr("IDDisc") & If(isFixedDisc, " AND IsSelect=true", "")
      Dim zet As Single = GetValueIsDBNull(vTable.Compute("Sum(ZETPereatt)", filter))
      Dim hours As Single = GetValueIsDBNull(vTable.Compute("Sum(HoursPereatt)", filter))
      ' A sum of 0 or below clears the field to DBNull, so a discipline with nothing recognised
      ' shows empty rather than 0.
      mdRB("ZETPereatt") = If(zet > 0, CObj(zet), DBNull.Value)
      mdRB("HoursPereatt") = If(hours > 0, CObj(hours), DBNull.Value)
    Next
  End Sub

  ''' <summary>
  ''' Перенести данные из переаттестации в план
  ''' </summary>
  Sub ImportInfoFromDetailReduse(ByVal vTable As DataTable, ByRef t As String)
    ' Rows of type toNE or toZE and rows not flagged IsNotEmpty are never imported.
    Dim mrArr() As DataRow = vTable.Select("TypeObject <> " & EnTypeObject.toNE & " AND TypeObject <> " & EnTypeObject.toZE & " AND IsNotEmpty = true")
    Dim vTypeZachOcen As Boolean
    Dim vTypeZachPereatt As Boolean
    Dim vIsProgress As Boolean = Progress IsNot Nothing
    If vIsProgress Then
      Progress(1, "", 1)
    End If
    Dim i As Integer = 0
    For Each dr As DataRow In mrArr
      i = i + 1
      If vIsProgress Then
        ' Percent of rows done, e.g. the 3rd of 4 rows reports 75.
        Progress((i * 100) / mrArr.Length, "", 1)
      End If
      Dim mdRB = Me(CInt(dr("LevelNum"))).Rows.Find(dr("IDDisc"))
      If mdRB IsNot Nothing Then
        Dim rzRBpls = RUP.PlanDS.ПланыСтроки.FindByКод(mdRB("ID"))
        ' Existing credit/hours detail rows for this plan row, keyed by work kind (normative hours
        ' when isWithoutZET, else credits), course and semester; the same key finds the row to
        ' update below.
        Dim cd_Reduse() As dsSOLBEFEN.ПереаттестацияДеталиRow = RUP.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & mdRB("ID") & " and КодВидаРабот=" & If(CBool(dr("isWithoutZET")), HoursType.sectHoursNormat, ViewWorks.CreditsExam) & " and IsNull(Курс,0)=" & dr("Course") & " and IsNull(Семестр,0)=" & dr("Im"))
        ' Existing control detail row, looked up by the detail code IDPereatt carried in the grid
        ' row.
        Dim cd_ReduseOld() As dsSOLBEFEN.ПереаттестацияДеталиRow = RUP.PlanDS.ПереаттестацияДетали.Select("Код=" & GetValueIsDBNull(dr("IDPereatt")) & " and КодВидаРабот=" & GetValueIsDBNull(dr("ControlType")) & " and IsNull(Курс,0)=" & dr("Course") & " and IsNull(Семестр,0)=" & dr("Im"))
        ' ReduceDetailRowChanged sets the two flags: the first drives the credit/hours part, the
        ' second the control part.
        If ReduceDetailRowChanged(dr, vTypeZachOcen, vTypeZachPereatt) Then
          If vTypeZachOcen Then
            mdRB("PzType") = GetValueIsDBNull(dr("PzType"))
            If rzRBpls IsNot Nothing Then
              rzRBpls("ТипПерезачета") = mdRB("PzType")
            End If
            Dim mrN As dsSOLBEFEN.ПереаттестацияДеталиRow = Nothing
            ' With no detail row yet, a new one records both the original and the studied amount;
            ' an existing row only gets its type and studied amount updated, and КоличествоБыло
            ' stays as it was.
            If cd_Reduse.Length = 0 Then
              mrN = fRUP.PlanDS.ПереаттестацияДетали.NewПереаттестацияДеталиRow
              mrN.КодСтроки = mdRB("ID")
              mrN.КодВидаРабот = If(CBool(dr("isWithoutZET")), HoursType.sectHoursNormat, ViewWorks.CreditsExam)
              mrN.Курс = dr("Course")
              mrN.Семестр = dr("Im")
              mrN.ИсходныйКурс = dr("OrigCourse")
              mrN.ИсходныйСеместр = dr("OrigIm")
              mrN("ТипЗачета") = dr("PzType")
              mrN("КоличествоБыло") = If(CBool(dr("isWithoutZET")), dr("HoursItogo"), dr("ZETExp"))
              mrN("КоличествоИзучено") = If(CBool(dr("isWithoutZET")), dr("HoursPereatt"), dr("ZETPereatt"))
              fRUP.PlanDS.ПереаттестацияДетали.AddПереаттестацияДеталиRow(mrN)
            Else
              ' If the Select matches nothing, indexing (0) throws, and the row is left unchanged.
              Try
                mrN = fRUP.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & mdRB("ID") & " and КодВидаРабот=" & If(CBool(dr("isWithoutZET")), HoursType.sectHoursNormat, ViewWorks.CreditsExam) & " and IsNull(Курс,0)=" & dr("Course") & " and IsNull(Семестр,0)=" & dr("Im"))(0)
                mrN("ТипЗачета") = dr("PzType")
                mrN("КоличествоИзучено") = If(CBool(dr("isWithoutZET")), dr("HoursPereatt"), dr("ZETPereatt"))
              Catch ex As Exception

              End Try
            End If
            ' Totals are re-summed over all detail rows of that kind for the plan row, so several
            ' semesters add up, e.g. 36 and 72 studied hours give HoursPereatt 108.
            If GetValueIsDBNull(dr("IsWithoutZET")) Then
              ClearHoursPereattForDetail(mdRB, dr)
              mdRB("HoursPereatt") = GetValueIsDBNull(RUP.PlanDS.ПереаттестацияДетали.Compute("Sum(КоличествоИзучено)", "КодСтроки=" & mdRB("ID") & " and КодВидаРабот=" & HoursType.sectHoursNormat))
              UpdateHoursIzucheno(mdRB("ID"), GetValueIsDBNull(mdRB("HoursPereatt")))
              If RUP.EduSPO_NPO Then
                UpdateHoursIzuchenoAud(mdRB("ID"), GetValueIsDBNull(mdRB("HoursAudNPereatt")))
              End If
            Else
              ClearZETPereattForDetail(mdRB, dr)
              mdRB("ZETPereatt") = GetValueIsDBNull(RUP.PlanDS.ПереаттестацияДетали.Compute("Sum(КоличествоИзучено)", "КодСтроки=" & mdRB("ID") & " and КодВидаРабот=" & ViewWorks.CreditsExam))
              UpdateZETIzucheno(mdRB("ID"), GetValueIsDBNull(mdRB("ZETPereatt")))
              ' In the credits branch, the recognised hours totals are also rebuilt from the new
              ' credit figure.
              FillItogHoursPereatt(mdRB("ID"), mdRB("LevelNum"), True)
              If RUP.EduSPO_NPO Then
                UpdateHoursIzuchenoAud(mdRB("ID"), GetValueIsDBNull(mdRB("HoursAudNPereatt")))
              End If
            End If
          End If
          If vTypeZachPereatt Then
            Dim relacion As dsSOLBEFEN.ПереаттестацияДеталиRow = Nothing
            If cd_ReduseOld.Length = 0 Then
              relacion = fRUP.PlanDS.ПереаттестацияДетали.NewПереаттестацияДеталиRow
              relacion.КодСтроки = mdRB("ID")
              relacion.КодВидаРабот = GetValueIsDBNull(dr("ControlType"))
              relacion.Курс = dr("Course")
              relacion.Семестр = dr("Im")
              relacion.ИсходныйКурс = dr("OrigCourse")
              relacion.ИсходныйСеместр = dr("OrigIm")
              relacion("Сессия") = dr("Session")
              relacion("ТипЗачета") = dr("PzTypeControl")
              relacion("Оценка") = dr("PzOcenka")
              ' A control detail row counts as one control taken and one recognised.
              relacion.КоличествоБыло = 1
              relacion.КоличествоИзучено = 1
              fRUP.PlanDS.ПереаттестацияДетали.AddПереаттестацияДеталиRow(relacion)
            Else
              Try
                relacion = fRUP.PlanDS.ПереаттестацияДетали.Select("Код=" & GetValueIsDBNull(dr("IDPereatt")) & " and КодВидаРабот=" & GetValueIsDBNull(dr("ControlType")) & " and IsNull(Курс,0)=" & dr("Course") & " and IsNull(Семестр,0)=" & dr("Im"))(0)
                relacion("ТипЗачета") = dr("PzTypeControl")
                relacion("Оценка") = dr("PzOcenka")
              Catch ex As Exception

              End Try
            End If

            ' Unless the control's mark is ptПерезачет, the credited control is taken out of the
            ' plan row's control field below.
            If GetValueIsDBNull(dr("PzTypeControl")) <> PzType.ptПерезачет Then
              Dim mvCntrl As CControlType = fRUP.Plan(GetValueIsDBNull(dr("ControlType")))
              ' The control field holds one-character marks per semester; the mark looked for is the
              ' semester's, or the course number when the plan has sessions (CountS above 0).
              Dim vIndMonth As String = If(fRUP.CountS = 0, GetStrImestrNum(dr("Imestr")), dr("Course"))

              If InStr(GetStrValueIsDBNull(mdRB(mvCntrl.ExtShortName)), vIndMonth) > 0 Then
                Dim vs As String = GetStrValueIsDBNull(mdRB(mvCntrl.ExtShortName))
                Dim vss As String = ""
                Dim vCnt As Integer = 0
                ' Drops only the first character equal to the mark, e.g. "1232" with mark "2"
                ' becomes "132".
                For i1 = 1 To vs.Length
                  Dim vsss As String = Mid(vs, i1, 1)
                  If Not vsss.Contains(vIndMonth) Or vCnt = 1 Then
                    vss = vss & vsss
                  Else
                    vCnt = vCnt + 1
                  End If
                Next

                mdRB(mvCntrl.ExtShortName) = vss
                ' The field must be rewritten before ChangeControls runs; the "P" column then
                ' flags this control as credited before ChangeControlsPereatt.
                ChangeControls(mvCntrl, mdRB)
                mdRB(mvCntrl.ExtShortName & "P") = True
                ChangeControlsPereatt(mvCntrl, mdRB)
              End If
            End If
          End If
          ' For a group row whose parent, one level up, has Multiselect 0, the credited row may
          ' need to become the counted discipline.
          If mdRB("VidObject") = VidObject.voPredmetGroup AndAlso CInt(GetValueIsDBNull(Me(mdRB("LevelNum") - 1).Rows.Find(mdRB("IDParent"))("Multiselect"))) = 0 Then
            Dim cd2() As DataRow = Me(dr("LevelNum")).Select("IDParent=" & mdRB("IDParent") & " and VidObject=" & VidObject.voPredmet & " and IsNull(PzType,0)<>" & PzType.ptNone)
            ' When no sibling discipline already carries a credit type, the first voPredmet
            ' sibling and this row swap kinds.
            If cd2.Length = 0 Then
              Dim crRB() As DataRow = Me(dr("LevelNum")).Select("IDParent=" & mdRB("IDParent") & " and VidObject=" & VidObject.voPredmet)
              If crRB.Length > 0 Then
                crRB(0)("VidObject") = VidObject.voPredmetGroup
                ' VidObject and IsSelect are mirrored into ПланыСтроки; a missing plan row throws,
                ' and that mirror is skipped.
                Try
                  RUP.PlanDS.ПланыСтроки.FindByКод(crRB(0)("ID")).ВидОбъекта = crRB(0)("VidObject")
                  RUP.PlanDS.ПланыСтроки.FindByКод(crRB(0)("ID")).СчитатьВПлане = crRB(0)("IsSelect")
                Catch ex As Exception

                End Try
                mdRB("VidObject") = VidObject.voPredmet
                Try
                  RUP.PlanDS.ПланыСтроки.FindByКод(mdRB("ID")).ВидОбъекта = mdRB("VidObject")
                  RUP.PlanDS.ПланыСтроки.FindByКод(mdRB("ID")).СчитатьВПлане = mdRB("IsSelect")
                Catch ex As Exception

                End Try
              End If
            End If
          End If

          ' The parent's summary is refilled one level up; level-1 rows have no parent to refresh.
          If dr("LevelNum") > 1 Then
            FillRowInfo(mdRB("IDParent"), dr("LevelNum") - 1, False)
          End If
        End If
      End If
    Next
    ' Closing progress call, with stage 2 instead of 1.
    If vIsProgress Then
      Progress(99, "", 2)
    End If
  End Sub

End Class
