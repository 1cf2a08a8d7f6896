' Rescales each selected DTableOZ row's preparation hours, per week-day slot and per lesson kind
' with preparation, by the preparation-to-hours ratio of the DTableO row sharing its ID.
Partial Public Class cBuildPlanOZ


    Private Sub CalculatePrPreparingHours()

        ' SPO/NPO plans take every row; otherwise only rows with IsWithoutZET and isPhizk both
        ' false.
        Dim DR As DataRow() = DTableOZ.Select(If(RUP.EduSPO_NPO, "", "IsWithoutZET=false and isPhizk=false"))
        Dim DR0 As DataRow = Nothing
        For Each DR1 As DataRow In DR
            DR0 = DTableO.Rows.Find(DR1("ID"))
            For Week As Integer = 1 To CountC
                For Day As Integer = 1 To CountI
                    For Each VZ As cVidZan In RUPNew.Plan.CollVZ
                        If VZ.HasPrPreparing Then
                            Dim pref = If(VZ.ID = 107, "Часов", "")
                            ' Slot number runs across weeks, e.g. Week 2, Day 3, CountI 6 gives 9.
                            Dim col As String = pref & VZ.AttrH & ((Week - 1) * CountI + Day).ToString
                            Dim col1 As String = pref & VZ.AttrH & "PrPreparing" & ((Week - 1) * CountI + Day).ToString
                            Dim colReadOnly = DR1.Table.Columns.Item(col1)?.ReadOnly
                            ' A missing column yields Nothing here, so it is skipped like a
                            ' read-only one.
                            If Not (colReadOnly) Then
                                ' E.g. prep 10, hours 20, new hours 14 gives 7; halved is 3.5,
                                ' CInt rounds to 4, so 8, always even.
                                If GetValueIsDBNull(DR0(col)) > 0 Then DR1(col1) = CInt(CInt(GetValueIsDBNull(DR0(col1)) / GetValueIsDBNull(DR0(col)) * GetValueIsDBNull(DR1(col))) / 2) * 2
                                ' Preparation never exceeds the row's own hours.
                                If GetValueIsDBNull(DR1(col1)) > GetValueIsDBNull(DR1(col)) Then DR1(col1) = DR1(col)
                            End If
                        End If
                    Next
                Next

            Next

        Next

    End Sub

End Class
