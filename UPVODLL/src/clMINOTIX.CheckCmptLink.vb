' Compares the plan in fRUP.PlanDS with each workspace plan in lstWS_IUP and records every
' mismatch through AddNewCheckRow. CheckCmptLink compares competency-to-object links for one plan
' row, and CheckPS compares professional standards across the whole plan. Each runs a forward
' pass, for rows of fRUP.PlanDS missing from some workspace (flag 1), and a reverse pass, for
' workspace rows missing from fRUP.PlanDS (flag 2). Each mismatch carries three parallel lists
' with one entry per workspace: file name, matching row code or 0, and a label or "отсутствует".
' Both methods only ever set the ByRef isCheck to False, so a caller that starts it True learns
' whether any mismatch was found.
Imports SOLBEFEN.ClassMain
Imports SOLBEFEN.DB
Imports System.Runtime.InteropServices
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Collections.Generic
Imports System.Drawing.Printing
Imports FastReport
Imports DevExpress.XtraPrinting
Imports PdfSharp.Pdf
Imports PdfSharp
Imports PdfSharp.Drawing
Imports System.Windows.Forms
Imports DevExpress.Data.Lambda
Imports DevExpress.Utils.Extensions
Imports DevExpress.XtraEditors.Filtering.Templates
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Card.ViewInfo
Imports DevExpress.Data.TopN
Imports FastReport.Utils
Imports DevExpress.ClipboardSource.SpreadsheetML
Imports DevExpress.XtraSpreadsheet.Model


