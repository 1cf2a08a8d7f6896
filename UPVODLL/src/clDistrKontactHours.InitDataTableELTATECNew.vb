' Fills the shared dtOptionsTable with the distribution norms for one calculation variant: every
' Private Sub here clears the table and then adds its own set of rows, so whichever one runs last
' decides the table's content. Each row is built positionally from 11 values: a running id, a
' control or hours code, a TypeObject, an abbreviation, a coefficient, a source hours kind, two
' zeros, False, a CNs value or 0, and a target code. Several subs choose coefficients or source
' kinds from fRUP.ZaochF, fRUP.EduForm or iTypeFO as read at call time. InitDataTableForELNENO
' builds its rows from the plan's ПланыНормативы records instead of fixed values, reporting and
' skipping any record it cannot map.
Imports SOLBEFEN.Global
Imports SOLBEFEN.dsSOLBEFEN
Imports System.Data.OleDb
Imports System.NET
Imports System.Math


Partial Public Class clDistrKontactHours

#Region " Вспомагательные функции "

#Region " InitDataTableForVUZ "

#Region " InitDataTableForELTATECNew "
    ''' <summary>
    ''' Инициализируем новый алгоритм
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitDataTableForELTATECNew()
        ' Clearing first drops rows of any variant built before, so the Rows.Count + 1 ids restart
        ' at 1 and run 1, 2, 3 in adding order.
        dtOptionsTable.Clear()

        ' The coefficient comes from fRUP.ZaochF: 0.1 when True, 0.05 otherwise. This row puts
        ' HoursType.Тех in the column that later rows fill with ControlsType values.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.Тех, TypeObject.ЛекционныйПоток, "Конс", If(fRUP.ZaochF, 0.1, 0.05), HoursType.ПрочаяРабота, 0, 0, False, 0, 152)
        ' The stream Контроль row takes 36, or 9 under ZaochF, while the two per-group rows below
        ' take 9, or 4; all three target ЛабораторныеРаботы_ОбщеИнститутского.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Поток, TypeObject.ЛекционныйПоток, "Контроль", If(fRUP.ZaochF, 9, 36), HoursType.ПрочаяРабота, 0, 0, False, 0, HoursType.ЛабораторныеРаботы_ОбщеИнститутского)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Группу, TypeObject.ЛекционныйПоток, "Контроль", If(fRUP.ZaochF, 4, 9), HoursType.ПрочаяРабота, 0, 0, False, 0, HoursType.ЛабораторныеРаботы_ОбщеИнститутского)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Группу2, TypeObject.ЛекционныйПоток, "Контроль", If(fRUP.ZaochF, 4, 9), HoursType.ПрочаяРабота, 0, 0, False, 0, HoursType.ЛабораторныеРаботы_ОбщеИнститутского)
        ' КСРСАтт uses 0.25 for the stream against 0.15 for each per-group control type below;
        ' КонсЭк adds 1 from the same source.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Поток, TypeObject.ЛекционныйПоток, "КСРСАтт", 0.25, HoursType.ЛабораторныеРаботы_ОбщеИнститутского, 0, 0, False, 0, 153)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Поток, TypeObject.ЛекционныйПоток, "КонсЭк", 1, HoursType.ЛабораторныеРаботы_ОбщеИнститутского, 0, 0, False, 0, 154)

        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Группу, TypeObject.ЛекционныйПоток, "КСРСАтт", 0.15, HoursType.ЛабораторныеРаботы_ОбщеИнститутского, 0, 0, False, 0, 153)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Группу2, TypeObject.ЛекционныйПоток, "КСРСАтт", 0.15, HoursType.ЛабораторныеРаботы_ОбщеИнститутского, 0, 0, False, 0, 153)
        ' Both КРП rows write 36 from ПрочаяРабота to target 151, whatever ZaochF is.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Семинары_Нормы_На_Поток, TypeObject.ЛекционныйПоток, "КРП", 36, HoursType.ПрочаяРабота, 0, 0, False, 0, 151)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Семинары_Нормы_На_Группу, TypeObject.ЛекционныйПоток, "КРП", 36, HoursType.ПрочаяРабота, 0, 0, False, 0, 151)


        ' The КСРС rows take the literal 151 as their source, the same code the КРП rows above use
        ' as their target, and write to 150.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Семинары_Нормы_На_Поток, TypeObject.ЛекционныйПоток, "КСРС", 4, 151, 0, 0, False, 0, 150)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Семинары_Нормы_На_Группу, TypeObject.ЛекционныйПоток, "КСРС", 4, 151, 0, 0, False, 0, 150)

        ' This seminar row carries CNs.Расчетная_лаба in the tenth position and targets
        ' HoursType.ЛабораторныеЗанятия rather than a numeric code.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.СеминарскоеЗанятие, "Пр", 0.5, HoursType.ПрочаяРабота, 0, 0, False, CNs.Расчетная_лаба, HoursType.ЛабораторныеЗанятия)

        ' The seminar Контроль rows repeat the lecture per-group values: 9, or 4 under ZaochF.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Группу, TypeObject.СеминарскоеЗанятие, "Контроль", If(fRUP.ZaochF, 4, 9), HoursType.ПрочаяРабота, 0, 0, False, 0, HoursType.ЛабораторныеРаботы_ОбщеИнститутского)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Группу2, TypeObject.СеминарскоеЗанятие, "Контроль", If(fRUP.ZaochF, 4, 9), HoursType.ПрочаяРабота, 0, 0, False, 0, HoursType.ЛабораторныеРаботы_ОбщеИнститутского)


        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Группу, TypeObject.СеминарскоеЗанятие, "КСРСАтт", 0.15, HoursType.ЛабораторныеРаботы_ОбщеИнститутского, 0, 0, False, 0, 153)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Группу2, TypeObject.СеминарскоеЗанятие, "КСРСАтт", 0.15, HoursType.ЛабораторныеРаботы_ОбщеИнститутского, 0, 0, False, 0, 153)

        ' Unlike the Контроль rows above, the subgroup coefficient here is 9 for both values of
        ' ZaochF.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.Подгруппа, "Контроль", 9, HoursType.ПрочаяРабота, 0, 0, False, 0, HoursType.ЛабораторныеРаботы_ОбщеИнститутского)
        ' The two subgroup КСРСАтт rows differ only in the tenth value, CNs.Подгруппы here and
        ' CNs.Группы two rows down, so both cases get 0.5.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.Подгруппа, "КСРСАтт", 0.5, HoursType.ЛабораторныеРаботы_ОбщеИнститутского, 0, 0, False, CNs.Подгруппы, 153)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.Подгруппа, "Конс", 1, HoursType.ПрочаяРабота, 0, 0, False, CNs.Подгруппы, 152)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.Подгруппа, "КСРСАтт", 0.5, HoursType.ЛабораторныеРаботы_ОбщеИнститутского, 0, 0, False, CNs.Группы, 153)

        ' K stays 0 when fRUP.EduForm is not 1, 2 or 3, and the final КСРС row is then still added
        ' with a zero coefficient.
        Dim K As Integer = 0

        ' For example EduForm 2 gives K = 20, EduForm 1 gives 26 and EduForm 3 gives 30.
        Select Case fRUP.EduForm
            Case 2 ' ОФО
                K = 20
            Case 1 'очная ускоренное
                K = 26
            Case 3 ' очно-зач
                K = 30
        End Select
        ' Added last, this row gets id 22, after the 21 fixed rows above.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.Подгруппа, "КСРС", K, HoursType.ПрочаяРабота, 0, 0, False, CNs.Группы, 150)

    End Sub
