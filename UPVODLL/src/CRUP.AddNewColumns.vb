' Extends the plan dataset PlanDS with hidden helper columns. It also creates new block rows and
' their indices, and keeps the per-level tables in fModulePlan in step with the plan's work types
' and control types. Most added columns are expression columns that read a parent row through a
' named relation, so those relations must already exist in PlanDS. Within AddNewColumnsInTables,
' some expressions read columns that are themselves added earlier in the same method, so the order
' of the With blocks matters. Each work-type method that adds level columns then calls
' CreateColumnsExpression on the level tables, except the single-type overload, whose caller must
' do that.
Imports SOLBEFEN
Imports SOLBEFEN.Global


Partial Public Class CRUP

    ''' <summary>
    ''' Builds a DataColumn expression that scales the input by 100, converts it to Int32 and
    ''' divides by 100, giving null instead of 0 when the scaled result is zero. The argument is
    ''' pasted into the text twice, so it must be a valid expression fragment; an empty argument
    ''' returns an empty string rather than an expression.
    ''' </summary>
    Public Function GetRoundExpression(ByVal expr As String)
        If expr = "" Then Return ""
        Return "IIf(Convert(IsNull(" + expr + ",0)*100, 'System.Int32')/100=0,null,Convert((" + expr + ")*100, 'System.Int32')/100)"
    End Function

    ''' <summary>
    ''' Adds each helper column only when its name is missing, so repeated calls do not add a column
    ''' twice and do not touch existing columns. Every column gets Hidden mapping. A Parent(...)
    ''' expression yields null for a child row that has no parent row.
    ''' </summary>
    Public Sub AddNewColumnsInTables()
        With PlanDS.ПланыКомпетенции

            If .Columns("КодИзФайла") Is Nothing Then
                AddColumn(PlanDS.ПланыКомпетенции, "КодИзФайла", System.Type.GetType("System.Int32"))
                .Columns("КодИзФайла").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("Шифр") Is Nothing Then
                .Columns.Add("Шифр", System.Type.GetType("System.String"))
                .Columns("Шифр").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("ШифрРодителя") Is Nothing Then
                .Columns.Add("ШифрРодителя", System.Type.GetType("System.String"))
                .Columns("ШифрРодителя").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("НомерРодителя") Is Nothing Then
                .Columns.Add("НомерРодителя", System.Type.GetType("System.Int32"))
                .Columns("НомерРодителя").ColumnMapping = MappingType.Hidden
            End If

            ' Typed as String, so the False default is stored in the column as text.
            If .Columns("IsOrphoError") Is Nothing Then
                .Columns.Add("IsOrphoError", System.Type.GetType("System.String"))
                .Columns("IsOrphoError").DefaultValue = False
                .Columns("IsOrphoError").ColumnMapping = MappingType.Hidden
            End If
        End With

        With PlanDS.ПланыКомпетенцииДисциплины

            If .Columns("ШифрКомпетенции") Is Nothing Then
                AddColumn(PlanDS.ПланыКомпетенцииДисциплины, "ШифрКомпетенции", System.Type.GetType("System.String"))
                ' The next four columns copy values from parent rows through two relations: the
                ' competence through one relation, and the plan part through the other.
                .Columns("ШифрКомпетенции").Expression = "Parent(FK_ПланыКомпетенцииДисциплины_ПланыНовыеКомпетенции).Шифр"
                .Columns("ШифрКомпетенции").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("Наименование") Is Nothing Then
                AddColumn(PlanDS.ПланыКомпетенцииДисциплины, "Наименование", System.Type.GetType("System.String"))
                .Columns("Наименование").Expression = "Parent(FK_ПланыКомпетенцииДисциплины_ПланыНовыеКомпетенции).Наименование"
                .Columns("Наименование").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("Индекс") Is Nothing Then
                AddColumn(PlanDS.ПланыКомпетенцииДисциплины, "Индекс", System.Type.GetType("System.String"))
                .Columns("Индекс").Expression = "Parent(FK_ПланыКомпетенцииДисциплины_ПланыЧасти).ДисциплинаКод"
                .Columns("Индекс").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("Название") Is Nothing Then
                AddColumn(PlanDS.ПланыКомпетенцииДисциплины, "Название", System.Type.GetType("System.String"))
                .Columns("Название").Expression = "Parent(FK_ПланыКомпетенцииДисциплины_ПланыЧасти).Дисциплина"
                .Columns("Название").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("КодБлока") Is Nothing Then
                AddColumn(PlanDS.ПланыКомпетенцииДисциплины, "КодБлока", System.Type.GetType("System.Int32"))
                .Columns("КодБлока").Expression = "Parent(FK_ПланыКомпетенцииДисциплины_ПланыЧасти).КодБлока"
                .Columns("КодБлока").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("ТипОбъекта") Is Nothing Then
                AddColumn(PlanDS.ПланыКомпетенцииДисциплины, "ТипОбъекта", System.Type.GetType("System.Int32"))
                .Columns("ТипОбъекта").Expression = "Parent(FK_ПланыКомпетенцииДисциплины_ПланыЧасти).ТипОбъекта"
                .Columns("ТипОбъекта").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("Порядок") Is Nothing Then
                AddColumn(PlanDS.ПланыКомпетенцииДисциплины, "Порядок", System.Type.GetType("System.Int32"))
                .Columns("Порядок").Expression = "Parent(FK_ПланыКомпетенцииДисциплины_ПланыЧасти).Порядок"
                .Columns("Порядок").ColumnMapping = MappingType.Hidden
            End If
        End With

        ' Copies order, index, name and program code from the parent plan row, so these values
        ' change whenever that row changes.
        With PlanDS.Строки_КомплексныеФК

            If .Columns("Порядок") Is Nothing Then
                AddColumn(PlanDS.Строки_КомплексныеФК, "Порядок", System.Type.GetType("System.Int32"))
                .Columns("Порядок").Expression = "Parent(FK_ПланыСтроки_Строки_КомплексныеФК).Порядок"
                .Columns("Порядок").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("Индекс") Is Nothing Then
                AddColumn(PlanDS.Строки_КомплексныеФК, "Индекс", System.Type.GetType("System.String"))
                .Columns("Индекс").Expression = "Parent(FK_ПланыСтроки_Строки_КомплексныеФК).ДисциплинаКод"
                .Columns("Индекс").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("Наименование") Is Nothing Then
                AddColumn(PlanDS.Строки_КомплексныеФК, "Наименование", System.Type.GetType("System.String"))
                .Columns("Наименование").Expression = "Parent(FK_ПланыСтроки_Строки_КомплексныеФК).Дисциплина"
                .Columns("Наименование").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("КодООП") Is Nothing Then
                AddColumn(PlanDS.Строки_КомплексныеФК, "КодООП", System.Type.GetType("System.Int32"))
                .Columns("КодООП").Expression = "Parent(FK_ПланыСтроки_Строки_КомплексныеФК).КодООП"
                .Columns("КодООП").ColumnMapping = MappingType.Hidden
            End If

            ' IsError is a plain Boolean column, not an expression, so it keeps whatever value the
            ' code sets and starts as False.
            If .Columns("IsError") Is Nothing Then
                AddColumn(PlanDS.Строки_КомплексныеФК, "IsError", System.Type.GetType("System.Boolean"))
                .Columns("IsError").DefaultValue = False
                .Columns("IsError").ColumnMapping = MappingType.Hidden
            End If
        End With

        With PlanDS.ООП
            If .Columns("IsSelect") Is Nothing Then
                AddColumn(PlanDS.ООП, "IsSelect", System.Type.GetType("System.Boolean"))
                .Columns("IsSelect").DefaultValue = False
                .Columns("IsSelect").ColumnMapping = MappingType.Hidden
            End If

            ' Added only for the two SPO flags. The codes EduProgramm.Basic and EduProgramm.Deep
            ' are written into the expression as literals when it is created, and a null
            ' ПрограммаПодготовки counts as 0. Any other code gives an empty string.
            If (EduSPO3p OrElse EduSPO3pp) AndAlso .Columns("Программа") Is Nothing Then
                AddColumn(PlanDS.ООП, "Программа", GetType(String))
                .Columns("Программа").Expression = "IIf(ISNULL(ПрограммаПодготовки, 0) = " & EduProgramm.Basic & ", 'базовая', IIf(ISNULL(ПрограммаПодготовки, 0) = " & EduProgramm.Deep & ", 'углубленная', ''))"
                .Columns("Программа").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("NameSource") Is Nothing Then
                AddColumn(PlanDS.ООП, "NameSource", System.Type.GetType("System.String"))
                ' A null or zero Источник shows 'ФГОС', and any other value shows 'СУОС'.
                .Columns("NameSource").Expression = "IIF(ISNULL(Источник, 0) = 0, 'ФГОС', 'СУОС')"
                .Columns("NameSource").ColumnMapping = MappingType.Hidden
            End If
        End With

        Dim TableProg As New DataTable
        TableProg.Columns.Add("Код", GetType(Integer))
        TableProg.Columns.Add("Значение")
        TableProg.Rows.Add(EduProgramm.Basic, "базовая")
        TableProg.Rows.Add(EduProgramm.Deep, "углубленная")

        ' The later expression columns of this block, and those of ПланыРазбиения, depend on the
        ' columns added here. Setting an expression that names a column that does not exist fails,
        ' so this block must run before them.
        With PlanDS.ПланыНовыеЧасы

            If .Columns("КодРодителя") Is Nothing Then
                AddColumn(PlanDS.ПланыНовыеЧасы, "КодРодителя", System.Type.GetType("System.Int32"))
                .Columns("КодРодителя").Expression = "Parent(FK_ПланыНовыеЧасы_ПланыЧасти).КодРодителя"
                .Columns("КодРодителя").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("ДисциплинаКод") Is Nothing Then
                AddColumn(PlanDS.ПланыНовыеЧасы, "ДисциплинаКод", System.Type.GetType("System.String"))
                .Columns("ДисциплинаКод").Expression = "Parent(FK_ПланыНовыеЧасы_ПланыЧасти).ДисциплинаКод"
                .Columns("ДисциплинаКод").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("Название") Is Nothing Then
                AddColumn(PlanDS.ПланыНовыеЧасы, "Название", System.Type.GetType("System.String"))
                .Columns("Название").Expression = "Parent(FK_ПланыНовыеЧасы_ПланыЧасти).Дисциплина"
                .Columns("Название").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("Name") Is Nothing Then
                AddColumn(PlanDS.ПланыНовыеЧасы, "Name", System.Type.GetType("System.String"))
                ' Reads ДисциплинаКод and Название, which are added just above in this block. For
                ' example, code "Б1.О.01" and name "История" give "Б1.О.01 История".
                .Columns("Name").Expression = "ДисциплинаКод + ' ' + Название"
                .Columns("Name").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("ВидПрактики") Is Nothing Then
                AddColumn(PlanDS.ПланыНовыеЧасы, "ВидПрактики", System.Type.GetType("System.String"))
                .Columns("ВидПрактики").Expression = "Parent(FK_ПланыНовыеЧасы_ПланыЧасти).ВидПрактики"
                .Columns("ВидПрактики").ColumnMapping = MappingType.Hidden
            End If

            ' Трудоемкость is a plain Decimal column with no expression, so it holds only values
            ' written into it directly.
            If .Columns("Трудоемкость") Is Nothing Then
                AddColumn(PlanDS.ПланыНовыеЧасы, "Трудоемкость", GetType(Decimal))
                .Columns("Трудоемкость").ColumnMapping = MappingType.Hidden
            End If
        End With

        With PlanDS.ВидыДеятельности

            If .Columns("Name") Is Nothing Then
                AddColumn(PlanDS.ВидыДеятельности, "Name", System.Type.GetType("System.String"))
                ' The parenthetical is appended only when НаименованиеПоПеречню is non-empty. For
                ' example, Наименование "Сварщик" with НаименованиеПоПеречню "Сварщик ручной
                ' сварки" gives "Сварщик (согласно перечню профессий: Сварщик ручной сварки)", and
                ' a null list name gives just "Сварщик".
                .Columns("Name").Expression = "Наименование + IIf(ISNULL(НаименованиеПоПеречню, '') <> '', ' (согласно перечню профессий: ' + НаименованиеПоПеречню + ')' , '')"
                .Columns("Name").ColumnMapping = MappingType.Hidden
            End If

        End With

        ' The Name column at the end of this block reads the computed Name of ВидыДеятельности.
        ' That is why the ВидыДеятельности block comes first.
        With PlanDS.ПланыВидыДеятельности

            If .Columns("IsSelect") Is Nothing Then
                AddColumn(PlanDS.ПланыВидыДеятельности, "IsSelect", System.Type.GetType("System.Boolean"))
                .Columns("IsSelect").DefaultValue = False
                .Columns("IsSelect").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("Тип") Is Nothing Then
                AddColumn(PlanDS.ПланыВидыДеятельности, "Тип", System.Type.GetType("System.Int32"))
                .Columns("Тип").Expression = "Parent(ВидыДеятельности_ПланыВидыДеятельности).Тип"
                .Columns("Тип").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("TypeName") Is Nothing Then
                AddColumn(PlanDS.ПланыВидыДеятельности, "TypeName", System.Type.GetType("System.String"))
                ' NameVD(True, 1) is evaluated once, here, and its text is embedded as a literal.
                ' Rows with Тип 0 show 'Виды деятельности', and every other Тип shows that fixed
                ' text.
                .Columns("TypeName").Expression = "IIf(Тип=0,  'Виды деятельности', '" & NameVD(True, 1) & "')"
                .Columns("TypeName").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("Наименование") Is Nothing Then
                AddColumn(PlanDS.ПланыВидыДеятельности, "Наименование", System.Type.GetType("System.String"))
                .Columns("Наименование").Expression = "Parent(ВидыДеятельности_ПланыВидыДеятельности).Наименование"
                .Columns("Наименование").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("НаименованиеПоПеречню") Is Nothing Then
                AddColumn(PlanDS.ПланыВидыДеятельности, "НаименованиеПоПеречню", System.Type.GetType("System.String"))
                .Columns("НаименованиеПоПеречню").Expression = "Parent(ВидыДеятельности_ПланыВидыДеятельности).НаименованиеПоПеречню"
                .Columns("НаименованиеПоПеречню").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("Name") Is Nothing Then
                AddColumn(PlanDS.ПланыВидыДеятельности, "Name", System.Type.GetType("System.String"))
                .Columns("Name").Expression = "Parent(ВидыДеятельности_ПланыВидыДеятельности).Name"
                .Columns("Name").ColumnMapping = MappingType.Hidden
            End If
        End With

        ' ВидПрактики, КодРодителя and Название of the parent ПланыНовыеЧасы row are themselves
        ' expression columns added above, so these values pass through two relations.
        With PlanDS.ПланыРазбиения

            If .Columns("ВидПрактики") Is Nothing Then
                AddColumn(PlanDS.ПланыРазбиения, "ВидПрактики", System.Type.GetType("System.String"))
                .Columns("ВидПрактики").Expression = "Parent(FK_ПланыРазбиения_ПланыНовыеЧасы).ВидПрактики"
                .Columns("ВидПрактики").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("КодОбъекта") Is Nothing Then
                AddColumn(PlanDS.ПланыРазбиения, "КодОбъекта", System.Type.GetType("System.Int32"))
                .Columns("КодОбъекта").Expression = "Parent(FK_ПланыРазбиения_ПланыНовыеЧасы).КодОбъекта"
                .Columns("КодОбъекта").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("КодРодителя") Is Nothing Then
                AddColumn(PlanDS.ПланыРазбиения, "КодРодителя", System.Type.GetType("System.Int32"))
                .Columns("КодРодителя").Expression = "Parent(FK_ПланыРазбиения_ПланыНовыеЧасы).КодРодителя"
                .Columns("КодРодителя").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("Название") Is Nothing Then
                AddColumn(PlanDS.ПланыРазбиения, "Название", System.Type.GetType("System.String"))
                .Columns("Название").Expression = "Parent(FK_ПланыРазбиения_ПланыНовыеЧасы).Название"
                .Columns("Название").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("КодВидаРаботы") Is Nothing Then
                AddColumn(PlanDS.ПланыРазбиения, "КодВидаРаботы", System.Type.GetType("System.Int32"))
                .Columns("КодВидаРаботы").Expression = "Parent(FK_ПланыРазбиения_ПланыНовыеЧасы).КодВидаРаботы"
                .Columns("КодВидаРаботы").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("Курс") Is Nothing Then
                AddColumn(PlanDS.ПланыРазбиения, "Курс", System.Type.GetType("System.Int32"))
                .Columns("Курс").Expression = "Parent(FK_ПланыРазбиения_ПланыНовыеЧасы).Курс"
                .Columns("Курс").ColumnMapping = MappingType.Hidden
            End If
            If .Columns("Семестр") Is Nothing Then
                AddColumn(PlanDS.ПланыРазбиения, "Семестр", System.Type.GetType("System.Int32"))
                .Columns("Семестр").Expression = "Parent(FK_ПланыРазбиения_ПланыНовыеЧасы).Семестр"
                .Columns("Семестр").ColumnMapping = MappingType.Hidden
            End If

            ' КоличествоГрупп, Трудоемкость and IsNotEmpty are plain columns, not expressions, so
            ' other code must fill them.
            If .Columns("КоличествоГрупп") Is Nothing Then
                AddColumn(PlanDS.ПланыРазбиения, "КоличествоГрупп", System.Type.GetType("System.Int32"))
                .Columns("КоличествоГрупп").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("Трудоемкость") Is Nothing Then
                AddColumn(PlanDS.ПланыРазбиения, "Трудоемкость", GetType(Decimal))
                .Columns("Трудоемкость").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("IsNotEmpty") Is Nothing Then
                AddColumn(PlanDS.ПланыРазбиения, "IsNotEmpty", System.Type.GetType("System.Boolean"))
                .Columns("IsNotEmpty").DefaultValue = False
                .Columns("IsNotEmpty").ColumnMapping = MappingType.Hidden
            End If
        End With


        With PlanDS.СправочникВидыРабот

            If .Columns("IsSelect") Is Nothing Then
                AddColumn(PlanDS.СправочникВидыРабот, "IsSelect", System.Type.GetType("System.Boolean"))
                .Columns("IsSelect").DefaultValue = False
                .Columns("IsSelect").ColumnMapping = MappingType.Hidden
            End If
        End With

        With PlanDS.СправочникВидыПрактик

            If .Columns("Name") Is Nothing Then
                AddColumn(PlanDS.СправочникВидыПрактик, "Name", GetType(String))

                ' The first matching flag wins: EduSPO_NPO is checked before EduDPO. The codes
                ' DocVid.GEK, DocVid.GIA and VidDeyat.pract are written in as literals, and when
                ' neither flag is set the column just mirrors Наименование.
                Dim sExpr As String = ""
                If EduSPO_NPO Then
                    sExpr = "IIf(Код=" & DocVid.GEK & ", 'Защита выпускной квалификационной работы', IIf(Код=" & DocVid.GIA & ", 'Проведение государственного экзамена', Наименование))"
                ElseIf EduDPO Then
                    sExpr = "IIf(Код=" & VidDeyat.pract & ", 'Практика', Наименование)"
                Else
                    sExpr = "Наименование"
                End If
                .Columns("Name").Expression = sExpr
                .Columns("Name").ColumnMapping = MappingType.Hidden
            End If
        End With

        ' sParamName starts as DBNull for new rows. Организация takes the short name of the parent
        ' branch row.
        With PlanDS.ДолжностныеЛица

            If .Columns("sParamName") Is Nothing Then
                AddColumn(PlanDS.ДолжностныеЛица, "sParamName", System.Type.GetType("System.String"))
                .Columns("sParamName").DefaultValue = DBNull.Value
                .Columns("sParamName").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("Организация") Is Nothing Then
                AddColumn(PlanDS.ДолжностныеЛица, "Организация", System.Type.GetType("System.String"))
                .Columns("Организация").Expression = "Parent(FK_Филиалы_ДолжностныеЛица).Краткое_название"
                .Columns("Организация").ColumnMapping = MappingType.Hidden
            End If

        End With

        With PlanDS.ДолжЛица_Планы

            ' Unlike the String Организация column in ДолжностныеЛица, this one is Int32 and holds
            ' the parent official's КодОрганизации.
            If .Columns("Организация") Is Nothing Then
                AddColumn(PlanDS.ДолжЛица_Планы, "Организация", System.Type.GetType("System.Int32"))
                .Columns("Организация").Expression = "Parent(FK_ДолжностныеЛица_ДолжЛица_Планы).КодОрганизации"
                .Columns("Организация").ColumnMapping = MappingType.Hidden
            End If
        End With

        With PlanDS.Треки

            If .Columns("IsSelect") Is Nothing Then
                AddColumn(PlanDS.Треки, "IsSelect", System.Type.GetType("System.Boolean"))
                .Columns("IsSelect").DefaultValue = False
                .Columns("IsSelect").ColumnMapping = MappingType.Hidden
            End If

            If .Columns("IsEnable") Is Nothing Then
                AddColumn(PlanDS.Треки, "IsEnable", System.Type.GetType("System.Boolean"))
                ' IsEnable defaults to True, while IsSelect defaults to False, so a new track
                ' starts enabled but not selected.
                .Columns("IsEnable").DefaultValue = True
                .Columns("IsEnable").ColumnMapping = MappingType.Hidden
            End If

        End With

        With PlanDS.Кафедры

            If .Columns("WithFakulAbbr") Is Nothing Then
                AddColumn(PlanDS.Кафедры, "WithFakulAbbr", System.Type.GetType("System.String"))
                ' Adds the faculty abbreviation only when the parent faculty's Сокращение is
                ' non-empty. For example, Сокращение "ФИТ" and Название "Кафедра ИС" give "ФИТ:
                ' Кафедра ИС", and a missing faculty or empty abbreviation leaves just Название.
                .Columns("WithFakulAbbr").Expression = "IIf(ISNULL(Parent(FK_Факультеты_Кафедры).Сокращение,'')<>'', Parent(FK_Факультеты_Кафедры).Сокращение + ': ' +  Название, Название)"
                .Columns("WithFakulAbbr").ColumnMapping = MappingType.Hidden
            End If

            ' NumOrder and DateOrder exist only when flagMELRADEX was set at call time. Setting it
            ' later adds nothing until this method runs again.
            If flagMELRADEX Then

                If .Columns("NumOrder") Is Nothing Then
                    AddColumn(PlanDS.Кафедры, "NumOrder", System.Type.GetType("System.String"))
                    .Columns("NumOrder").ColumnMapping = MappingType.Hidden
                End If

                If .Columns("DateOrder") Is Nothing Then
                    AddColumn(PlanDS.Кафедры, "DateOrder", System.Type.GetType("System.DateTime"))
                    .Columns("DateOrder").ColumnMapping = MappingType.Hidden
                End If

            End If

        End With

    End Sub


    ''' <summary>
    ''' Creates a ПланыЦиклы row, fills it and adds it to the table before returning it. Each
    ''' reference is looked up by primary key, and the found row's Код is copied only when the
    ''' lookup succeeds. An unknown parent, plan, program, block type or object type therefore
    ''' leaves that field at its column default, with no error.
    ''' </summary>
    Public Function AddNewBlock(ByVal vIDParent As Integer, ByVal vIDPlan As Integer, ByVal vIDoop As Integer, ByVal vTypeBlock As Integer, ByVal vTypeObject As Integer, ByVal vIsFacult As Boolean, ByVal vIndex As String, ByVal vName As String, Optional ByVal vOldCode As Integer = 0, Optional ByVal vIsPhizk As Boolean = False) As DataRow
        Dim dr As DataRow = PlanDS.ПланыЦиклы.NewRow
        ' Rows.Find needs a primary key on each of these tables.
        Dim dtBlock As DataRow = PlanDS.ПланыЦиклы.Rows.Find(vIDParent)
        Dim dtPlan As DataRow = PlanDS.Планы.Rows.Find(vIDPlan)
        Dim dtOOP As DataRow = PlanDS.ООП.Rows.Find(vIDoop)
        Dim drF As DataRow = PlanDS.СправочникТипБлока.Rows.Find(vTypeBlock)
        Dim drTO As DataRow = PlanDS.СправочникТипОбъекта.Rows.Find(vTypeObject)

        If Not dtBlock Is Nothing Then
            dr("КодРодителя") = dtBlock("Код")
        End If
        If Not dtPlan Is Nothing Then
            dr("КодПлана") = dtPlan("Код")
        End If
        If Not dtOOP Is Nothing Then
            dr("КодООП") = dtOOP("Код")
        End If
        If Not drF Is Nothing Then
            dr("ТипБлока") = drF("Код")
        End If
        If Not drTO Is Nothing Then
            dr("ТипОбъекта") = drTO("Код")
        End If
        ' The flags, index and name are written as given, with no lookup or checks.
        dr("Факультативы") = vIsFacult
        dr("Физкультура") = vIsPhizk
        dr("Идентификатор") = vIndex
        dr("Цикл") = vName
        dr("СтарыйКод") = Main.SetValueIsDBNull(vOldCode)
        ' Adding the row applies the table's constraints, so a duplicate key or constraint
        ' violation surfaces here.
        PlanDS.ПланыЦиклы.Rows.Add(dr)
        Return dr
    End Function

    ''' <summary>
    ''' With EduAssist set, maps the fixed block codes 1, 104, 105, 5 and 9 to fixed indices, and
    ''' any other code gives an empty string. Otherwise vCode is ignored and the index is "Б" plus
    ''' one more than the number of top-level, non-optional blocks already in the plan.
    ''' </summary>
    Public ReadOnly Property NewIndexBlock(ByVal vIDPlan As Integer, Optional ByVal vCode As Integer = 0) As String
        Get
            Dim intCount As Integer
            Dim vRes As String = ""
            If EduAssist Then
                Select Case vCode
                    Case 1
                        vRes = "ОД.АС"
                    Case 104
                        vRes = "ОД.БЧ"
                    Case 105
                        vRes = "ОД.ВЧ"
                    Case 5
                        vRes = "П"
                    Case 9
                        vRes = "ГИА"
                End Select
            Else
                ' Top level means a null or zero КодРодителя. For example, a plan with three such
                ' blocks where Факультативы is false gives Count 3 and index "Б4", and a plan with
                ' none gives "Б1". vIDPlan is concatenated straight into the filter text.
                intCount = CInt(PlanDS.ПланыЦиклы.Compute("Count(Код)", "КодПлана=" & vIDPlan & " and IsNull(КодРодителя,0)=0 and Факультативы=false"))
                vRes = "Б" & (intCount + 1).ToString
            End If

            Return vRes
        End Get
    End Property

    ''' <summary>
    ''' Handles every work type in Plan.CollVZ that is either not yet recorded in Plan.TableVZ or
    ''' whose record has IsChange set. For each level table 1 to CountLevel it adds that type's
    ''' columns and then calls RemoveColVZInTable. Only after every type is processed are the level
    ''' expressions rebuilt once per table.
    ''' </summary>
    Public Sub AddColumnVZ()
        Dim vVZ As cVidZan
        For Each vVZ In Plan.CollVZ
            ' OrElse stops at a missing row, so the IsChange read runs only when Find returned a
            ' row.
            If Plan.TableVZ.Rows.Find(vVZ.ID) Is Nothing OrElse CBool(Plan.TableVZ.Rows.Find(vVZ.ID)("IsChange")) = True Then
                For i As Integer = 1 To CountLevel
                    AddColVZInTable(fModulePlan.Item(i), vVZ)
                    RemoveColVZInTable(fModulePlan.Item(i))
                Next
                ' Records a newly seen work type so later calls skip it unless its IsChange is
                ' set. IsChange itself is not cleared here.
                If Plan.TableVZ.Rows.Find(vVZ.ID) Is Nothing Then
                    Dim vNewRowVZ As DataRow = Plan.TableVZ.NewRow
                    vNewRowVZ("IdVZ") = vVZ.ID
                    Plan.TableVZ.Rows.Add(vNewRowVZ)
                End If
            End If
        Next
        ' Rebuilt after all additions so that expressions can refer to every work-type column now
        ' present.
        For i As Integer = 1 To CountLevel
            CreateColumnsExpression(fModulePlan.Item(i))
        Next
    End Sub

    ''' <summary>
    ''' Works on one table without adding any work-type columns: it calls RemoveColVZInTable and
    ''' then rebuilds that table's expressions.
    ''' </summary>
    Public Sub AddColumnVZ(ByRef vDTable As System.Data.DataTable)
        RemoveColVZInTable(vDTable)
        CreateColumnsExpression(vDTable)

    End Sub


    ''' <summary>
    ''' Adds the columns of one work type to every level table but does not rebuild expressions.
    ''' Callers must follow with CreateColumnsExpression, as UpdateColumnVZ does.
    ''' </summary>
    Public Sub AddColumnVZ(ByVal vz As cVidZan)
        For i As Integer = 1 To CountLevel
            AddColVZInTable(fModulePlan.Item(i), vz)
        Next
    End Sub


    ''' <summary>
    ''' Uses the level-1 table as the reference: a work type is added to all levels when its base
    ''' column or any variant column its flags call for is missing there. For example, AttrH "Лек"
    ''' with InAudN set and no "ЛекВНед1" column triggers an add. Work type 107 is always skipped.
    ''' </summary>
    Public Sub UpdateColumnVZ()
        Dim bIsAdd As Boolean = False
        For Each vVZ As cVidZan In Plan.CollVZ
            If vVZ.ID <> 107 Then
                If fModulePlan.Item(1).Columns(vVZ.AttrH & "1") Is Nothing OrElse (vVZ.InAudN AndAlso fModulePlan.Item(1).Columns(vVZ.AttrH & "ВНед1") Is Nothing) OrElse (vVZ.HasInter AndAlso fModulePlan.Item(1).Columns(vVZ.AttrH & "Inter1") Is Nothing) OrElse (vVZ.HasDistH AndAlso fModulePlan.Item(1).Columns(vVZ.AttrH & "Dist1") Is Nothing) OrElse (vVZ.HasPrPreparing AndAlso fModulePlan.Item(1).Columns(vVZ.AttrH & "PrPreparing1") Is Nothing) Then
                    AddColumnVZ(vVZ)
                    bIsAdd = True
                End If
            End If
        Next
        ' Expressions and ModulPlan.ColumnsVZColl are refreshed only when at least one work type
        ' was added, so a call that finds nothing missing changes nothing.
        If bIsAdd Then
            For i As Integer = 1 To CountLevel
                CreateColumnsExpression(fModulePlan.Item(i))
            Next
            ModulPlan.ColumnsVZColl = Main.GetColumnVZColl(Plan)
        End If
    End Sub

    ''' <summary>
    ''' Adds a String column named by ExtShortName, plus a Boolean companion ending in "P", to every
    ''' level for each control type missing from level 1. It then removes the columns of controls in
    ''' Plan.TableCtrl that Plan no longer resolves, and finally refreshes
    ''' ModulPlan.ColumnsCntrColl.
    ''' </summary>
    Public Sub UpdateColumnCtrl()
        Dim Row As DataRow
        Dim drCtrl As dsSOLBEFEN.СправочникВидыРаботRow
        ' Plan.FillCollCtrl runs first, before the loop over Plan.ControlsColl.
        Plan.FillCollCtrl()
        For Each Ctrl As CControlType In Plan.ControlsColl
            If fModulePlan.Item(1).Columns(Ctrl.ExtShortName) Is Nothing Then
                For i As Integer = 1 To CountLevel
                    AddColumn(fModulePlan.Item(i), Ctrl.ExtShortName, System.Type.GetType("System.String"))
                    ' New cells start as DBNull in the text column and False in its "P" companion.
                    fModulePlan.Item(i).Columns(Ctrl.ExtShortName).DefaultValue = DBNull.Value
                    AddColumn(fModulePlan.Item(i), Ctrl.ExtShortName + "P", System.Type.GetType("System.Boolean"))
                    fModulePlan.Item(i).Columns(Ctrl.ExtShortName + "P").DefaultValue = False
                Next
            End If
        Next

        For Each Row In Plan.TableCtrl.Rows

            ' A control id from TableCtrl that Plan's indexer does not return is treated as
            ' removed. Its column names are taken from Аббревиатура in СправочникВидыРабот rather
            ' than from ExtShortName.
            If Plan(CInt(Row("IdCtrl"))) Is Nothing Then
                drCtrl = PlanDS.СправочникВидыРабот.FindByКод(CInt(Row("IdCtrl")))
                For i As Integer = 1 To CountLevel
                    ' Each removal is checked per level, so a level that lacks the column is
                    ' skipped instead of failing.
                    If Not fModulePlan.Item(i).Columns(drCtrl("Аббревиатура")) Is Nothing Then
                        fModulePlan.Item(i).Columns.Remove(drCtrl("Аббревиатура"))
                    End If
                    If Not fModulePlan.Item(i).Columns(drCtrl("Аббревиатура") & "P") Is Nothing Then
                        fModulePlan.Item(i).Columns.Remove(drCtrl("Аббревиатура") & "P")
                    End If
                Next
            End If
        Next
        ' Unlike the work-type refresh, this runs on every call, after both additions and
        ' removals.
        ModulPlan.ColumnsCntrColl = Main.GetColumnCntrColl(Plan)
    End Sub

End Class