Partial Public Class clMINOTIX

    ''' <summary>
    ''' lstObjIUPs(cc) and lstCmptIUPs(cc) translate plan object and competency codes into codes of
    ''' the workspace at position cc, so their order must match lstWS_IUP.
    ''' </summary>
    Private Sub CheckCmptLink(ByVal lstWS_IUP As List(Of SOLBEFEN.clsWorkSpace), ByVal objRow As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow, ByRef isCheck As Boolean)
        Dim cc As Integer = 0


        'Проверка на новые сочетания объект/компетенция
        Dim rowsCmptObj() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow
        ' DataTable.Select filter: every competency link row of this object in the plan.
        rowsCmptObj = fRUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & objRow.Код)

        Dim lstFiles As New List(Of String)
        Dim lstRPDObjCmptCodes As New List(Of Integer)
        Dim lstFileRPDObjCmptComment As New List(Of String)

        For ii As Integer = 0 To rowsCmptObj.Length - 1
            Dim rowCmptObj As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow
            rowCmptObj = rowsCmptObj(ii)
            Dim isNewCmpt As Boolean = False
            ' The lists are rebuilt for each plan link, so each warning gets its own set with one
            ' entry per workspace, in lstWS_IUP order.
            lstFiles = New List(Of String)
            lstRPDObjCmptCodes = New List(Of Integer)
            lstFileRPDObjCmptComment = New List(Of String)
            cc = 0
            For Each ws_iup In lstWS_IUP
                lstFiles.Add(ws_iup.PRow.ИмяФайла)
                lstRPDObjCmptCodes.Add(0)
                lstFileRPDObjCmptComment.Add("отсутствует")
                ' A workspace that lacks the object raises nothing and keeps its 0 and
                ' "отсутствует" entries.
                If lstObjIUPs(cc).ContainsKey(objRow.Код) Then ' есть дисциплина
                    ' The competency has no counterpart in this workspace, so the link cannot
                    ' exist there.
                    If Not lstCmptIUPs(cc).ContainsKey(rowCmptObj.КодКомпетенции) Then ' нет связки в ИУП
                        isCheck = False
                        isNewCmpt = True
                    Else
                        ' если есть в ИУП
                        Dim rowsObjCmptIUP() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow
                        ' Both codes are translated into the workspace's own codes before the link
                        ' is searched for.
                        rowsObjCmptIUP = ws_iup.plds.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & lstCmptIUPs(cc)(rowCmptObj.КодКомпетенции) & " and КодСтроки=" & lstObjIUPs(cc)(objRow.Код))
                        If rowsObjCmptIUP.Length = 0 Then
                            isCheck = False
                            isNewCmpt = True
                        Else
                            ' Only the first match is reported; ?. leaves the label Nothing when
                            ' the link row has no parent competency row.
                            lstRPDObjCmptCodes(cc) = rowsObjCmptIUP(0).Код
                            lstFileRPDObjCmptComment(cc) = rowsObjCmptIUP(0).ПланыКомпетенцииRow?.ШифрКомпетенции
                        End If
                    End If
                End If
                cc += 1
            Next ' в цикле по ИУП
            ' Type 6 gets the fixed label "ГИА"; every other type is named from column 3 of
            ' СловарьТипРаботы.
            Dim strObj As String = If(objRow.ТипОбъекта <> 6, LCase(СловарьТипРаботы(objRow.ТипОбъекта, 3)), "ГИА")

            ' Example with three workspaces, where the object exists in the first and third and
            ' the link only in the third: codes [0,0,x], labels
            ' ["отсутствует","отсутствует",cipher], and a warning is raised because of the first.
            If isNewCmpt Then ' сформировать предупреждение про добавление компетенции в новую дисциплину ИУПа
                AddNewCheckRow(fRUP.PlanDS.ПланыКомпетенцииДисциплины.TableName, 7, NameCheck(7) & " " & strObj & " " & objRow.ДисциплинаКод & " """ & objRow.Дисциплина & """", 1, "Закрепление " & If(fRUP.TypeWorkIndicator = 2, "индикатора ", "компетенции ") & " за " & LCase(СловарьТипРаботы(objRow.ТипОбъекта, 5)), rowCmptObj.Код, rowCmptObj.ПланыКомпетенцииRow?.ШифрКомпетенции, lstFiles, lstRPDObjCmptCodes, lstFileRPDObjCmptComment, 0, Nothing, Nothing, Nothing)
            End If
        Next

        ' Проверка новых дисциплин
        cc = 0
        ' Holds plan competency codes that were already examined, so a link present in several
        ' workspaces is reported once, not once per workspace.
        Dim lstCmptRPD As New List(Of Integer)
        For Each ws_iup In lstWS_IUP
            If lstObjIUPs(cc).ContainsKey(objRow.Код) Then ' есть дисциплина
                Dim rowsObjCmpt() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow
                ' Link rows of the workspace's own counterpart of this object.
                rowsObjCmpt = ws_iup.plds.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & lstObjIUPs(cc)(objRow.Код))
                For iii As Integer = 0 To rowsObjCmpt.Length - 1
                    Dim rowObjCmpt As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow = rowsObjCmpt(iii)
                    Dim isNewDiscipline As Boolean = False
                    ' Reverse lookup: finds the plan competency code whose translation is this
                    ' workspace competency code.
                    Dim cmptRPDKey As Integer = FindKeyByValue(rowObjCmpt.КодКомпетенции, lstCmptIUPs(cc))
                    ' The key is recorded before the plan is searched, so a competency is examined
                    ' once even when the plan does have its link.
                    If Not lstCmptRPD.Contains(cmptRPDKey) Then ' если не перебирали
                        lstCmptRPD.Add(cmptRPDKey)
                        lstFiles = New List(Of String)
                        lstRPDObjCmptCodes = New List(Of Integer)
                        lstFileRPDObjCmptComment = New List(Of String)
                        ' есть ли эта сочетание в РПД по дисциплине
                        Dim rowsRPDObjCmptIUP() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow
                        ' A plan link with this competency and object means nothing is new; no
                        ' match means the workspace added the link.
                        rowsRPDObjCmptIUP = fRUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & cmptRPDKey & " and КодСтроки=" & objRow.Код)
                        If rowsRPDObjCmptIUP.Length = 0 Then
                            isCheck = False
                            isNewDiscipline = True
                        End If
                        If isNewDiscipline Then
                            Dim cc1 As Integer = 0
                            ' Lists are filled for all workspaces so the warning shows which of
                            ' them also hold the link.
                            For Each ws_iup1 In lstWS_IUP ' ищем по всем ИУПам
                                lstFiles.Add(ws_iup1.PRow.ИмяФайла)
                                lstRPDObjCmptCodes.Add(0)
                                lstFileRPDObjCmptComment.Add("отсутствует")
                                ' Workspaces are matched by file name, so two workspaces with the
                                ' same file name would both be treated as the current one.
                                If ws_iup1.PRow.ИмяФайла <> ws_iup.PRow.ИмяФайла Then
                                    ' Other workspaces report a code only when they have both the
                                    ' object and the competency and the link row exists between
                                    ' them.
                                    If lstObjIUPs(cc1).ContainsKey(objRow.Код) AndAlso lstCmptIUPs(cc1).ContainsKey(cmptRPDKey) Then
                                        Dim cmptRPDKey1 As Integer = lstCmptIUPs(cc1)(cmptRPDKey)
                                        Dim rowsObjCmpt1() As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow
                                        rowsObjCmpt1 = ws_iup1.plds.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & cmptRPDKey1 & " and КодСтроки=" & lstObjIUPs(cc1)(objRow.Код))
                                        If rowsObjCmpt1.Length > 0 Then
                                            lstRPDObjCmptCodes(cc1) = rowsObjCmpt1(0).Код
                                            lstFileRPDObjCmptComment(cc1) = rowsObjCmpt1(0).ПланыКомпетенцииRow?.ШифрКомпетенции
                                        End If
                                    End If
                                Else
                                    ' The current workspace reports the link row it was iterating
                                    ' over.
                                    lstRPDObjCmptCodes(cc1) = rowObjCmpt.Код
                                    lstFileRPDObjCmptComment(cc1) = rowObjCmpt.ПланыКомпетенцииRow?.ШифрКомпетенции
                                End If
                                cc1 += 1
                            Next
                            Dim strObj As String = If(objRow.ТипОбъекта <> 6, LCase(СловарьТипРаботы(objRow.ТипОбъекта, 3)), "ГИА")

                            ' Flag 2 with plan code 0 and "отсутствует" marks a link present only
                            ' in workspaces.
                            AddNewCheckRow(fRUP.PlanDS.ПланыКомпетенцииДисциплины.TableName, 7, NameCheck(7) & " " & strObj & " " & objRow.ДисциплинаКод & " """ & objRow.Дисциплина & """", 2, "Закрепление " & If(fRUP.TypeWorkIndicator = 2, "индикатора ", "компетенции ") & " за " & LCase(СловарьТипРаботы(objRow.ТипОбъекта, 5)), 0, "отсутствует", lstFiles, lstRPDObjCmptCodes, lstFileRPDObjCmptComment, 0, Nothing, Nothing, Nothing)
                        End If
                    End If
                Next
            End If
            ' Advances in step with the For Each so cc keeps indexing the matching lstObjIUPs and
            ' lstCmptIUPs entries.
            cc += 1
        Next
    End Sub

    ''' <summary>
    ''' Professional standards are matched by the pair of group code and standard code rather than
    ''' by row code, because each plan numbers its rows independently.
    ''' </summary>
    Private Sub CheckPS(ByVal lstWS_IUP As List(Of SOLBEFEN.clsWorkSpace), ByRef isCheck As Boolean)
        'Проверка использования новых проф. стандартов
        Dim cc As Integer
        Dim lstFiles As List(Of String)
        Dim lstRPDPSCodes As List(Of Integer)
        Dim lstFileRPDPSComment As List(Of String)


        For Each rowPS As SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow In fRUP.PlanDS.ПланыПрофСтандарты
            ' Deleted or detached rows are skipped so pending removals in the plan are not
            ' compared.
            If rowPS.RowState = DataRowState.Deleted Or rowPS.RowState = DataRowState.Detached Then Continue For
            Dim newPSIsTrue As Boolean = False
            cc = 0
            lstFiles = New List(Of String)
            lstRPDPSCodes = New List(Of Integer)
            lstFileRPDPSComment = New List(Of String)
            For Each ws_iup In lstWS_IUP
                Dim rowsPS() As SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow
                ' Nulls in either column are coalesced to 0 on both sides of the filter, so a row
                ' with no group matches only rows that also have no group.
                rowsPS = ws_iup.plds.ПланыПрофСтандарты.Select("IsNull(КодГруппыПС,0)=" & Main.GetValueIsDBNull(rowPS("КодГруппыПС")) & " and IsNull(КодПС,0)=" & Main.GetValueIsDBNull(rowPS("КодПС")))
                If rowsPS.Length = 0 Then
                    isCheck = False
                    newPSIsTrue = True
                    lstFiles.Add(ws_iup.PRow.ИмяФайла)
                    lstRPDPSCodes.Add(0)
                    lstFileRPDPSComment.Add("отсутствует")
                Else
                    lstFiles.Add(ws_iup.PRow.ИмяФайла)
                    lstRPDPSCodes.Add(rowsPS(0).Код)
                    ' The label comes from the plan row's standard, not from the workspace row.
                    lstFileRPDPSComment.Add(rowPS.псСтандартыRow?.НомерВГруппе)
                End If
                cc += 1
            Next

            ' One warning per plan standard, raised when at least one workspace lacks it.
            If newPSIsTrue Then
                AddNewCheckRow(fRUP.PlanDS.ПланыПрофСтандарты.TableName, 4, NameCheck(4), 1, "Добавлен проф. стандарт ", rowPS.Код, rowPS.псСтандартыRow?.НомерВГруппе, lstFiles, lstRPDPSCodes, lstFileRPDPSComment, 0, Nothing, Nothing, Nothing)
            End If

        Next

        ' обратная проверка
        Dim lstPSRPD As New List(Of Integer)
        For Each ws_iup In lstWS_IUP
            For Each rowWSPS As SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow In ws_iup.plds.ПланыПрофСтандарты
                If rowWSPS.RowState = DataRowState.Deleted Or rowWSPS.RowState = DataRowState.Detached Then Continue For
                ' lstPSRPD gets a code only after that standard is found missing from the plan, so
                ' a standard already reported is skipped while one present in the plan is searched
                ' for again in each workspace.
                If Not lstPSRPD.Contains(rowWSPS.КодПС) Then
                    lstFiles = New List(Of String)
                    lstRPDPSCodes = New List(Of Integer)
                    lstFileRPDPSComment = New List(Of String)
                    ' The standard from the workspace is looked up in the plan with the same
                    ' null-coalescing match.
                    If fRUP.PlanDS.ПланыПрофСтандарты.Select("IsNull(КодГруппыПС,0)=" & Main.GetValueIsDBNull(rowWSPS("КодГруппыПС")) & " and IsNull(КодПС,0)=" & Main.GetValueIsDBNull(rowWSPS("КодПС"))).Length = 0 Then
                        lstPSRPD.Add(rowWSPS.КодПС)
                        isCheck = False
                        ' Every workspace gets an entry: its own matching row or 0, so the warning
                        ' shows where the standard exists.
                        For Each ws_iup1 In lstWS_IUP
                            If ws_iup1.PRow.ИмяФайла <> ws_iup.PRow.ИмяФайла Then
                                Dim rowsPS() As SOLBEFEN.dsSOLBEFEN.ПланыПрофСтандартыRow = ws_iup1.plds.ПланыПрофСтандарты.Select("IsNull(КодГруппыПС,0)=" & Main.GetValueIsDBNull(rowWSPS("КодГруппыПС")) & " and IsNull(КодПС,0)=" & Main.GetValueIsDBNull(rowWSPS("КодПС")))
                                If rowsPS.Length = 0 Then
                                    lstFiles.Add(ws_iup1.PRow.ИмяФайла)
                                    lstRPDPSCodes.Add(0)
                                    lstFileRPDPSComment.Add("отсутствует")
                                Else
                                    lstFiles.Add(ws_iup1.PRow.ИмяФайла)
                                    lstRPDPSCodes.Add(rowsPS(0).Код)
                                    lstFileRPDPSComment.Add(rowWSPS.псСтандартыRow?.НомерВГруппе)
                                End If
                            Else
                                ' The workspace being iterated reports its own row directly
                                ' instead of searching itself.
                                lstFiles.Add(ws_iup.PRow.ИмяФайла)
                                lstRPDPSCodes.Add(rowWSPS.Код)
                                lstFileRPDPSComment.Add(rowWSPS.псСтандартыRow?.НомерВГруппе)
                            End If
                        Next
                        ' Flag 2 with plan code 0 and "отсутствует" marks a standard that exists
                        ' in workspaces but not in the plan.
                        AddNewCheckRow(fRUP.PlanDS.ПланыПрофСтандарты.TableName, 4, NameCheck(4), 2, "Удален проф. стандарт ", 0, "отсутствует", lstFiles, lstRPDPSCodes, lstFileRPDPSComment, 0, Nothing, Nothing, Nothing)
                    End If
                End If
            Next
        Next

    End Sub



End Class
