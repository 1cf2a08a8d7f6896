' Each method takes a just-edited plan row and saves its hours value through an Update call. When
' the row is below level 1, it then refreshes the parent's totals one level up. In a working plan,
' it finally copies the value to sibling rows.
Imports SOLBEFEN
Partial Public Class CPlanModule

    Public Sub ChangeHoursPereattAud(ByVal row As DataRow)
        ' Caps HoursAudNPereatt at HoursPereatt, e.g. 40 against 30 becomes 30.
        If GetValueIsDBNull(row("HoursAudNPereatt")) > GetValueIsDBNull(row("HoursPereatt")) Then
            row("HoursAudNPereatt") = row("HoursPereatt")
        End If
        UpdateHoursIzuchenoAud(row("ID"), GetValueIsDBNull(row("HoursAudNPereatt")))
        ' Level-1 rows have no parent level to total.
        If row("LevelNum") > 1 Then
            FillItogHoursPereattAudParent(row("IDParent"), row("LevelNum") - 1, False)
        End If

        ' Copying to siblings needs a working plan with IsNotEqualsOther off, a row that is
        ' neither multiselect nor DV-unequal, and PzType Нет.
        If row("VidObject") = VidObject.РабочийПлан AndAlso Not GetValueIsDBNull(fRUP.PlanParamRow("IsNotEqualsOther")) AndAlso Not IsMultiselect(row) AndAlso Not IsDVnotEquals(row) AndAlso GetValueIsDBNull(row("PzType")) = PzType.Нет Then
            ' Siblings share this level and IDParent, are IsNotEmpty, and are not TypeObject
            ' НеЧекАл.
            For Each lowRows As DataRow In Me(CInt(row("LevelNum"))).Select("ID<>" & row("ID") & " and IDParent=" & row("IDParent") & " and IsNotEmpty=true AND TypeObject <> " & TypeObject.НеЧекАл)
                lowRows("HoursAudNPereatt") = row("HoursAudNPereatt")
                UpdateHoursIzuchenoAud(lowRows("ID"), GetValueIsDBNull(row("HoursAudNPereatt")))
            Next
        End If
    End Sub

    Public Sub ChangeVarSPO(ByVal row As DataRow, Optional ByVal aud As Boolean = False)
        ' aud picks VarAudVar with ЧасыВарАуд, otherwise VarMaxVar with ЧасыВарМакс.
        Dim VarFld As String = If(aud, "VarAudVar", "VarMaxVar")
        Dim VarNameSPO As String = If(aud, "ЧасыВарАуд", "ЧасыВарМакс")
        Dim VarVar As Single = GetValueIsDBNull(row(VarFld))
        UpdateVarSPO(row("ID"), VarVar, VarNameSPO)
        If row("LevelNum") > 1 Then
            FillVarSPO(row("IDParent"), row("LevelNum") - 1, VarFld, VarNameSPO, False)
        End If

        If row("VidObject") = VidObject.РабочийПлан AndAlso Not GetValueIsDBNull(fRUP.PlanParamRow("IsNotEqualsOther")) AndAlso Not IsMultiselect(row) AndAlso Not IsDVnotEquals(row) AndAlso GetValueIsDBNull(row("PzType")) = PzType.Нет Then
            For Each lowRows As DataRow In Me(CInt(row("LevelNum"))).Select("ID<>" & row("ID") & " and IDParent=" & row("IDParent") & " and IsNotEmpty=true AND TypeObject <> " & TypeObject.НеЧекАл)
                lowRows(VarFld) = VarVar
                UpdateVarSPO(lowRows("ID"), VarVar, VarNameSPO)
            Next
        End If
    End Sub

End Class