#End Region

#Region " InitDataTableForPELMEZA"
    ''' <summary>
    ''' Builds the PELMEZA variant from 12 fixed rows that read no form-of-study field; every КРто
    ''' row targets 150 and every Кратт row 151.
    ''' </summary>
    Private Sub InitDataTableForPELMEZA()
        dtOptionsTable.Clear()

        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.ЛекционныйПоток, "КРто", 0.05, HoursType.ПрочаяРабота, 0, 0, False, 0, 150)


        ' The stream Кратт coefficient is 2.3, while the lecture Группу2 row below uses 2.25 and
        ' the seminar Группу2 row uses 2.3 again.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Поток, TypeObject.ЛекционныйПоток, "Кратт", 2.3, HoursType.ЛабораторныеРаботы_ОбщеИнститутского, 0, 0, False, 0, 151)

        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Группу, TypeObject.ЛекционныйПоток, "КРто", 0.25, HoursType.ПрочаяРабота, 0, 0, False, 0, 150)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Группу2, TypeObject.ЛекционныйПоток, "КРто", 0.25, HoursType.ПрочаяРабота, 0, 0, False, 0, 150)


        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Группу2, TypeObject.ЛекционныйПоток, "Кратт", 2.25, HoursType.ЛабораторныеРаботы_ОбщеИнститутского, 0, 0, False, 0, 151)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Семинары_Нормы_На_Поток, TypeObject.ЛекционныйПоток, "Кратт", 0.25, HoursType.ЛабораторныеРаботы_ОбщеИнститутского, 0, 0, False, 0, 151)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Семинары_Нормы_На_Группу, TypeObject.ЛекционныйПоток, "Кратт", 0.25, HoursType.ЛабораторныеРаботы_ОбщеИнститутского, 0, 0, False, 0, 151)

        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Группу2, TypeObject.СеминарскоеЗанятие, "КРто", 0.25, HoursType.ПрочаяРабота, 0, 0, False, 0, 150)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Группу2, TypeObject.СеминарскоеЗанятие, "Кратт", 2.3, HoursType.ЛабораторныеРаботы_ОбщеИнститутского, 0, 0, False, 0, 151)


        ' The three subgroup Кратт rows share coefficient 4.5 and differ only in the tenth value:
        ' 0, CNs.Подгруппы and CNs.Группы.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.Подгруппа, "Кратт", 4.5, HoursType.ПрочаяРабота, 0, 0, False, 0, 151)

        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.Подгруппа, "Кратт", 4.5, HoursType.ПрочаяРабота, 0, 0, False, CNs.Подгруппы, 151)

        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.Подгруппа, "Кратт", 4.5, HoursType.ПрочаяРабота, 0, 0, False, CNs.Группы, 151)

    End Sub
