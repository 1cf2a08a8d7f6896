' Copies a profile's discipline rows, which hold one column per term and per session, into the new
' plan's ПланыНовыеЧасы table. ExportInformPhizDisc walks each row first by course and term, then
' by course and session. For each cell it either updates the matching hours row or asks
' RUPNew.ModulPlan to add one. Columns are found by names built from a prefix and a flat index, so
' the term and session counts used here must match how the rows were laid out. CountSymbolInRow
' supplies the control counts, and CountImestrs and IsEqualImestr compare how rows spread over
' terms.
Imports System.Runtime.InteropServices
Imports SOLBEFEN.dsSOLBEFEN
Imports FastReport
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.API
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraRichEdit.Layout
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraBars
Imports System.Linq
Imports DevExpress.XtraEditors.TextEditController

Partial Public Class cBuildPlanOZ

    ''' <summary>
    ''' Runs once for each row returned by this object's indexer for the profile. Each row's ID must
    ''' be a Код in RUP's ПланыСтроки, because the found row's Код keys every lookup below.
    ''' </summary>
    Public Sub ExportInformPhizDisc(ByVal vIDProfil As Integer)
        Dim arRowPhizDisc As DataRow() = Me(vIDProfil)
        For indRow As Integer = 0 To arRowPhizDisc.Length - 1
            Dim row As DataRow = arRowPhizDisc(indRow)
            Dim rowRUP As ПланыСтрокиRow = Me.RUP.PlanDS.ПланыСтроки.FindByКод(CInt(row("ID")))

            'Считываем для каждого иместра
            For c As Integer = 1 To Me.CountC
                ' Term columns carry the flat term number (c - 1) * CountI + i. With two terms per
                ' course, course 3 term 1 reads column ZET5, and every term column below uses the
                ' same number.
                For i As Integer = 1 To Me.CountI
                    'нагрузка
                    Dim arRowLoadNew As ПланыНовыеЧасыRow() = DirectCast(Me.RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rowRUP.Код & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & 50 & " and Курс=" & c & " and Семестр=" & i), ПланыНовыеЧасыRow())
                    ' Every cell follows this pattern. If no hours row exists for that object,
                    ' hours type, work type, course and term, one is added only when the source
                    ' cell is not DBNull. If a row exists, its Количество is overwritten from the
                    ' cell through GetValueIsDBNull, whatever the cell holds. Here work type 50
                    ' with hours type 1 takes the ZET column.
                    If arRowLoadNew.Length = 0 And Not IsDBNull(row("ZET" & CStr((c - 1) * Me.CountI + i))) Then
                        Me.RUPNew.ModulPlan.AddZET(rowRUP.Код, c, i, 0, 50, 1, GetValueIsDBNull(row("ZET" & CStr((c - 1) * Me.CountI + i))))
                    ElseIf arRowLoadNew.Length > 0 Then
                        arRowLoadNew(0).Количество = CSng(GetValueIsDBNull(row("ZET" & CStr((c - 1) * Me.CountI + i))))
                    End If
                    For Each vz As cVidZan In Me.RUPNew.Plan.CollVZ
                        Dim sHoursInf As String
                        ' Work type 107 reads its column under the Часов prefix, as Часов + AttrH
                        ' + term number; every other type uses AttrH + term number alone.
                        sHoursInf = If(vz.ID = 107, "Часов", "")
                        'нагрузка
                        arRowLoadNew = DirectCast(Me.RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rowRUP.Код & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & vz.ID & " and Курс=" & c & " and Семестр=" & i), ПланыНовыеЧасыRow())
                        If arRowLoadNew.Length = 0 And Not IsDBNull(row(sHoursInf & vz.AttrH & CStr((c - 1) * Me.CountI + i))) Then
                            Me.RUPNew.ModulPlan.AddHours(rowRUP.Код, c, i, 0, vz.ID, 1, GetValueIsDBNull(row(sHoursInf & vz.AttrH & CStr((c - 1) * Me.CountI + i))))
                        ElseIf arRowLoadNew.Length > 0 Then
                            arRowLoadNew(0).Количество = CSng(GetValueIsDBNull(row(sHoursInf & vz.AttrH & CStr((c - 1) * Me.CountI + i))))
                        End If
                    Next
                    'нагрузка
                    arRowLoadNew = DirectCast(Me.RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rowRUP.Код & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & 1000 & " and Курс=" & c & " and Семестр=" & i), ПланыНовыеЧасыRow())
                    ' Work type 1000 carries the term's total hours from the ЧасовИтого column.
                    If arRowLoadNew.Length = 0 And Not IsDBNull(row("ЧасовИтого" & CStr((c - 1) * Me.CountI + i))) Then
                        Me.RUPNew.ModulPlan.AddHours(rowRUP.Код, c, i, 0, 1000, 1, GetValueIsDBNull(row("ЧасовИтого" & CStr((c - 1) * Me.CountI + i))))
                    ElseIf arRowLoadNew.Length > 0 Then
                        arRowLoadNew(0).Количество = CSng(GetValueIsDBNull(row("ЧасовИтого" & CStr((c - 1) * Me.CountI + i))))
                    End If
                    'нагрузка
                    arRowLoadNew = DirectCast(Me.RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rowRUP.Код & " and КодТипаЧасов=" & 3 & " and КодВидаРаботы=" & 50 & " and Курс=" & c & " and Семестр=" & i), ПланыНовыеЧасыRow())
                    ' The ZETPj columns go to work type 50 under hours type 3, which keeps them
                    ' apart from the hours type 1 rows filled from ZET above.
                    If arRowLoadNew.Length = 0 And Not IsDBNull(row("ZETPj" & CStr((c - 1) * Me.CountI + i))) Then
                        Me.RUPNew.ModulPlan.AddZET(rowRUP.Код, c, i, 0, 50, 3, GetValueIsDBNull(row("ZETPj" & CStr((c - 1) * Me.CountI + i))))
                    ElseIf arRowLoadNew.Length > 0 Then
                        arRowLoadNew(0).Количество = CSng(GetValueIsDBNull(row("ZETPj" & CStr((c - 1) * Me.CountI + i))))
                    End If
                    For Each vz As CControlType In Me.RUPNew.Plan.ControlsColl
                        arRowLoadNew = DirectCast(Me.RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rowRUP.Код & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & vz.Code & " and Курс=" & c & " and Семестр=" & i), ПланыНовыеЧасыRow())
                        ' A control applies in a term when the control's text column contains the
                        ' term's string from GetStrImestrNum. A new control row gets the number of
                        ' times that string occurs. An existing row is reset to that count, which
                        ' is zero when the string is absent.
                        If arRowLoadNew.Length = 0 And InStr(GetStrValueIsDBNull(row(vz.ExtShortName)), GetStrImestrNum((c - 1) * Me.CountI + i)) > 0 Then
                            Me.RUPNew.ModulPlan.AddContrl(rowRUP.Код, c, i, 0, vz.Code, CountSymbolInRow(row, GetStrImestrNum((c - 1) * Me.CountI + i), vz.Code))
                        ElseIf arRowLoadNew.Length > 0 Then
                            arRowLoadNew(0).Количество = CSng(CountSymbolInRow(row, GetStrImestrNum((c - 1) * Me.CountI + i), vz.Code))
                        End If

                    Next
                Next
                ' Session columns use their own flat index (c - 1) * RUPNew.CountS + v under an _S
                ' suffix. Their rows are looked up by Сессия instead of Семестр and added with
                ' term 0 and session v.
                For v As Integer = 1 To Me.RUPNew.CountS
                    Dim arRowLoadNew As ПланыНовыеЧасыRow()
                    For Each vz As cVidZan In Me.RUPNew.Plan.CollVZ
                        Dim sHoursInf As String
                        sHoursInf = If(vz.ID = 107, "Часов", "")
                        'нагрузка
                        arRowLoadNew = DirectCast(Me.RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rowRUP.Код & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & vz.ID & " and Курс=" & c & " and Сессия=" & v), ПланыНовыеЧасыRow())
                        If arRowLoadNew.Length = 0 And Not IsDBNull(row(sHoursInf & vz.AttrH & "_S" & CStr((c - 1) * Me.RUPNew.CountS + v))) Then
                            Me.RUPNew.ModulPlan.AddHours(rowRUP.Код, c, 0, v, vz.ID, 1, GetValueIsDBNull(row(sHoursInf & vz.AttrH & "_S" & CStr((c - 1) * Me.RUPNew.CountS + v))))
                        ElseIf arRowLoadNew.Length > 0 Then
                            arRowLoadNew(0).Количество = CSng(GetValueIsDBNull(row(sHoursInf & vz.AttrH & "_S" & CStr((c - 1) * Me.RUPNew.CountS + v))))
                        End If
                        'нагрузка
                        If vz.HasInter Then
                            ' Hours type 2 reads the Inter_S columns and is touched only for work
                            ' types flagged HasInter. Types 4 (Dist_S) and 5 (PrPreparing_S) below
                            ' depend on HasDistH and HasPrPreparing in the same way.
                            arRowLoadNew = DirectCast(Me.RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rowRUP.Код & " and КодТипаЧасов=" & 2 & " and КодВидаРаботы=" & vz.ID & " and Курс=" & c & " and Сессия=" & v), ПланыНовыеЧасыRow())
                            If arRowLoadNew.Length = 0 And Not IsDBNull(row(sHoursInf & vz.AttrH & "Inter_S" & CStr((c - 1) * Me.RUPNew.CountS + v))) Then
                                Me.RUPNew.ModulPlan.AddHours(rowRUP.Код, c, 0, v, vz.ID, 2, GetValueIsDBNull(row(sHoursInf & vz.AttrH & "Inter_S" & CStr((c - 1) * Me.RUPNew.CountS + v))))
                            ElseIf arRowLoadNew.Length > 0 Then
                                arRowLoadNew(0).Количество = CSng(GetValueIsDBNull(row(sHoursInf & vz.AttrH & "Inter_S" & CStr((c - 1) * Me.RUPNew.CountS + v))))
                            End If
                        End If
                        'нагрузка
                        If vz.HasDistH Then
                            arRowLoadNew = DirectCast(Me.RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rowRUP.Код & " and КодТипаЧасов=" & 4 & " and КодВидаРаботы=" & vz.ID & " and Курс=" & c & " and Сессия=" & v), ПланыНовыеЧасыRow())
                            If arRowLoadNew.Length = 0 And Not IsDBNull(row(sHoursInf & vz.AttrH & "Dist_S" & CStr((c - 1) * Me.RUPNew.CountS + v))) Then
                                Me.RUPNew.ModulPlan.AddHours(rowRUP.Код, c, 0, v, vz.ID, 4, GetValueIsDBNull(row(sHoursInf & vz.AttrH & "Dist_S" & CStr((c - 1) * Me.RUPNew.CountS + v))))
                            ElseIf arRowLoadNew.Length > 0 Then
                                arRowLoadNew(0).Количество = CSng(GetValueIsDBNull(row(sHoursInf & vz.AttrH & "Dist_S" & CStr((c - 1) * Me.RUPNew.CountS + v))))
                            End If
                        End If
                        'нагрузка
                        If vz.HasPrPreparing Then
                            arRowLoadNew = DirectCast(Me.RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rowRUP.Код & " and КодТипаЧасов=" & 5 & " and КодВидаРаботы=" & vz.ID & " and Курс=" & c & " and Сессия=" & v), ПланыНовыеЧасыRow())
                            If arRowLoadNew.Length = 0 And Not IsDBNull(row(sHoursInf & vz.AttrH & "PrPreparing_S" & CStr((c - 1) * Me.RUPNew.CountS + v))) Then
                                Me.RUPNew.ModulPlan.AddHours(rowRUP.Код, c, 0, v, vz.ID, 5, GetValueIsDBNull(row(sHoursInf & vz.AttrH & "PrPreparing_S" & CStr((c - 1) * Me.RUPNew.CountS + v))))
                            ElseIf arRowLoadNew.Length > 0 Then
                                arRowLoadNew(0).Количество = CSng(GetValueIsDBNull(row(sHoursInf & vz.AttrH & "PrPreparing_S" & CStr((c - 1) * Me.RUPNew.CountS + v))))
                            End If
                        End If

                    Next
                    'нагрузка
                    arRowLoadNew = DirectCast(Me.RUPNew.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & rowRUP.Код & " and КодТипаЧасов=" & 1 & " and КодВидаРаботы=" & 1000 & " and Курс=" & c & " and Сессия=" & v), ПланыНовыеЧасыRow())
                    ' Session total hours go to work type 1000, the same as for terms.
                    If arRowLoadNew.Length = 0 And Not IsDBNull(row("ЧасовИтого_S" & CStr((c - 1) * Me.RUPNew.CountS + v))) Then
                        Me.RUPNew.ModulPlan.AddHours(rowRUP.Код, c, 0, v, 1000, 1, GetValueIsDBNull(row("ЧасовИтого_S" & CStr((c - 1) * Me.RUPNew.CountS + v))))
                    ElseIf arRowLoadNew.Length > 0 Then
                        arRowLoadNew(0).Количество = CSng(GetValueIsDBNull(row("ЧасовИтого_S" & CStr((c - 1) * Me.RUPNew.CountS + v))))
                    End If

                Next
            Next
            ' After all cells are copied, hours studied are recomputed from credits when
            ' ЗЕТизучено is positive; for example, 3 credits at 36 hours per credit gives 108.
            If GetValueIsDBNull(rowRUP("ЗЕТизучено")) > 0 Then rowRUP.ЧасовИзучено = CSng(rowRUP.ЗЕТизучено * rowRUP.ЧасовВЗЕТ)
        Next

    End Sub

    ''' <summary>
    ''' Clamps negative values to zero and returns zero or positive values unchanged.
    ''' </summary>
    Private Function NotNegativeValue(ByVal value As Integer) As Integer
        NotNegativeValue = If(value < 0, 0, value)
    End Function

    ''' <summary>
    ''' Counts the occurrences of sImestr in the text column named by the ExtShortName of control
    ''' type vTypeContrl; the count becomes the amount stored on control rows.
    ''' </summary>
    Private Function CountSymbolInRow(ByVal vRow As DataRow, ByVal sImestr As String, ByVal vTypeContrl As Integer) As Integer
        Dim vStart As Integer = 1
        Dim chars As String = GetStrValueIsDBNull(vRow(Me.RUPNew.Plan(vTypeContrl).ExtShortName))
        CountSymbolInRow = NotNegativeValue(0)
        While vStart > 0
            ' Each search restarts one character after the start of the last match, so overlapping
            ' matches count: in 334 the string 3 is found at positions 1 and 2, giving 2.
            If InStr(vStart, chars, sImestr) > 0 Then
                CountSymbolInRow = NotNegativeValue(CountSymbolInRow + 1)
                vStart = NotNegativeValue(InStr(vStart, chars, sImestr) + 1)
            Else
                ' InStr returns 0 when nothing more is found, and setting vStart to 0 ends the
                ' loop.
                vStart = 0
            End If
        End While
    End Function

    ''' <summary>
    ''' Counts the flat terms whose ЧасовИтого is positive. The index uses RUPNew.CountI, so the
    ''' columns line up only when it equals the term count used to build the row.
    ''' </summary>
    Private Function CountImestrs(ByVal vRow As DataRow)
        CountImestrs = 0
        For c As Integer = 1 To Me.CountC
            For i As Integer = 1 To Me.RUPNew.CountI
                If GetValueIsDBNull(vRow("ЧасовИтого" & CStr((c - 1) * Me.RUPNew.CountI + i))) > 0 Then CountImestrs += 1
            Next
        Next

    End Function

    ''' <summary>
    ''' Reports whether two rows share any term with positive ZET in both, for example ZET3 = 2 in
    ''' one row and ZET3 = 4 in the other.
    ''' </summary>
    Private Function IsEqualImestr(ByVal vElectRow As DataRow, ByVal vAltRow As DataRow)
        Dim bOut As Boolean = False
        For c As Integer = 1 To Me.CountC
            For i As Integer = 1 To Me.CountI
                If (GetValueIsDBNull(vElectRow("ZET" & CStr((c - 1) * Me.CountI + i))) > 0 And GetValueIsDBNull(vAltRow("ZET" & CStr((c - 1) * Me.CountI + i))) > 0) Then
                    ' Once set, bOut is never cleared, so the result is True from the first shared
                    ' term onward, whatever later terms hold.
                    bOut = True
                    Exit For
                End If
                If bOut Then Exit For
            Next
        Next
        Return bOut

    End Function

End Class
