' Fills the class's shared dtOptionsTable with rule rows for one of four rule sets, each built by
' its own method. Every method first empties the table and then appends rows of eleven values in a
' fixed order: a row number, a HoursType or ControlsType member, a TypeObject, an abbreviation
' string, a coefficient, a HoursType, two zeros, False, a CNs value or 0, and a closing code. Some
' coefficients are read from fRUP, iTypeFO, plan_row or ds at call time, so later changes to those
' fields do not reach rows already added. Each method replaces the whole table, so only the last
' one called stays in effect.
Imports SOLBEFEN
Imports SOLBEFEN.Global

Partial Public Class clDistrKontactHours

#Region "Объявления переменных"

#End Region

#Region "Инициализация структур данных"
    ''' <summary>
    ''' Builds the rule set for IXDEVO. The first value of each row is Rows.Count + 1, so ids run
    ''' 1, 2, 3... in insertion order, and only because Clear runs first. Reordering or adding rows
    ''' renumbers every later id.
    ''' </summary>
    Private Sub InitDataTableForIXDEVO()
        ' DataTable.Clear removes the rows but keeps the columns, so every array below must still
        ' give eleven values in column order, and Rows.Add rejects an array longer than the column
        ' count. Clearing also discards the rows of any other rule set built earlier.
        dtOptionsTable.Clear()
        'Лекции
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, HoursType.Lektsii,
                                              TypeObject.VSego, "Конс", 0.05, HoursType.KRis,
                                              0, 0, False, 0, 150})
        ' From here the second value is a ControlsType member instead of a HoursType. All six
        ' VSego "Конс" rows share KRis and closing code 150, and differ only in that member and in
        ' the coefficient, which ranges from 0.05 to 2.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Зачет,
                                              TypeObject.VSego, "Конс", 2, HoursType.KRis,
                                              0, 0, False, 0, 150})
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.РГР,
                                              TypeObject.VSego, "Конс", 0.3, HoursType.KRis,
                                              0, 0, False, 0, 150})
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.ЭкзаменЗаКаждые36часов,
                                              TypeObject.VSego, "Конс", 0.3, HoursType.KRis,
                                              0, 0, False, 0, 150})
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.КП,
                                              TypeObject.VSego, "Конс", 2, HoursType.KRis,
                                              0, 0, False, 0, 150})
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.КР,
                                              TypeObject.VSego, "Конс", 2, HoursType.KRis,
                                              0, 0, False, 0, 150})

        ' Only Зачет is repeated under TypeObject.Auditory in this set, with the same 2 as its
        ' VSego row. It is row 7 after Clear.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Зачет,
                                              TypeObject.Auditory, "Конс", 2, HoursType.KRis,
                                              0, 0, False, 0, 150})

        ' The coefficient depends on study level: EduMag gives 4; otherwise EduBak or EduSpec
        ' gives 1.2; otherwise 18. For example, a plan with EduMag False and EduBak True gets 1.2.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, HoursType.PrepodBolnichnyiLista,
                                              TypeObject.Auditory, "Конс",
                                              If(fRUP.EduMag, 4, If(fRUP.EduBak Or fRUP.EduSpec, 1.2, 18)), HoursType.KRis,
                                              0, 0, False, CNs.БолезньПрепода, 150})
        ' Uses the same level rule as the row above, and only the CNs value differs. A change to
        ' the rule must therefore be made in both rows.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, HoursType.PrepodBolnichnyiLista,
                                              TypeObject.Auditory, "Конс",
                                              If(fRUP.EduMag, 4, If(fRUP.EduBak Or fRUP.EduSpec, 1.2, 18)), HoursType.KRis,
                                              0, 0, False, CNs.СмертьРодственников, 150})
        ' Unlike the two rows above, this coefficient ignores EduBak and EduSpec. EduMag gives 4.0
        ' and every other plan gets 3.0, including the plans that get 1.2 above.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, HoursType.PrepodBolnichnyiLista,
                                              TypeObject.Auditory, "Конс",
                                              If(fRUP.EduMag, 4.0, 3.0), HoursType.KRis,
                                              0, 0, False, CNs.ЧасыДоплата, 150})

        ' Holds the coefficient for the ЕжегодныйОтпуск row. It starts at 0, so a form not listed
        ' below still produces that row, with coefficient 0.
        Dim Rashod As Integer = 0
        ' EduForm 1 or 2 maps to 1, 3 to 25 and 7 to 50. For EduForm 5, say, no case matches and
        ' Rashod stays 0.
        Select Case fRUP.EduForm
            Case 1, 2
                Rashod = 1
            Case 3
                Rashod = 25
            Case 7
                Rashod = 50
        End Select
        ' This row is added whatever Rashod is, so it exists even with coefficient 0. It is always
        ' row 11.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, HoursType.PrepodBolnichnyiLista,
                                              TypeObject.Auditory, "Конс", Rashod, HoursType.KRis,
                                              0, 0, False, CNs.ЕжегодныйОтпуск, 150})

        ' The ПрактикаОбычная practice Зачет row takes a flat 20 under "Конс". The ПДИП practice
        ' row at the end of the method is the only other "Конс" practice entry.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Зачет,
                          TypeObject.Praktika, "Конс", 20, HoursType.KRis,
                          0, 0, False, CNs.ПрактикаОбычная, 150})

        ' From here the abbreviation is "КрАт", and every "КрАт" row in this method ends with 151,
        ' while every "Конс" row ends with 150.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Зачет,
                          TypeObject.VSego, "КрАт", 0.25, HoursType.PodgotovkaKKEcheck,
                          0, 0, False, 0, 151})

        ' The sixth value follows ZaochF: True gives PodgotovkaKKEcheck and False gives KRis. The
        ' same switch recurs on the Экзамен row below and on both Auditory rows after the branch.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.ЗачетСОценкой,
                                             TypeObject.VSego, "КрАт", 0.1, If(fRUP.ZaochF, HoursType.PodgotovkaKKEcheck, HoursType.KRis),
                                             0, 0, False, 0, 151})

        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Экзамен,
                                             TypeObject.VSego, "КрАт", 0.1, If(fRUP.ZaochF, HoursType.PodgotovkaKKEcheck, HoursType.KRis),
                                             0, 0, False, 0, 151})

        ' Both branches add the КР and КП "КрАт" rows at 0.5; ZaochF only adds two 3.5 rows in
        ' front of them. With ZaochF the method ends with 24 rows, otherwise with 22, so every row
        ' after this point is numbered 2 higher when ZaochF is True.
        If fRUP.ZaochF Then
            ' The abbreviation here is read from the plan through GetVZ rather than written as a
            ' literal. The closing value is a HoursType member rather than 150 or 151. fRUP.Plan
            ' must therefore be set whenever ZaochF is True, or this member access fails.
            dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.КР,
                                              TypeObject.VSego, fRUP.Plan.GetVZ(HoursType.PodgotovkaKKEcheck).Abbr, 3.5, HoursType.KRis,
                                              0, 0, False, 0, HoursType.PodgotovkaKKEcheck})
            ' КП gets the same 3.5 coefficient and plan-derived abbreviation as the КР row above.
            dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.КП,
                                              TypeObject.VSego, fRUP.Plan.GetVZ(HoursType.PodgotovkaKKEcheck).Abbr, 3.5, HoursType.KRis,
                                              0, 0, False, 0, HoursType.PodgotovkaKKEcheck})
            ' These two 0.5 rows are identical to the two rows in the Else branch; a coefficient
            ' change must be repeated in both places.
            dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.КР,
                                 TypeObject.VSego, "КрАт", 0.5, HoursType.KRis,
                                 0, 0, False, 0, 151})


            dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.КП,
                                             TypeObject.VSego, "КрАт", 0.5, HoursType.KRis,
                                             0, 0, False, 0, 151})
        Else

            ' Same КР row as in the ZaochF branch, minus the extra 3.5 row that precedes it there.
            dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.КР,
                                                 TypeObject.VSego, "КрАт", 0.5, HoursType.KRis,
                                                 0, 0, False, 0, 151})

            dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.КП,
                                                 TypeObject.VSego, "КрАт", 0.5, HoursType.KRis,
                                                 0, 0, False, 0, 151})
        End If

        ' These Auditory rows for Экзамен and ЗачетСОценкой reuse the VSego coefficient of 0.1 and
        ' the same ZaochF switch of the sixth value. They are rows 20 and 21 with ZaochF, and rows
        ' 18 and 19 without.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Экзамен,
                          TypeObject.Auditory, "КрАт", 0.1, If(fRUP.ZaochF, HoursType.PodgotovkaKKEcheck, HoursType.KRis),
                          0, 0, False, 0, 151})
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.ЗачетСОценкой,
                         TypeObject.Auditory, "КрАт", 0.1, If(fRUP.ZaochF, HoursType.PodgotovkaKKEcheck, HoursType.KRis),
                         0, 0, False, 0, 151})


        ' These two practice Зачет rows under "КрАт" both use 0.5 and PodgotovkaKKEcheck. Only the
        ' CNs value tells them apart: ПрактикаОбычная or ПрактикаПДИП.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Зачет,
                  TypeObject.Praktika, "КрАт", 0.5, HoursType.PodgotovkaKKEcheck,
                  0, 0, False, CNs.ПрактикаОбычная, 151})
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Зачет,
                  TypeObject.Praktika, "КрАт", 0.5, HoursType.PodgotovkaKKEcheck,
                  0, 0, False, CNs.ПрактикаПДИП, 151})

        ' EduAsp sets the coefficient to 0, but the row is still added, so it remains the last row
        ' either way: row 24 with ZaochF and row 22 without.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Зачет,
                          TypeObject.Praktika, "Конс", If(fRUP.EduAsp, 0, 28), HoursType.KRis,
                          0, 0, False, CNs.ПрактикаПДИП, 150})

    End Sub

    ''' <summary>
    ''' Builds the rule set for BeltaRen. Each rule is entered twice, once for VSego and once for
    ''' Auditory, with identical coefficients. A change to one must be mirrored in the other.
    ''' </summary>
    Private Sub InitDataTableForBeltaRen()
        ' Empties whatever rule set was built before, including IXDEVO rows, since all four
        ' methods share this table.
        dtOptionsTable.Clear()
        'Зачет
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.ЗачетСОценкой,
                                              TypeObject.VSego, "З", 0.3, If(iTypeFO = 2, HoursType.PodgotovkaKKEcheck, HoursType.KRis),
                                              0, 0, False, 0, 150})
        ' The sixth value depends on the field iTypeFO: 2 gives PodgotovkaKKEcheck and any other
        ' value gives KRis. The Auditory "З" rows later use the same test.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Экзамен,
                                              TypeObject.VSego, "З", 0.3, If(iTypeFO = 2, HoursType.PodgotovkaKKEcheck, HoursType.KRis),
                                              0, 0, False, 0, 150})
        'КоР
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Зачет,
                                              TypeObject.VSego, "КоР", 1.6, HoursType.KRis,
                                              0, 0, False, 0, 151})
        ' The "КоР" coefficients are Зачет 1.6, and ЗачетСОценкой and Экзамен 1.7, all with
        ' closing code 151.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.ЗачетСОценкой,
                                              TypeObject.VSego, "КоР", 1.7, HoursType.KRis,
                                              0, 0, False, 0, 151})
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Экзамен,
                                              TypeObject.VSego, "КоР", 1.7, HoursType.KRis,
                                              0, 0, False, 0, 151})
        'КР или КП
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.КП,
                                              TypeObject.VSego, "КРП", 3, HoursType.KRis,
                                              0, 0, False, 0, 152})
        ' The КП and КР "КРП" rows are added only for VSego, and no Auditory "КРП" row follows.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.КР,
                                              TypeObject.VSego, "КРП", 3, HoursType.KRis,
                                              0, 0, False, 0, 152})
        'Аттестация
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Зачет,
                                              TypeObject.VSego, "К", 2, HoursType.PodgotovkaKKEcheck,
                                              0, 0, False, 0, 153})
        ' In this method each abbreviation keeps one closing code: "З" 150, "КоР" 151, "КРП" 152,
        ' "К" 153 and "Э" 154. The practice rows at the end follow the same pairing.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Зачет,
                                              TypeObject.VSego, "Э", 0.4, HoursType.PodgotovkaKKEcheck,
                                              0, 0, False, 0, 154})
        ' Starts the Auditory copies, rows 10 to 16, which repeat rows 1 to 5, 8 and 9 with the
        ' same coefficients.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.ЗачетСОценкой,
                               TypeObject.Auditory, "З", 0.3, If(iTypeFO = 2, HoursType.PodgotovkaKKEcheck, HoursType.KRis),
                               0, 0, False, 0, 150})
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Экзамен,
                               TypeObject.Auditory, "З", 0.3, If(iTypeFO = 2, HoursType.PodgotovkaKKEcheck, HoursType.KRis),
                               0, 0, False, 0, 150})
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Зачет,
                       TypeObject.Auditory, "КоР", 1.6, HoursType.KRis,
                       0, 0, False, 0, 151})
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.ЗачетСОценкой,
                              TypeObject.Auditory, "КоР", 1.7, HoursType.KRis,
                              0, 0, False, 0, 151})
        ' Row 14 is the Auditory copy of row 5, so the two "КоР" Экзамен values must change
        ' together.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Экзамен,
                              TypeObject.Auditory, "КоР", 1.7, HoursType.KRis,
                              0, 0, False, 0, 151})
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Зачет,
                              TypeObject.Auditory, "К", 2, HoursType.PodgotovkaKKEcheck,
                              0, 0, False, 0, 153})
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Зачет,
                              TypeObject.Auditory, "Э", 0.4, HoursType.PodgotovkaKKEcheck,
                              0, 0, False, 0, 154})

        ' Single that holds the practice "КоР" coefficient. It stays 0 when plan_row is Nothing or
        ' the level is not 1, 2 or 3, and the row is still added with 0.
        Dim dbl As Single = 0
        If plan_row IsNot Nothing Then
            ' Level 2 gives 9.5, or 13.5 when the Шифр is "45.03.02". Level 1 gives 13.5, or 17.5
            ' when the Шифр is "45.05.01". Level 3 gives 15.5. For example, a level 1 plan whose
            ' ООП Шифр is "45.05.01" gets 17.5.
            Select Case plan_row.КодУровняОбразования
                Case 2
                    ' The Шифр is read from the ds.ООП row found by the plan's КодООП and passed
                    ' through GetStrValueIsDBNull before the comparison. Any Шифр other than
                    ' "45.03.02" takes 9.5.
                    If GetStrValueIsDBNull(ds.ООП.FindByКод(plan_row.КодООП)("Шифр")) <> "45.03.02" Then
                        dbl = 9.5
                    Else
                        dbl = 13.5
                    End If
                Case 1
                    ' Uses the same lookup as level 2, but the special code is "45.05.01" and both
                    ' results are 4 higher.
                    If GetStrValueIsDBNull(ds.ООП.FindByКод(plan_row.КодООП)("Шифр")) <> "45.05.01" Then
                        dbl = 13.5
                    Else
                        dbl = 17.5
                    End If
                ' Level 3 reads no ООП row and uses a single value.
                Case 3
                    dbl = 15.5
            End Select
        End If

        ' This is the only BeltaRen coefficient that depends on the plan; the other practice rows
        ' use fixed values.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, HoursType.PrepodBolnichnyiLista,
                                              TypeObject.Praktika, "КоР", dbl, HoursType.KRis, 0, 0, False, CNs.ПрактикаПДИП, 151})
        'Аттестация практики
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, HoursType.PrepodBolnichnyiLista,
                                              TypeObject.Praktika, "К", 2, HoursType.KRis, 0, 0, False, CNs.ПрактикаПДИП, 153})
        ' Both ПДИП practice rows use KRis as the sixth value. The ПрактикаОбычная rows below use
        ' PodgotovkaKKEcheck instead, and give "К" 4 where ПДИП gives 2.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, HoursType.PrepodBolnichnyiLista,
                                              TypeObject.Praktika, "Э", 0.5, HoursType.KRis, 0, 0, False, CNs.ПрактикаПДИП, 154})

        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, HoursType.PrepodBolnichnyiLista,
                                              TypeObject.Praktika, "К", 4, HoursType.PodgotovkaKKEcheck, 0, 0, False, CNs.ПрактикаОбычная, 153})
        ' "Э" keeps 0.5 for both practice types, and only its sixth value changes. This is row 21,
        ' the last of the method.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, HoursType.PrepodBolnichnyiLista,
                                              TypeObject.Praktika, "Э", 0.5, HoursType.PodgotovkaKKEcheck, 0, 0, False, CNs.ПрактикаОбычная, 154})
    End Sub

    ''' <summary>
    ''' Builds the rule set for MINOTIX. It uses fixed coefficients only and reads no study form or
    ''' level flags.
    ''' </summary>
    Private Sub InitDataTableForMINOTIX()
        dtOptionsTable.Clear()
        ' Every "ГКР" row in this method pairs PodgotovkaKKEcheck with closing code 150, and every
        ' "ИКР" row pairs KRis with 151.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Зачет, TypeObject.VSego,
                                              "ГКР", 2, HoursType.PodgotovkaKKEcheck, 0, 0, False, 0, 150})
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Зачет, TypeObject.VSego,
                                              "ИКР", 0.3, HoursType.KRis, 0, 0, False, 0, 151})
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.ЗачетСОценкой, TypeObject.VSego,
                                              "ИКР", 0.15, HoursType.KRis, 0, 0, False, 0, 151})
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Экзамен, TypeObject.VSego,
                                              "ИКР", 0.15, HoursType.KRis, 0, 0, False, 0, 151})
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.РГР, TypeObject.VSego,
                                              "ИКР", 0.7, HoursType.KRis, 0, 0, False, 0, 151})
        ' КП and КР get 3 each, while ЗащитаКР and КПЗащита below get 0.4 and 0.2.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.КП, TypeObject.VSego,
                                              "ИКР", 3, HoursType.KRis, 0, 0, False, 0, 151})
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.КР, TypeObject.VSego,
                                              "ИКР", 3, HoursType.KRis, 0, 0, False, 0, 151})
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.ЗащитаКР, TypeObject.VSego,
                                              "ИКР", 0.4, HoursType.KRis, 0, 0, False, 0, 151})
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.КПЗащита, TypeObject.VSego,
                                              "ИКР", 0.2, HoursType.KRis, 0, 0, False, 0, 151})

        ' This practice row is keyed by HoursType.PrepodBolnichnyiLista, while the matching ПДИП
        ' "ГКР" row below is keyed by ControlsType.Зачет. Both use 2.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, HoursType.PrepodBolnichnyiLista,
                                              TypeObject.Praktika, "ГКР", 2, HoursType.PodgotovkaKKEcheck,
                                              0, 0, False, CNs.ПрактикаОбычная, 150})
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Зачет,
                                              TypeObject.Praktika, "ИКР", 0.5, HoursType.KRis,
                                              0, 0, False, CNs.ПрактикаОбычная, 151})
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Зачет,
                                              TypeObject.Praktika, "ГКР", 2, HoursType.PodgotovkaKKEcheck,
                                              0, 0, False, CNs.ПрактикаПДИП, 150})

        ' The ПДИП "ИКР" row under PrepodBolnichnyiLista takes 25, against 0.5 for the Зачет row
        ' that follows. ПрактикаОбычная has no PrepodBolnichnyiLista "ИКР" row.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, HoursType.PrepodBolnichnyiLista,
                                              TypeObject.Praktika, "ИКР", 25, HoursType.KRis,
                                              0, 0, False, CNs.ПрактикаПДИП, 151})
        ' Matches the ПрактикаОбычная Зачет row above except for the CNs value. This is the 13th
        ' and last row.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Зачет,
                                             TypeObject.Praktika, "ИКР", 0.5, HoursType.KRis,
                                             0, 0, False, CNs.ПрактикаПДИП, 151})
    End Sub

    ''' <summary>
    ''' Builds the rule set for ELTATEC. Several coefficients switch on ZaochF: lectures 0.1 or
    ''' 0.05, Зачет control 9 or 36, and ЗачетСОценкой and Экзамен control 4 or 9.
    ''' </summary>
    Private Sub InitDataTableForELTATEC()
        ' Replaces any rule set built before with the one below.
        dtOptionsTable.Clear()

        ' The "Конс" rows in this method end with 152, whereas the "Конс" rows in IXDEVO end with
        ' 150.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, HoursType.Lektsii,
                                              TypeObject.VSego, "Конс", If(fRUP.ZaochF, 0.1, 0.05), HoursType.KRis,
                                              0, 0, False, 0, 152})

        'Аттестация
        'ЗАО - контроль итоговый СРС
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Зачет,
                                              TypeObject.VSego, "Контроль", If(fRUP.ZaochF, 9, 36), HoursType.KRis,
                                              0, 0, False, 0, HoursType.PodgotovkaKKEcheck})
        'Экзамен по графику - дифференцированный зачет
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.ЗачетСОценкой,
                                              TypeObject.VSego, "Контроль", If(fRUP.ZaochF, 4, 9), HoursType.KRis,
                                              0, 0, False, 0, HoursType.PodgotovkaKKEcheck})
        'Экзамен - экзамен
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Экзамен,
                                              TypeObject.VSego, "Контроль", If(fRUP.ZaochF, 4, 9), HoursType.KRis,
                                              0, 0, False, 0, HoursType.PodgotovkaKKEcheck})

        'СРС
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Зачет,
                             TypeObject.VSego, "КСРС", 0.25, HoursType.PodgotovkaKKEcheck,
                             0, 0, False, 0, 150})

        'Консультация по расписанию
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Зачет,
                                              TypeObject.VSego, "Конс", 1, HoursType.PodgotovkaKKEcheck,
                                              0, 0, False, 0, 152})
        'СРС
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.ЗачетСОценкой,
                                             TypeObject.VSego, "КСРС", 0.15, HoursType.PodgotovkaKKEcheck,
                                             0, 0, False, 0, 150})
        ' The VSego "КСРС" rows give Зачет 0.25, and ЗачетСОценкой and Экзамен 0.15, all with
        ' PodgotovkaKKEcheck and closing code 150.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Экзамен,
                                             TypeObject.VSego, "КСРС", 0.15, HoursType.PodgotovkaKKEcheck,
                                             0, 0, False, 0, 150})

        'КП или КР
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.КП,
                                             TypeObject.VSego, "КРП", 36, HoursType.KRis,
                                             0, 0, False, 0, 151})
        ' КП and КР under "КРП" take a flat 36 with closing code 151, independent of ZaochF.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.КР,
                                             TypeObject.VSego, "КРП", 36, HoursType.KRis,
                                             0, 0, False, 0, 151})

        'СРС для КП\КР
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.КП,
                                             TypeObject.VSego, "КСРС", 4, 151,
                                             0, 0, False, 0, 150})
        ' These two "КСРС" rows put the number 151 in the sixth position, where other rows use a
        ' HoursType member, and give КП and КР 4 each.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.КР,
                                             TypeObject.VSego, "КСРС", 4, 151,
                                             0, 0, False, 0, 150})

        ' Практика производственная
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, HoursType.PrepodBolnichnyiLista,
                                              TypeObject.Auditory, "Пр", 0.5, HoursType.KRis,
                                              0, 0, False, CNs.СмертьРодственников, HoursType.StudentsEmployee})

        ' Аттестация производственая
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.ЗачетСОценкой,
                                             TypeObject.Auditory, "Контроль", If(fRUP.ZaochF, 4, 9), HoursType.KRis,
                                             0, 0, False, 0, HoursType.PodgotovkaKKEcheck})
        'Экзамен по графику - дифференцированный зачет
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Экзамен,
                                             TypeObject.Auditory, "Контроль", If(fRUP.ZaochF, 4, 9), HoursType.KRis,
                                             0, 0, False, 0, HoursType.PodgotovkaKKEcheck})


        'СРС
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.ЗачетСОценкой,
                             TypeObject.Auditory, "КСР", 0.15, HoursType.PodgotovkaKKEcheck,
                             0, 0, False, 0, 150})
        ' Unlike the VSego СРС rows, these Auditory rows carry "КСР" as their abbreviation, with
        ' the same 0.15 coefficients.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, ControlsType.Экзамен,
                             TypeObject.Auditory, "КСР", 0.15, HoursType.PodgotovkaKKEcheck,
                             0, 0, False, 0, 150})

        ' This practice "Контроль" row takes a flat 9, unlike the control rows that switch on
        ' ZaochF. It has 0 in the CNs position.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, HoursType.PrepodBolnichnyiLista,
                                              TypeObject.Praktika, "Контроль", 9, HoursType.KRis,
                                              0, 0, False, 0, HoursType.PodgotovkaKKEcheck})


        ' ПрактикаОбычная gets "КСРС" 0.5 and "Конс" 1. ПрактикаПДИП gets the same 0.5 "КСРС" row
        ' plus the EduForm-dependent row at the end.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, HoursType.PrepodBolnichnyiLista,
                                              TypeObject.Praktika, "КСРС", 0.5, HoursType.PodgotovkaKKEcheck,
                                              0, 0, False, CNs.ПрактикаОбычная, 150})


        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, HoursType.PrepodBolnichnyiLista,
                                              TypeObject.Praktika, "Конс", 1, HoursType.KRis,
                                              0, 0, False, CNs.ПрактикаОбычная, 152})


        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, HoursType.PrepodBolnichnyiLista,
                                              TypeObject.Praktika, "КСРС", 0.5, HoursType.PodgotovkaKKEcheck,
                                              0, 0, False, CNs.ПрактикаПДИП, 150})

        ' EduForm 2 maps to 20, 1 to 26 and 3 to 30, and other forms leave 0. This mapping differs
        ' from the one in IXDEVO, where forms 1 and 2 share 1.
        Dim Rashod As Integer = 0
        Select Case fRUP.EduForm
            Case 2
                Rashod = 20
            Case 1
                Rashod = 26
            Case 3
                Rashod = 30
        End Select
        ' The 22nd and last row, added even when Rashod is 0.
        dtOptionsTable.Rows.Add(New Object() {dtOptionsTable.Rows.Count + 1, HoursType.PrepodBolnichnyiLista,
                                              TypeObject.Praktika, "КСРС", Rashod, HoursType.KRis,
                                              0, 0, False, CNs.ПрактикаПДИП, 150})
    End Sub
#End Region

End Class
