' Builds the display index of one plan row, found by ID in the level table Me(vLevelNum), and
' returns it as a string. The index is put together from a prefix, a sequence number and type
' suffixes. The prefix is the parent row's Index at deeper levels, or the block's Идентификатор
' from ПланыЦиклы at level 1. The number is either the row's stored Number or a count of sibling
' rows taken with DataTable.Compute. Plan flags and parameters are read from RUP, and a deeper
' row's prefix comes from its parent's Index, so parents should be indexed before their children.
' The method can also change the row, setting a null Number to 0 or rewriting Name.
Imports System.Drawing
Imports Microsoft.VisualBasic
Imports System.XML
Imports System.Data
Imports SOLBEFEN
Imports SOLBEFEN.Global
Imports DRANOLOR

Partial Public Class CPlanModule


#Region "UP"

#Region "ПерестроитьИндексациюСтр"
    Public Function NewIndex(ByVal vID As Long, ByVal vLevelNum As Integer, Optional ByVal isUpdateRow As Boolean = False) As String
        Dim newind As String = ""


        Dim row As DataRow = Me(vLevelNum).Rows.Find(vID)


        Dim num As Integer = 0
        Dim oldind As String = ""

        If row Is Nothing Then Return newind
        Dim FirstDV As Boolean = False

        If Not row("IsNotEmpty") AndAlso Not RUP.EduSPO_NPO Then Return newind


        Dim IDPart As Integer = GetValueIsDBNull(row("IDPart"))
        Dim IDParent As Long = GetValueIsDBNull(row("IDParent"))

        Dim IsNotEmpty As Boolean = False

        Dim IsDisciplComponentPlace As Boolean = False

        Dim BlockIn As dsSOLBEFEN.ПланыЦиклыRow = RUP.PlanDS.ПланыЦиклы.Rows.Find(IDPart)
        Dim _isEduSPO_NPO As Boolean = (Not BlockIn Is Nothing) AndAlso RUP.EduSPO_NPO AndAlso (Not BlockIn.IsСтарыйКодNull) AndAlso BlockIn.СтарыйКод = 71
        If RUP.EduSPO Then
            If _isEduSPO_NPO AndAlso vLevelNum = 1 Then
                newind = If(RUP.OST = 4.5, "*", "ПДП*")
            End If
        End If
        If Not row("IsNotEmpty") Then
            Return newind
        End If

        If RUP.EduAsp AndAlso RUP.OST = 3 AndAlso vLevelNum = 1 Then
            Try
                ' Any failure here, such as Find returning Nothing, is swallowed and leaves
                ' FirstDV False. When the check passes, the prefix becomes the Идентификатор of
                ' the first ДисциплиныПоВыбору cycle, and the level-1 prefix branch is skipped.
                If RUP.PlanDS.ПланыЦиклы.Rows.Find(GetValueIsDBNull(row("IDBlock")))("СтарыйКод") = CNs.ВУЗКомпонентПлана And (GetValueIsDBNull(RUP.PlanDS.ПланыЦиклы.Rows.Find(IDPart)("СтарыйКод")) = CNs.Практики Or GetValueIsDBNull(RUP.PlanDS.ПланыЦиклы.Rows.Find(IDPart)("СтарыйКод")) = CNs.ИтоговаяАттестация) Then
                    Dim mcrows() As DataRow = RUP.PlanDS.ПланыЦиклы.Select("IsNull(СтарыйКод,0)=" & CNs.ДисциплиныПоВыбору)
                    If mcrows.Length > 0 Then
                        oldind = mcrows(0)("Идентификатор")
                    End If
                    FirstDV = True
                End If
            Catch ex As Exception

            End Try

        End If
        Dim ConditionSelect As String = ""
        If vLevelNum > 1 Then
            ' Siblings share IDParent and have a profile equal to the row's or the plan's КодООП.
            ' КодАктивногоООП is also accepted when the row's profile matches either plan code.
            ConditionSelect = "IDParent=" & IDParent & If(IsDisciplComponentPlace, "", " and (IsNull(IDProfil,0)=" & GetValueIsDBNull(row("IDProfil")) & " or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & If(GetValueIsDBNull(row("IDProfil")) = GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) Or GetValueIsDBNull(row("IDProfil")) = GetValueIsDBNull(RUP.MyPlanRow("КодООП")), " or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")), "") & ")")

            If _isEduSPO_NPO AndAlso vLevelNum = 2 Then
                If isUpdateRow AndAlso row.IsNull("Number") Then row("Number") = 0
                num = Me(vLevelNum).Compute("Count(ID)", ConditionSelect & " and (TypeObject=" & row("TypeObject").ToString _
                & If(row("TypeObject") = TypeObject.МДК, " or TypeObject = " & TypeObject.ПМ, "") & If(row("TypeObject") = TypeObject.ПМ, " or TypeObject = " & TypeObject.МДК, "") & ")" _
                & If(row("TypeObject") = TypeObject.ПРАКТИКИ, " and TypePr = " & If(row("TypePr").ToString = "", "0", row("TypePr").ToString), "") _
                & " and IsNotEmpty=true and id <> " & row("ID") _
                & If(isUpdateRow, " and Number < " & row("Number"), ""))
                num += 1
                Try
                    ' A missing parent throws inside the Try, and oldind then stays empty.
                    oldind = Me(vLevelNum - 1).Rows.Find(IDParent)("Index") & "."
                Catch

                End Try

                If oldind <> "" Then
                    Select Case row("TypeObject")
                        Case TypeObject.МДК
                            oldind = oldind.Replace("ПМ", "МДК")
                        Case TypeObject.ПРАКТИКИ
                            If GetValueIsDBNull(row("TypePr")) = CNs.Производственная Then
                                oldind = oldind.Replace("ПМ", "УП")
                            ElseIf GetValueIsDBNull(row("TypePr")) = CNs.Преддипломная Then
                                oldind = oldind.Replace("ПМ", "ПП")

                            ElseIf GetValueIsDBNull(row("TypePr")) = CNs.ПреддипломнаяПгс Then
                                oldind = oldind.Replace("ПМ", "ПДП")

                            End If
                        Case TypeObject.ПМ
                            oldind = oldind.Replace("ПМ", "МДК")
                    End Select

                End If

            Else

                Try
                    oldind = Me(vLevelNum - 1).Rows.Find(IDParent)("Index")
                    ' For FGT2022 plans, "(Ф)" is removed from an elective parent's index so its
                    ' children do not inherit that suffix.
                    If Me(vLevelNum - 1).Rows.Find(IDParent)("Elective") AndAlso RUP.asAspFGT2022 Then
                        oldind = Replace(oldind, "(Ф)", "")
                    End If
                Catch
                End Try

            End If
        ElseIf Not FirstDV Then
            ConditionSelect = "IDPart=" & IDPart & If(IsDisciplComponentPlace, "", " and (IsNull(IDProfil,0)=" & GetValueIsDBNull(row("IDProfil")) & " or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & If(GetValueIsDBNull(row("IDProfil")) = GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) Or GetValueIsDBNull(row("IDProfil")) = GetValueIsDBNull(RUP.MyPlanRow("КодООП")), " or IsNull(IDProfil,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")), "") & ")")

            If _isEduSPO_NPO AndAlso row("TypeObject") = TypeObject.ПМ Then
                oldind = "ПМ"
            ElseIf RUP.EduSPO AndAlso GetValueIsDBNull(row("TypePr")) <> 0 AndAlso row("TypeObject") <> TypeObject.ГИА Then
                ' This count covers the matching rows in the block numbered before the row, so
                ' 1 is added.
                num = Me(vLevelNum).Compute("Count(ID)", ConditionSelect & " and TypeObject=" & row("TypeObject").ToString & " and TypePr = " & row("TypePr").ToString & " and IsNotEmpty=true and IsNull(Number,0) < " & GetValueIsDBNull(row("Number")))
                num += 1
                If GetValueIsDBNull(row("TypePr")) = CNs.ПреддипломнаяПгс Then
                    oldind = "ПДП."
                ElseIf GetValueIsDBNull(row("TypePr")) = CNs.Производственная Then
                    oldind = "УП."
                ElseIf GetValueIsDBNull(row("TypePr")) = CNs.Преддипломная Then
                    oldind = "ПП."
                End If
                IsNotEmpty = True
            Else
                If RUP.EduSPO_NPO AndAlso RUP.OST = 4.5 Then
                    num = Me(vLevelNum).Compute("Count(ID)", ConditionSelect & " and (TypeObject=" & TypeObject.ПМ & " OR TypeObject=" & TypeObject.МДК & ") and IsNotEmpty=true")
                End If
                Try
                    ' The level-1 prefix is the block identifier. If the block is not found the
                    ' exception is ignored and the prefix stays empty.
                    oldind = RUP.PlanDS.ПланыЦиклы.Rows.Find(IDPart)("Идентификатор")
                Catch

                End Try
            End If
        End If


        If Not (_isEduSPO_NPO AndAlso vLevelNum = 2) Then
            If IsNotEmpty = False Then
                Select Case row("TypeObject")
                    Case TypeObject.МДК, TypeObject.ПРАКТИКИ, TypeObject.ГИА, TypeObject.КУРСОВОЕ_ПРОЕКТИРОВАНИЕ, TypeObject.ПМ

                        ' A dot is added only after a non-empty prefix, so a row with no prefix
                        ' gets just its number.
                        oldind &= If(oldind <> "", ".", "")
                        num = GetValueIsDBNull(row("Number"))

                    Case Else
                        ' When automatic sorting is turned off, all other types also use their
                        ' stored Number.
                        If GetValueIsDBNull(RUP.PlanParamRow("FlagNotAutoSortIndex")) Then
                            oldind &= If(oldind <> "", ".", "")
                            num = GetValueIsDBNull(row("Number"))
                        Else
                            ' The ДВ. or ДЭ. marker is chosen by TypeIndexDV and left out in the
                            ' ИтоговаяАттестация part.
                            oldind &= If(GetValueIsDBNull(RUP.PlanDS.ПланыЦиклы.Rows.Find(IDPart)("СтарыйКод")) = CNs.ИтоговаяАттестация, "", If(oldind <> "", ".", "") & If(GetValueIsDBNull(RUP.PlanParamRow("TypeIndexDV")) = 0, "ДВ.", "ДЭ."))
                            ' Counts elective groups numbered before this row, within the same
                            ' parent, or within the same part when IDParent is 0, and inside the
                            ' profile filter. With two earlier groups num becomes 3, so the index
                            ' ends in ДВ.03 when padded.
                            num = GetValueIsDBNull(Me(row("LevelNum")).Compute("Count(Number)", If(GetValueIsDBNull(row("IDParent")) = 0, "IsNull(IDPart,0)=" & GetValueIsDBNull(row("IDPart")) & " and IsNull(IDParent,0)=" & GetValueIsDBNull(row("IDParent")), "IsNull(IDParent,0)=" & GetValueIsDBNull(row("IDParent"))) & " and TypeObject=" & TypeObject.ДисциплинаПоВыбору _
                             & " and IsNull(Number,0)<" & GetValueIsDBNull(row("Number")) & " and " & fRUP.DefFilterOOPCode("IDProfil", GetValueIsDBNull(row("IDProfil")))))
                            num += 1
                        End If
                End Select
            End If
        End If

        Dim TypeViewIndex As Integer = GetValueIsDBNull(RUP.PlanParamRow("TypeViewIndex"))
        ' Pads with a zero only when num is below 10 and TypeViewIndex is 0 or 2: 7 becomes "07",
        ' while 12 stays "12".
        newind = oldind & If(num < 10 AndAlso (TypeViewIndex = 0 Or TypeViewIndex = 2), "0", "") & num.ToString
        ' Outside SPO/NPO, a practice gets the Префикс of its practice type in parentheses, or
        ' else the first letter of the type's name. An unknown type adds nothing.
        If row("TypeObject") = TypeObject.ПРАКТИКИ AndAlso Not RUP.EduSPO_NPO Then
            Dim drh As dsSOLBEFEN.СправочникВидыПрактикRow = RUP.PlanDS.СправочникВидыПрактик.FindByКод(GetValueIsDBNull(row("TypePr")))
            oldind = ""
            If Not drh Is Nothing Then
                If GetStrValueIsDBNull(drh("Префикс")) <> "" Then
                    oldind = "(" & GetStrValueIsDBNull(drh("Префикс")) & ")"
                Else
                    oldind = "(" & Left(drh.Наименование, 1) & ")"
                End If
            End If

            newind &= oldind
        End If
        If row("TypeObject") = TypeObject.ГИА Then
            Dim drh As dsSOLBEFEN.СправочникВидыПрактикRow = RUP.PlanDS.СправочникВидыПрактик.FindByКод(GetValueIsDBNull(row("TypePr")))
            oldind = ""
            If Not drh Is Nothing Then
                If GetStrValueIsDBNull(drh("Префикс")) <> "" Then
                    oldind = "(" & GetStrValueIsDBNull(drh("Префикс")) & ")"
                Else
                    ' Without a Префикс, only codes 15, 16, 77 and 78 have fixed suffixes; any
                    ' other code leaves oldind empty.
                    Select Case drh.Код
                        Case 15
                            oldind = "(Д)"
                        Case 16

                            oldind = "(Г)"
                        Case 77
                            oldind = "(Дп)"
                        Case 78

                            oldind = "(Гп)"

                    End Select
                End If
            End If
            newind &= oldind
        End If
        If row("TypeObject") = TypeObject.КУРСОВОЕ_ПРОЕКТИРОВАНИЕ Then
            newind &= "(К)"
        End If
        ' A null Elective is checked first so that the Boolean test never reads DBNull.
        If (Not row.IsNull("Elective")) AndAlso row("Elective") AndAlso RUP.asAspFGT2022 Then
            newind &= "(Ф)"
        End If
        Dim typeiddv As String = If(GetValueIsDBNull(RUP.PlanParamRow("TypeIndexDV")) = 0, "(ДВ.", "(ДЭ.")

        ' Applies to elective groups in practice blocks whose Name already holds the "(ДВ." or
        ' "(ДЭ." marker. Everything after the marker is replaced by the current Number, so "Name
        ' (ДВ.5)" with Number 2 becomes "Name (ДВ.2)".
        If GetValueIsDBNull(row("TypeObject")) = TypeObject.ДисциплинаПоВыбору AndAlso InStr(row("Name"), typeiddv) > 0 AndAlso RUP.PlanDS.ПланыЦиклы.FindByКод(row("IDBlock"))("ТипОбъекта") = TypeObject.ПРАКТИКИ Then
            row("Name") = Microsoft.VisualBasic.RTrim(Microsoft.VisualBasic.Left(row("Name"), InStr(row("Name"), typeiddv) - 1)) & " " & typeiddv & GetValueIsDBNull(row("Number")) & ")"

        End If

        Return newind
    End Function
#End Region


#End Region

End Class