#End Region

#Region " InitDataTableForSOLMEVIO"
    ''' <summary>
    ''' Builds the SOLMEVIO variant from Конс, Катт and ИКР rows, where the source kind of two Катт
    ''' rows depends on iTypeFO.
    ''' </summary>
    Private Sub InitDataTableForSOLMEVIO()
        dtOptionsTable.Clear()

        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Поток, TypeObject.ЛекционныйПоток, "Конс", 2, HoursType.ЛабораторныеРаботы_ОбщеИнститутского, 0, 0, False, 0, 151)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Поток, TypeObject.ЛекционныйПоток, "Катт", 0.3, HoursType.ЛабораторныеРаботы_ОбщеИнститутского, 0, 0, False, 0, 152)
        ' When iTypeFO is 2 the per-group Катт rows read ЛабораторныеРаботы_ОбщеИнститутского like
        ' the stream row above; any other value switches their source to ПрочаяРабота. The
        ' coefficients stay 0.2 and 0.25 either way.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Группу, TypeObject.ЛекционныйПоток, "Катт", 0.2, If(iTypeFO = 2, HoursType.ЛабораторныеРаботы_ОбщеИнститутского, HoursType.ПрочаяРабота), 0, 0, False, 0, 152)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Группу2, TypeObject.ЛекционныйПоток, "Катт", 0.25, If(iTypeFO = 2, HoursType.ЛабораторныеРаботы_ОбщеИнститутского, HoursType.ПрочаяРабота), 0, 0, False, 0, 152)
        ' ИКР goes to 150 with 3 for the stream and 2 for the group seminar control type.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Семинары_Нормы_На_Поток, TypeObject.ЛекционныйПоток, "ИКР", 3, HoursType.ПрочаяРабота, 0, 0, False, 0, 150)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Семинары_Нормы_На_Группу, TypeObject.ЛекционныйПоток, "ИКР", 2, HoursType.ПрочаяРабота, 0, 0, False, 0, 150)

        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.СеминарскоеЗанятие, "ИКР", 4, HoursType.ПрочаяРабота, 0, 0, False, 0, 150)
        ' The subgroup ИКР rows give 0.5 for both CNs.Группы and CNs.Подгруппы.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.Подгруппа, "ИКР", 0.5, HoursType.ПрочаяРабота, 0, 0, False, CNs.Группы, 150)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.Подгруппа, "ИКР", 0.5, HoursType.ПрочаяРабота, 0, 0, False, CNs.Подгруппы, 150)


        ' Subgroup Конс uses 8 against 2 for the stream row, and also targets 151.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.Подгруппа, "Конс", 8, HoursType.ЛабораторныеРаботы_ОбщеИнститутского, 0, 0, False, CNs.Подгруппы, 151)

    End Sub
#End Region

