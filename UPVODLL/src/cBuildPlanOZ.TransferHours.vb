' Moves a discipline row's per-term hour values and control-form term markers from one term slot
' to another, then blanks the vacated slots. Slots are numbered 1 to CountC*CountI, and each
' slot's course and position within its course are recomputed to build column names. When
' RUPNew.CountS is nonzero and flagOch is False, session-suffixed "_S" columns are moved instead
' of per-term ones. After a row is shifted, qualifying linked rows in DTableOZ and the same-ID row
' in DTableO are shifted the same way through recursive calls.
Imports ELTARIO.VO
Imports SOLBEFEN.Common
Imports SOLBEFEN.Common.Main
Imports SOLBEFEN.Common.IType
Imports SOLBEFEN.TDB
Imports ELTARIO.UI
Imports ELTARIO.UI.Controls
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraRichEdit.API.Native
Imports FR = FastReport
Imports DX = DevExpress
Imports GRID = DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraSpreadsheet.API.Native
Imports DevExpress.Spreadsheet
Imports ELTARIO.CompareUPs

Partial Public Class cBuildPlanOZ

    ''' <summary>
    ''' Slot i receives the data of slot i+iStep for every slot above Imestr, and slots 1 to Imestr
    ''' are then cleared. FlagNotTransfer stops the call on the DTableO row, and flagOch forces
    ''' per-term columns and skips the linked-row pass.
    ''' </summary>
    Private Sub TransferHours(ByVal Disc As DataRow, ByVal Imestr As Integer, ByVal iStep As Integer, Optional ByVal FlagNotTransfer As Boolean = False, Optional ByVal flagOch As Boolean = False)
        ' Total number of term slots, which is where the downward copy loop starts.
        Dim ConstIt As Integer = CountC * CountI
        Dim i, ic, ii, i0, i1 As Integer

        ' Runs from the top slot downward, so when iStep is negative each source slot is read
        ' before it is overwritten.
        For i = ConstIt To Imestr + 1 Step -1
            ' i1 and ii are the course and the position within the course of destination slot i.
            ' Example: with CountI=2, i=5 gives i1=3 and ii=1.
            i1 = (i - 1) \ CountI + 1
            ' i0 and ic are the same pair for source slot i+iStep. Example: CountI=2, i=5,
            ' iStep=-1 gives source slot 4, so i0=2 and ic=2.
            i0 = (i + iStep - 1) \ CountI + 1
            ii = i - (i - 1) \ CountI * CountI
            ic = i + iStep - (i + iStep - 1) \ CountI * CountI
            ' Per-term columns are used when the plan has no sessions or when called for the
            ' DTableO row.
            If RUPNew.CountS = 0 Or flagOch Then
                ' The "ET" column is copied only when flagUGU is set.
                If RUPNew.flagUGU Then
                    Disc("ET" & CStr((i1 - 1) * RUP.CountI + ii)) = Disc("ET" & CStr((i0 - 1) * RUP.CountI + ic))
                End If
                For Each vz As cVidZan In RUP.Plan.CollVZ
                    ' Type 107 keeps its hours only in columns prefixed "Часов" and has no plain
                    ' hours column to move.
                    If vz.ID = 107 Then
                        If vz.HasInter Then Disc("Часов" & vz.AttrH & "Inter" & CStr((i1 - 1) * RUP.CountI + ii)) = Disc("Часов" & vz.AttrH & "Inter" & CStr((i0 - 1) * RUP.CountI + ic))
                        If vz.HasDistH Then Disc("Часов" & vz.AttrH & "Dist" & CStr((i1 - 1) * RUP.CountI + ii)) = Disc("Часов" & vz.AttrH & "Dist" & CStr((i0 - 1) * RUP.CountI + ic))
                        If vz.HasPrPreparing Then Disc("Часов" & vz.AttrH & "PrPreparing" & CStr((i1 - 1) * RUP.CountI + ii)) = Disc("Часов" & vz.AttrH & "PrPreparing" & CStr((i0 - 1) * RUP.CountI + ic))
                    Else
                        If vz.ID = 108 Then
                            ' Type 108 is not copied. It becomes MinHourseForEx when the first
                            ' control's text holds the source term's number string, and 0
                            ' otherwise.
                            Disc(vz.AttrH & CStr((i1 - 1) * RUP.CountI + ii)) = If(InStr(GetStrValueIsDBNull(Disc.Item(TryCast(RUP.Plan.ControlsColl(1), CControlType).ExtShortName)), GetStrImestrNum((i0 - 1) * RUP.CountI + ic)) > 0, MinHourseForEx, 0)
                        Else
                            Disc(vz.AttrH & CStr((i1 - 1) * RUP.CountI + ii)) = Disc(vz.AttrH & CStr((i0 - 1) * RUP.CountI + ic))
                        End If
                        If vz.HasInter Then Disc(vz.AttrH & "Inter" & CStr((i1 - 1) * RUP.CountI + ii)) = Disc(vz.AttrH & "Inter" & CStr((i0 - 1) * RUP.CountI + ic))
                        If vz.HasDistH Then Disc(vz.AttrH & "Dist" & CStr((i1 - 1) * RUP.CountI + ii)) = Disc(vz.AttrH & "Dist" & CStr((i0 - 1) * RUP.CountI + ic))
                        If vz.HasPrPreparing Then Disc(vz.AttrH & "PrPreparing" & CStr((i1 - 1) * RUP.CountI + ii)) = Disc(vz.AttrH & "PrPreparing" & CStr((i0 - 1) * RUP.CountI + ic))
                    End If
                Next
            Else
                ' In session mode the whole block of CountS session columns of course i0 is copied
                ' to course i1, so the term position is not used in these column indexes.
                For s = 1 To RUPNew.CountS
                    Disc("ЧасовИтого_S" & CStr((i1 - 1) * RUPNew.CountS + s)) = Disc("ЧасовИтого_S" & CStr((i0 - 1) * RUPNew.CountS + s))
                    Disc("Control_S" & CStr((i1 - 1) * RUPNew.CountS + s)) = Disc("Control_S" & CStr((i0 - 1) * RUPNew.CountS + s))
                    For Each vz As cVidZan In RUP.Plan.CollVZ
                        If vz.ID = 107 Then
                            If vz.HasInter Then Disc("Часов" & vz.AttrH & "Inter_S" & CStr((i1 - 1) * RUPNew.CountS + s)) = Disc("Часов" & vz.AttrH & "Inter_S" & CStr((i0 - 1) * RUPNew.CountS + s))
                            If vz.HasDistH Then Disc("Часов" & vz.AttrH & "Dist_S" & CStr((i1 - 1) * RUPNew.CountS + s)) = Disc("Часов" & vz.AttrH & "Dist_S" & CStr((i0 - 1) * RUPNew.CountS + s))
                            If vz.HasPrPreparing Then Disc("Часов" & vz.AttrH & "PrPreparing_S" & CStr((i1 - 1) * RUPNew.CountS + s)) = Disc("Часов" & vz.AttrH & "PrPreparing_S" & CStr((i0 - 1) * RUPNew.CountS + s))
                        Else
                            If vz.ID = 108 Then
                                ' The 108 check still uses the source term number built from
                                ' RUP.CountI and ic, not the session index.
                                Disc(vz.AttrH & "_S" & CStr((i1 - 1) * RUPNew.CountS + s)) = If(InStr(GetStrValueIsDBNull(Disc.Item(TryCast(RUP.Plan.ControlsColl(1), CControlType).ExtShortName)), GetStrImestrNum((i0 - 1) * RUP.CountI + ic)) > 0, MinHourseForEx, 0)
                            Else
                                Disc(vz.AttrH & "_S" & CStr((i1 - 1) * RUPNew.CountS + s)) = Disc(vz.AttrH & "_S" & CStr((i0 - 1) * RUPNew.CountS + s))
                            End If

                            If vz.HasInter Then Disc(vz.AttrH & "Inter_S" & CStr((i1 - 1) * RUPNew.CountS + s)) = Disc(vz.AttrH & "Inter_S" & CStr((i0 - 1) * RUPNew.CountS + s))
                            If vz.HasDistH Then Disc(vz.AttrH & "Dist_S" & CStr((i1 - 1) * RUPNew.CountS + s)) = Disc(vz.AttrH & "Dist_S" & CStr((i0 - 1) * RUPNew.CountS + s))
                            If vz.HasPrPreparing Then Disc(vz.AttrH & "PrPreparing_S" & CStr((i1 - 1) * RUPNew.CountS + s)) = Disc(vz.AttrH & "PrPreparing_S" & CStr((i0 - 1) * RUPNew.CountS + s))
                        End If
                    Next
                Next
            End If
            ' Rewrites the term number string in every control column from the source slot to the
            ' destination slot, keeping the control text in step with the moved hours.
            For Each ctr As CControlType In RUP.Plan.ControlsColl
                Disc(ctr.ExtShortName) = Replace(GetStrValueIsDBNull(Disc(ctr.ExtShortName)), GetStrImestrNum((i0 - 1) * CountI + ic), GetStrImestrNum((i1 - 1) * CountI + ii))
            Next
        Next

        ' Clears the slots below the shifted range, using the same column layout choice as the
        ' copy loop.
        For i = 1 To Imestr
            i1 = (i - 1) \ CountI + 1
            ii = i - (i - 1) \ CountI * CountI
            If RUPNew.CountS = 0 Or flagOch Then
                If RUPNew.flagUGU Then
                    Disc("ET" & CStr((i1 - 1) * RUP.CountI + ii)) = 0
                End If
                For Each vz As cVidZan In RUP.Plan.CollVZ
                    ' Prefix used for the Inter, Dist and PrPreparing columns of type 107.
                    Dim str As String = If(vz.ID = 107, "Часов", "")
                    If vz.ID <> 107 Then Disc(vz.AttrH & CStr((i1 - 1) * RUP.CountI + ii)) = 0
                    If vz.HasInter Then Disc(str & vz.AttrH & "Inter" & CStr((i1 - 1) * RUP.CountI + ii)) = 0
                    If vz.HasDistH Then Disc(str & vz.AttrH & "Dist" & CStr((i1 - 1) * RUP.CountI + ii)) = 0
                    If vz.HasPrPreparing Then Disc(str & vz.AttrH & "PrPreparing" & CStr((i1 - 1) * RUP.CountI + ii)) = 0
                Next
            Else
                For s = 1 To RUPNew.CountS
                    Disc("ЧасовИтого_S" & CStr((i1 - 1) * RUPNew.CountS + s)) = 0
                    ' The session control column is text, so it is emptied rather than zeroed.
                    Disc("Control_S" & CStr((i1 - 1) * RUPNew.CountS + s)) = ""
                    For Each vz As cVidZan In RUP.Plan.CollVZ
                        Dim str As String = If(vz.ID = 107, "Часов", "")
                        If vz.ID <> 107 Then Disc(vz.AttrH & "_S" & CStr((i1 - 1) * RUPNew.CountS + s)) = 0
                        If vz.HasInter Then Disc(str & vz.AttrH & "Inter_S" & CStr((i1 - 1) * RUPNew.CountS + s)) = 0
                        If vz.HasDistH Then Disc(str & vz.AttrH & "Dist_S" & CStr((i1 - 1) * RUPNew.CountS + s)) = 0
                        If vz.HasPrPreparing Then Disc(str & vz.AttrH & "PrPreparing_S" & CStr((i1 - 1) * RUPNew.CountS + s)) = 0
                    Next
                Next
            End If
            For Each ctr As CControlType In RUP.Plan.ControlsColl
                ' Removes the cleared slot's term number string from every control column.
                Disc(ctr.ExtShortName) = Replace(GetStrValueIsDBNull(Disc(ctr.ExtShortName)), GetStrImestrNum((i1 - 1) * CountI + ii), "")
            Next
        Next
        'транспонируем часы на дисциплины, добавленные  - относятся к конкретной записи  отдельно по каждой!!!!!!!
        If Disc("VidObject") = OBJ_DISCEX AndAlso Not FRUP.ModulPlan.IsMultiselect(Disc) AndAlso Not FRUP.ModulPlan.IsDVnotEquals(Disc) AndAlso Not flagOch Then
            Dim drs As DataRow()
            drs = DTableOZ.Select("IDParent=" & Disc("IDParent") & " and IsWithoutZET=false and isPhizk=false and VidObject=" & OBJ_SPECDV3, "Index ASC")
            For Each dv As DataRow In drs
                ' Each sibling with IsEqualStudy set is shifted with default flags, so it also
                ' triggers its own DTableO pass.
                If Not (Not dv("IsEqualStudy")) Then TransferHours(dv, Imestr, iStep)
            Next
        End If

        If Not FlagNotTransfer Then
            Dim drp As DataRow = DTableO.Rows.Find(Disc("ID"))
            ' Both flags are True here, so the nested call skips the linked-row pass and this
            ' block, which ends the recursion.
            TransferHours(drp, Imestr, iStep, True, True)
        End If

    End Sub
End Class
