' Moves one plan row's data from one semester to the semester iStep positions away, using column
' groups whose names end in an absolute semester number. MoveH converts course C and
' semester-in-course Im to that number and checks the target against the plan bounds. If the
' target already holds totals, it asks whether to add to them or overwrite them. It then carries
' ZET or hour totals, weeks and days, each activity type's columns from ParentPlan.CollVZ and the
' semester codes inside each ParentPlan.ControlsColl string, clears the source, and recomputes
' totals, semester info, distributed practice and, for some alternative disciplines, the sibling
' rows.
Option Strict Off
Option Explicit On

Imports SOLBEFEN.Global
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.Spreadsheet
Imports SOLBEFEN
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports System.Drawing.Printing
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Data
Imports UPVO.fRUP
Imports UPVO.HelpClass
Imports FlexCell
Imports DRANOLOR
Imports System.Data.SqlClient
Imports UPVO.OtherFunctionClass
Imports DevExpress.RichEdit.API.Native
Imports DevExpress.XtraRichEdit.API.Native

Partial Public Class CPlanModule

    Public Function MoveH(ByVal vRow As DataRow, ByVal C As Integer, ByVal Im As Integer, ByVal iStep As Integer) As Boolean
        Dim Imestr As Integer
        Dim Cu As Integer
        Dim Imes As Integer

        ' Absolute semester index: with CountI = 2, course C = 2 and Im = 2 give 4; Cu is the last
        ' valid index, CountC * CountI.
        Imestr = (C - 1) * CountI + Im
        Cu = CountC * CountI
        Imes = Imestr + iStep
        ' The upper bound is checked only for a step of 1, while any target below 1 is refused
        ' whatever the step.
        If Imes > Cu And iStep = 1 Then
            MsgBox("Невозможно перести данные. Перейдите не в последний семестр.")
            MoveH = False
            Exit Function
        ElseIf Imes < 1 Then
            MsgBox("Невозможно перести данные. Перейдите не в первый семестр.")
            MoveH = False
            Exit Function
        End If

        Dim C1 As Integer
        Dim Im1 As Integer
        ' Convert the target back to course and semester-in-course: with CountI = 2 and Imes = 5,
        ' C1 = 4 \ 2 + 1 = 3 and Im1 = 5 - 4 = 1.
        C1 = (Imes - 1) \ CountI + 1
        Im1 = Imes - (C1 - 1) * CountI
        Dim flagImestr As Boolean
        flagImestr = False
        ' The suffix rebuilds Imes from C1 and Im1, and only the target's ЧасовИтого value decides
        ' whether the user is asked.
        If Not IsDBNull(vRow("ЧасовИтого" & (C1 - 1) * CountI + Im1)) Then
            Select Case MsgBox(If(iStep = 1,
                                   "Следующий",
                                   "Предыдущий") & " семестр не пустой. " &
                               "Выберите способ переноса данных " & vbCrLf &
                               "(Да) суммировать данные, (Нет) заменить данные, (Отмена) отменить действие" _
                         , MsgBoxStyle.YesNoCancel, "Перенос данных")
                ' Cancel leaves MoveH unassigned, so the function returns the Boolean default
                ' False and the row is left untouched.
                Case MsgBoxResult.Cancel
                    Exit Function
                Case MsgBoxResult.Yes
                    flagImestr = True
                Case MsgBoxResult.No
                    flagImestr = False
            End Select
        End If

        ' Yes adds source values into the target column by column; No, or an empty target, copies
        ' the source over the target instead.
        If flagImestr Then
            ' Rows with IsWithoutZET keep their totals in hours, others in ZET; only the matching
            ' pair is moved, and ET is moved in both cases.
            If GetValueIsDBNull(vRow("IsWithoutZET")) Then
                vRow("ЧасовИтогоPj" & Imes) = SetValueIsDBNull(GetValueIsDBNull(vRow("ЧасовИтогоPj" & Imes)) + GetValueIsDBNull(vRow("ЧасовИтогоPj" & Imestr)))
                vRow("ЧасовИтого" & Imes) = SetValueIsDBNull(GetValueIsDBNull(vRow("ЧасовИтого" & Imes)) + GetValueIsDBNull(vRow("ЧасовИтого" & Imestr)))
            Else
                vRow("ZETPj" & Imes) = SetValueIsDBNull(GetValueIsDBNull(vRow("ZETPj" & Imes)) + GetValueIsDBNull(vRow("ZETPj" & Imestr)))
                vRow("ZET" & Imes) = SetValueIsDBNull(GetValueIsDBNull(vRow("ZET" & Imes)) + GetValueIsDBNull(vRow("ZET" & Imestr)))
            End If
            vRow("ET" & Imes) = SetValueIsDBNull(GetValueIsDBNull(vRow("ET" & Imes)) + GetValueIsDBNull(vRow("ET" & Imestr)))

            ' Weeks and Days are moved only for practice or attestation rows with a non-standard
            ' week.
            If (vRow("TypeObject") = TypeObject.typeobjPractice OrElse vRow("TypeObject") = TypeObject.typeobjAttestation) AndAlso vRow("IsNotStandartWeek") Then
                vRow("Weeks" & Imes) = SetValueIsDBNull(GetValueIsDBNull(vRow("Weeks" & Imes)) + GetValueIsDBNull(vRow("Weeks" & Imestr)))
                vRow("Days" & Imes) = SetValueIsDBNull(GetValueIsDBNull(vRow("Days" & Imes)) + GetValueIsDBNull(vRow("Days" & Imestr)))
                ' Days over 6 roll into weeks: 4 + 5 = 9 days gives one extra week and 3 days,
                ' while exactly 6 days are left as they are.
                If GetValueIsDBNull(vRow("Days" & Imes)) > 6 Then
                    vRow("Weeks" & Imes) = SetValueIsDBNull(GetValueIsDBNull(vRow("Weeks" & Imes)) + GetValueIsDBNull(vRow("Days" & Imes)) \ 6)
                    vRow("Days" & Imes) = SetValueIsDBNull(GetValueIsDBNull(vRow("Days" & Imes)) Mod 6)
                End If
            End If
            ' Each activity type owns a set of columns; for ID 107 the plain AttrH column is not
            ' moved, and its Inter, Dist, PrPreparing and ET columns carry the Часов prefix.
            For Each vz As cVidZan In ParentPlan.CollVZ
                Dim HB As String = If(vz.ID = 107, "Часов", "")

                If vz.ID <> 107 Then
                    vRow(vz.AttrH & Imes) = SetValueIsDBNull(GetValueIsDBNull(vRow(vz.AttrH & Imes)) + GetValueIsDBNull(vRow(vz.AttrH & Imestr)))
                End If
                If vz.InAudN Then
                    vRow(vz.AttrH & "ВНед" & Imes) = SetValueIsDBNull(GetValueIsDBNull(vRow(vz.AttrH & "ВНед" & Imes)) + GetValueIsDBNull(vRow(vz.AttrH & "ВНед" & Imestr)))
                    vRow(vz.AttrH & "Pj" & Imes) = SetValueIsDBNull(GetValueIsDBNull(vRow(vz.AttrH & "Pj" & Imes)) + GetValueIsDBNull(vRow(vz.AttrH & "Pj" & Imestr)))
                End If

                If vz.HasInter Then
                    vRow(HB & vz.AttrH & "Inter" & Imes) = SetValueIsDBNull(GetValueIsDBNull(vRow(HB & vz.AttrH & "Inter" & Imes)) + GetValueIsDBNull(vRow(HB & vz.AttrH & "Inter" & Imestr)))
                End If

                If vz.HasDistH Then
                    vRow(HB & vz.AttrH & "Dist" & Imes) = SetValueIsDBNull(GetValueIsDBNull(vRow(HB & vz.AttrH & "Dist" & Imes)) + GetValueIsDBNull(vRow(HB & vz.AttrH & "Dist" & Imestr)))
                End If

                If vz.HasPrPreparing Then
                    vRow(HB & vz.AttrH & "PrPreparing" & Imes) = SetValueIsDBNull(GetValueIsDBNull(vRow(HB & vz.AttrH & "PrPreparing" & Imes)) + GetValueIsDBNull(vRow(HB & vz.AttrH & "PrPreparing" & Imestr)))
                End If
                ' The per-type ET columns are handled only when RUP.flagUGU is set.
                If RUP.flagUGU Then
                    vRow(HB & vz.AttrH & "ET" & Imes) = SetValueIsDBNull(GetValueIsDBNull(vRow(HB & vz.AttrH & "ET" & Imes)) + GetValueIsDBNull(vRow(HB & vz.AttrH & "ET" & Imestr)))
                End If
            Next
            For Each ct As CControlType In ParentPlan.ControlsColl
                Dim StrVal As String = GetStrValueIsDBNull(vRow(ct.ExtShortName))
                ' The target code is inserted just after the first character of the found source
                ' code. The source code stays for now and is stripped by the clearing loop below,
                ' which also calls ChangeControls. The string is written back even when nothing
                ' was found.
                Dim res As Integer = InStr(StrVal, GetStrImestrNum(Imestr))
                If res > 0 Then
                    StrVal = Left(StrVal, res) & GetStrImestrNum(Imes) & Mid(StrVal, res + 1)
                End If
                vRow(ct.ExtShortName) = SetStrValueIsDBNull(StrVal)
            Next
        Else
            If GetValueIsDBNull(vRow("IsWithoutZET")) Then
                ' Plain assignment copies DBNull as well, so an empty source column empties the
                ' target column.
                vRow("ЧасовИтого" & Imes) = vRow("ЧасовИтого" & Imestr)
                vRow("ЧасовИтогоPj" & Imes) = vRow("ЧасовИтогоPj" & Imestr)
            Else
                vRow("ZET" & Imes) = vRow("ZET" & Imestr)
                vRow("ZETPj" & Imes) = vRow("ZETPj" & Imestr)
            End If
            vRow("ET" & Imes) = vRow("ET" & Imestr)
            If (vRow("TypeObject") = TypeObject.typeobjPractice OrElse vRow("TypeObject") = TypeObject.typeobjAttestation) AndAlso vRow("IsNotStandartWeek") Then
                vRow("Weeks" & Imes) = vRow("Weeks" & Imestr)
                vRow("Days" & Imes) = vRow("Days" & Imestr)
            End If
            For Each vz As cVidZan In ParentPlan.CollVZ
                Dim HB As String = If(vz.ID = 107, "Часов", "")
                If vz.ID <> 107 Then
                    vRow(vz.AttrH & Imes) = vRow(vz.AttrH & Imestr)
                End If
                If vz.InAudN Then
                    vRow(vz.AttrH & "ВНед" & Imes) = vRow(vz.AttrH & "ВНед" & Imestr)
                    vRow(vz.AttrH & "Pj" & Imes) = vRow(vz.AttrH & "Pj" & Imestr)
                End If
                If vz.HasInter Then
                    vRow(HB & vz.AttrH & "Inter" & Imes) = vRow(HB & vz.AttrH & "Inter" & Imestr)
                End If
                If vz.HasDistH Then
                    vRow(HB & vz.AttrH & "Dist" & Imes) = vRow(HB & vz.AttrH & "Dist" & Imestr)
                End If
                If vz.HasPrPreparing Then
                    vRow(HB & vz.AttrH & "PrPreparing" & Imes) = vRow(HB & vz.AttrH & "PrPreparing" & Imestr)
                End If
                If RUP.flagUGU Then
                    vRow(HB & vz.AttrH & "ET" & Imes) = vRow(HB & vz.AttrH & "ET" & Imestr)
                End If
            Next
            For Each ct As CControlType In ParentPlan.ControlsColl
                Dim StrVal As String = GetStrValueIsDBNull(vRow(ct.ExtShortName))
                ' Here the source semester code is swapped for the target one in place, and
                ' ChangeControls runs for each control type that changed.
                If InStr(StrVal, GetStrImestrNum(Imestr)) > 0 Then
                    StrVal = Replace(StrVal, GetStrImestrNum(Imestr), GetStrImestrNum(Imes))
                    vRow(ct.ExtShortName) = SetStrValueIsDBNull(StrVal)
                    ChangeControls(ct, vRow)
                End If
            Next

        End If

        ' Clear the source semester in both branches; totals, weeks and days are cleared
        ' regardless of IsWithoutZET or the object type.
        vRow("ZET" & Imestr) = DBNull.Value
        vRow("ZETPj" & Imestr) = DBNull.Value
        vRow("ET" & Imestr) = DBNull.Value
        vRow("ЧасовИтого" & Imestr) = DBNull.Value
        vRow("ЧасовИтогоPj" & Imestr) = DBNull.Value
        vRow("Weeks" & Imestr) = DBNull.Value
        vRow("Days" & Imestr) = DBNull.Value

        For Each vz As cVidZan In ParentPlan.CollVZ
            Dim HB As String = If(vz.ID = 107, "Часов", "")
            If vz.ID <> 107 Then
                vRow(vz.AttrH & Imestr) = DBNull.Value
            End If
            If vz.InAudN Then
                vRow(vz.AttrH & "ВНед" & Imestr) = DBNull.Value
                vRow(vz.AttrH & "Pj" & Imestr) = DBNull.Value
            End If
            If vz.HasInter Then
                vRow(HB & vz.AttrH & "Inter" & Imestr) = DBNull.Value
            End If
            If vz.HasDistH Then
                vRow(HB & vz.AttrH & "Dist" & Imestr) = DBNull.Value
            End If
            If vz.HasPrPreparing Then
                vRow(HB & vz.AttrH & "PrPreparing" & Imestr) = DBNull.Value
            End If
            If RUP.flagUGU Then
                vRow(HB & vz.AttrH & "ET" & Imestr) = DBNull.Value
            End If
        Next
        ' After the sum branch this strip leaves only the inserted target code; after the replace
        ' branch the source code has already been swapped out.
        For Each ct As CControlType In ParentPlan.ControlsColl
            Dim StrVal As String = GetStrValueIsDBNull(vRow(ct.ExtShortName))
            If InStr(StrVal, GetStrImestrNum(Imestr)) > 0 Then
                StrVal = Replace(StrVal, GetStrImestrNum(Imestr), "")
                vRow(ct.ExtShortName) = SetStrValueIsDBNull(StrVal)
                ChangeControls(ct, vRow)
            End If
        Next

        ' Per-semester totals for the target are recalculated only for ZET-based rows, while the
        ' overall totals are recalculated for every row.
        If Not GetValueIsDBNull(vRow("IsWithoutZET")) Then
            FillImestrItogHours(vRow("ID"), vRow("Levelnum"), C1, Im1)
            FillImestrItogHoursPj(vRow("ID"), vRow("Levelnum"), C1, Im1)
        End If
        FillItogHours(vRow("ID"), vRow("Levelnum"))
        ' Semester info is refreshed for the target first, then distributed practice moves from
        ' source to target, then the source info is refreshed.
        UpdateInformAboutDiscIm(vRow, C1, Im1, False)
        MoveDistrPractice(vRow, C, Im, C1, Im1)
        UpdateInformAboutDiscIm(vRow, C, Im, False)
        C = C1 : Im = Im1

        ' Sibling alternative disciplines are refilled only for VO199 rows of the basic part, when
        ' the plan parameters and the row's own checks do not mark them as differing.
        If vRow("VidObject") = VidObject.VO199 AndAlso
            Not fRUP.PlanParamRow.IsNotEqualsOther AndAlso Not IsMultiselect(vRow) AndAlso
            Not IsDVnotEquals(vRow) AndAlso GetValueIsDBNull(vRow("PzType")) = PzType.pzBasic Then
            ' Siblings come from the table for this row's LevelNum: same IDParent, a different ID,
            ' non-empty, and not typeobjDoplObjuch.
            Dim rowsChildren() As DataRow = Me(vRow("LevelNum")).Select(
                                  "ID<>" & vRow("ID") & " and IDParent=" & vRow("IDParent") &
                                  " and IsNotEmpty=true AND TypeObject <> " & TypeObject.typeobjDoplObjuch)
            For Each rr As DataRow In rowsChildren
                ' The enclosing condition requires IsNotEqualsOther to be False, so the third
                ' argument is always True; the first two are True when IsEqualsDV is set or the
                ' matching IsNotEquals flag is off.
                FillAltDisc(rr, fRUP.PlanParamRow.IsEqualsDV Or Not fRUP.PlanParamRow.IsNotEqualsCtrl,
                            fRUP.PlanParamRow.IsEqualsDV Or Not fRUP.PlanParamRow.IsNotEqualsVZ, fRUP.PlanParamRow.IsEqualsDV Or Not fRUP.PlanParamRow.IsNotEqualsOther)
            Next
        End If
        ' Reached only when the move has gone through.
        MoveH = True
    End Function


End Class