#Region " InitDataTableForCYTEREL"
    ''' <summary>
    ''' Builds the CYTEREL variant, in which every row targets 150; the first coefficient and
    ''' several source kinds follow iTypeFO, and the subgroup coefficient follows fRUP.EduForm.
    ''' </summary>
    Private Sub InitDataTableForCYTEREL()
        dtOptionsTable.Clear()


        ' K is a Single, and an iTypeFO outside 1 to 3 leaves it at 0 on the HoursType.Тех row.
        Dim K As Single = 0
        ' For example iTypeFO 3 gives K = 0.1, and iTypeFO 2 gives 0.15.
        Select Case iTypeFO
            Case 1
                K = 0.05
            Case 3
                K = 0.1
            Case 2
                K = 0.15
        End Select
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.Тех, TypeObject.ЛекционныйПоток, "ИКР", K, HoursType.ПрочаяРабота, 0, 0, False, 0, 150)
        ' Two ИКР rows share the stream control type: 2 from ПрочаяРабота and 0.35 from
        ' ЛабораторныеРаботы_ОбщеИнститутского.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Поток, TypeObject.ЛекционныйПоток, "ИКР", 2, HoursType.ПрочаяРабота, 0, 0, False, 0, 150)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Поток, TypeObject.ЛекционныйПоток, "ИКР", 0.35, HoursType.ЛабораторныеРаботы_ОбщеИнститутского, 0, 0, False, 0, 150)

        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Группу, TypeObject.ЛекционныйПоток, "ИКР", 0.25, If(iTypeFO = 2, HoursType.ЛабораторныеРаботы_ОбщеИнститутского, HoursType.ПрочаяРабота), 0, 0, False, 0, 150)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Группу2, TypeObject.ЛекционныйПоток, "ИКР", 0.25, If(iTypeFO = 2, HoursType.ЛабораторныеРаботы_ОбщеИнститутского, HoursType.ПрочаяРабота), 0, 0, False, 0, 150)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Семинары_Нормы_На_Поток, TypeObject.ЛекционныйПоток, "ИКР", 2, HoursType.ПрочаяРабота, 0, 0, False, 0, 150)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Семинары_Нормы_На_Группу, TypeObject.ЛекционныйПоток, "ИКР", 1.5, HoursType.ПрочаяРабота, 0, 0, False, 0, 150)
        ' The laboratory row is added even when iTypeFO is not 2, with coefficient 0 instead of
        ' 0.5.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лабораторные_Нормы_На_Поток, TypeObject.ЛекционныйПоток, "ИКР", If(iTypeFO = 2, 0.5, 0), HoursType.ЛабораторныеРаботы_ОбщеИнститутского, 0, 0, False, 0, 150)
        ' Seminar ИКР rows are keyed by the tenth value: 1 each for CNs.Сеттинга,
        ' CNs.Расчетная_лаба and CNs.Расчетная_Чтение_лекции, and 0.5 for CNs.Расчетная_Практика.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.СеминарскоеЗанятие, "ИКР", 1, HoursType.ПрочаяРабота, 0, 0, False, CNs.Сеттинга, 150)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.СеминарскоеЗанятие, "ИКР", 1, HoursType.ПрочаяРабота, 0, 0, False, CNs.Расчетная_лаба, 150)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.СеминарскоеЗанятие, "ИКР", 1, HoursType.ПрочаяРабота, 0, 0, False, CNs.Расчетная_Чтение_лекции, 150)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.СеминарскоеЗанятие, "ИКР", 0.5, HoursType.ПрочаяРабота, 0, 0, False, CNs.Расчетная_Практика, 150)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Группу2, TypeObject.СеминарскоеЗанятие, "ИКР", 0.25, If(iTypeFO = 2, HoursType.ЛабораторныеРаботы_ОбщеИнститутского, HoursType.ПрочаяРабота), 0, 0, False, 0, 150)

        ' valKSam follows fRUP.EduForm, 20.5 for 2, 25.5 for 1, 30.5 for 3 and 0 otherwise, and
        ' feeds only the CNs.Группы subgroup row; the CNs.Подгруппы row uses a fixed 2.35.
        Dim valKSam As Single = 0
        Select Case fRUP.EduForm
            Case 2 'ОФО
                valKSam = 20.5
            Case 1 'ОУФО
                valKSam = 25.5
            Case 3 'очно-заоч
                valKSam = 30.5
        End Select
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.Подгруппа, "ИКР", valKSam, HoursType.ПрочаяРабота, 0, 0, False, CNs.Группы, 150)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.Подгруппа, "ИКР", 2.35, HoursType.ПрочаяРабота, 0, 0, False, CNs.Подгруппы, 150)
    End Sub
#End Region

#Region " InitDataTableForFENBEDOR "
    ''' <summary>
    ''' Builds the FENBEDOR variant from two abbreviations, each tied to one target: every Конс и
    ''' ИКР row goes to 150 and every КтРбАтт row to 151, mostly with coefficient 2.
    ''' </summary>
    Private Sub InitDataTableForFENBEDOR()
        dtOptionsTable.Clear()


        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Поток, TypeObject.ЛекционныйПоток, "Конс и ИКР", 2, HoursType.ЛабораторныеРаботы_ОбщеИнститутского, 0, 0, False, 0, 150)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Поток, TypeObject.ЛекционныйПоток, "КтРбАтт", 2, HoursType.ЛабораторныеРаботы_ОбщеИнститутского, 0, 0, False, 0, 151)

        ' The per-group КтРбАтт rows read HoursType.ЛабораторныеЗанятия, not the
        ' ЛабораторныеРаботы_ОбщеИнститутского source of the stream row.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Группу, TypeObject.ЛекционныйПоток, "КтРбАтт", 2, HoursType.ЛабораторныеЗанятия, 0, 0, False, 0, 151)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Группу2, TypeObject.ЛекционныйПоток, "КтРбАтт", 2, HoursType.ЛабораторныеЗанятия, 0, 0, False, 0, 151)

        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Семинары_Нормы_На_Поток, TypeObject.ЛекционныйПоток, "Конс и ИКР", 2, HoursType.ПрочаяРабота, 0, 0, False, 0, 150)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Семинары_Нормы_На_Группу, TypeObject.ЛекционныйПоток, "Конс и ИКР", 2, HoursType.ПрочаяРабота, 0, 0, False, 0, 150)

        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Семинары_Нормы_На_Поток, TypeObject.ЛекционныйПоток, "КтРбАтт", 2, HoursType.ПрочаяРабота, 0, 0, False, 0, 151)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Семинары_Нормы_На_Группу, TypeObject.ЛекционныйПоток, "КтРбАтт", 2, HoursType.ПрочаяРабота, 0, 0, False, 0, 151)

        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.СеминарскоеЗанятие, "Конс и ИКР", 2, HoursType.ПрочаяРабота, 0, 0, False, 0, 150)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.СеминарскоеЗанятие, "КтРбАтт", 2, HoursType.ПрочаяРабота, 0, 0, False, 0, 151)
        ' Subgroup rows split by the tenth value: for CNs.Группы, Конс и ИКР is 6 and КтРбАтт 4;
        ' for CNs.Подгруппы they are 2 and 4.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.Подгруппа, "Конс и ИКР", 6, HoursType.ПрочаяРабота, 0, 0, False, CNs.Группы, 150)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.Подгруппа, "КтРбАтт", 4, HoursType.ПрочаяРабота, 0, 0, False, CNs.Группы, 151)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.Подгруппа, "Конс и ИКР", 2, HoursType.ПрочаяРабота, 0, 0, False, CNs.Подгруппы, 150)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, HoursType.ПланБюджете, TypeObject.Подгруппа, "КтРбАтт", 4, HoursType.ПрочаяРабота, 0, 0, False, CNs.Подгруппы, 151)

    End Sub
#End Region

#Region " InitDataTableForELNENO"
    ''' <summary>
    ''' Builds the ELNENO variant from the current plan's ПланыНормативы in two passes: norms with
    ''' both ТипОбъекта and КодРаботы set are copied one to one, and norms with both null are
    ''' expanded into six rows each. A norm with only one of the two set matches neither filter and
    ''' is not used.
    ''' </summary>
    Private Sub InitDataTableForELNENO()
        dtOptionsTable.Clear()

        ' A failed abbreviation lookup throws before the Add, so a name left from the previous
        ' norm is never written into a row.
        Dim VRName As String = ""


        ' делаем проверку наличия конкретно заполненных нормативов -- с физобъемами (ГЗ)
        Dim findedActPHRows() As ПланыНормативыRow = CType(fRUP.PlanDS.ПланыНормативы.Select("КодПлана=" & fRUP.MyPlanRow.Код & " and not ТипОбъекта is null and not КодРаботы is null", "КодВидаРаботыКуда ASC"), ПланыНормативыRow())

        ' The filter keeps only rows whose КодПлана equals fRUP.MyPlanRow.Код, and the sort makes
        ' the rows, and so their ids, follow ascending КодВидаРаботыКуда; an empty result just
        ' skips the loop.
        For i As Integer = 0 To findedActPHRows.Length - 1
            Dim row As ПланыНормативыRow = findedActPHRows(i)
            Try
                ' FindByКод returns Nothing for an unknown target code, so reading Аббревиатура
                ' throws and the Catch reports that this plan norm is skipped. A DBNull in one of
                ' the typed columns read here is reported the same way. The loop goes on with the
                ' next row, and ids stay consecutive because each id is taken from the current row
                ' count.
                VRName = fRUP.PlanDS.СправочникВидыРабот.FindByКод(row.КодВидаРаботыКуда).Аббревиатура
                ' The positional values match the plan norm fields: КодРаботы sits where the fixed
                ' variants put the control or hours code, ТипОбъекта where they put TypeObject,
                ' Количество as the coefficient, КодВидаРаботыОткуда as source, ВидПрактики in the
                ' tenth position and КодВидаРаботыКуда as target.
                dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, row.КодРаботы, row.ТипОбъекта, VRName, GetValueIsDBNull(row.Количество), row.КодВидаРаботыОткуда, 0, 0, False, GetValueIsDBNull(row("ВидПрактики")), row.КодВидаРаботыКуда)
            Catch ex As Exception
                ' The loop waits until the user closes the warning, then continues, so one bad
                ' norm costs only its own row.
                MsgBox("Норматив плана не учтён: " & ex.Message, MsgBoxStyle.Exclamation, "Внимание!")
            End Try
        Next

        'выбираем нормативы, которые не привязаны к объектам и не имеют физ. объемов
        Dim findedActRowsNN() As ПланыНормативыRow = CType(fRUP.PlanDS.ПланыНормативы.Select("КодПлана=" & fRUP.MyPlanRow.Код & " and ТипОбъекта is null and КодРаботы is null", "КодВидаРаботыКуда ASC"), ПланыНормативыRow())

        ' Ids of this pass continue after those of the first, so the one-to-one norms always come
        ' before the expanded ones.
        For i As Integer = 0 To findedActRowsNN.Length - 1
            Dim row As ПланыНормативыRow = findedActRowsNN(i)
            Try
                VRName = fRUP.PlanDS.СправочникВидыРабот.FindByКод(row.КодВидаРаботыКуда).Аббревиатура

                ' Each norm becomes six rows with the same name, coefficient and target: the
                ' per-group and Группу2 lecture rows, for the stream and for seminars, keep the
                ' norm's source, while the two seminar control rows for the stream use
                ' ПрочаяРабота. Every field the six read is already read by this first Add, so a
                ' DBNull in one of them stops the norm before any row is added.
                dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Группу, TypeObject.ЛекционныйПоток, VRName, GetValueIsDBNull(row.Количество), row.КодВидаРаботыОткуда, 0, 0, False, 0, row.КодВидаРаботыКуда)
                dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Группу2, TypeObject.ЛекционныйПоток, VRName, GetValueIsDBNull(row.Количество), row.КодВидаРаботыОткуда, 0, 0, False, 0, row.КодВидаРаботыКуда)
                dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Семинары_Нормы_На_Поток, TypeObject.ЛекционныйПоток, VRName, GetValueIsDBNull(row.Количество), HoursType.ПрочаяРабота, 0, 0, False, 0, row.КодВидаРаботыКуда)

                dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Семинары_Нормы_На_Группу, TypeObject.ЛекционныйПоток, VRName, GetValueIsDBNull(row.Количество), HoursType.ПрочаяРабота, 0, 0, False, 0, row.КодВидаРаботыКуда)
                dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Группу, TypeObject.СеминарскоеЗанятие, VRName, GetValueIsDBNull(row.Количество), row.КодВидаРаботыОткуда, 0, 0, False, 0, row.КодВидаРаботыКуда)
                dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, ControlsType.Лекционные_Нормы_На_Группу2, TypeObject.СеминарскоеЗанятие, VRName, GetValueIsDBNull(row.Количество), row.КодВидаРаботыОткуда, 0, 0, False, 0, row.КодВидаРаботыКуда)


            Catch ex As Exception
                ' Same warning as in the first pass; the remaining norms are still processed.
                MsgBox("Норматив плана не учтён: " & ex.Message, MsgBoxStyle.Exclamation, "Внимание!")
            End Try
        Next


    End Sub
#End Region

#End Region

#End Region

End Class
