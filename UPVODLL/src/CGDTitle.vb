' Loads the current plan's title-page data into the editing controls of the main form, and prints
' that title page through either a FastReport template or a FlexCell grid template. The members
' reach the plan, its dataset and the form through the parent designer held in PDes, so the
' constructor needs a designer whose Form and RUP are already set. FillDataGlobal drives the
' screen side: it fills the fields, then calls FillSrokO, FillVD, FillPS and FillSings, and
' finally FillParamData. Print hands off to NewPrint or OldPrint. Both read the same plan row,
' official links and standards tables. Page or print settings chosen in a preview are kept in PS
' or FRPS for the next run.
Imports SOLBEFEN.dsSOLBEFEN
Imports FlexCell.Grid
Imports FlexCell
Imports System.Drawing

''' <summary>
''' One title-page editor. It reads and writes controls on the designer's form and builds printed
''' title pages. It keeps no plan data of its own: only the designer link and the print settings
''' saved after a preview.
''' </summary>
Public Class CGDTitle
    ''' <summary>Views of the title page that open a dialog (frnMain.EditPersons: the signatures).</summary>
    Public Enum emvTitleView
        tvTitleSigns = 1
    End Enum
#Region "Поля"
    ''' <summary>
    ''' Parent designer, set in the constructor and cleared by Dispose. DesRup, RUP, Title and Form
    ''' all read through it, so after Dispose they fail with a null reference.
    ''' </summary>
    Private PDes As CGD_RUP = Nothing
    ''' <summary>
    ''' Page setup of the FlexCell grid, captured after an OldPrint preview. While it is Nothing,
    ''' OldPrint applies its own margins and zoom. Once set, its properties are copied onto each new
    ''' grid, and only the black-and-white and vertical-centring switches are recomputed.
    ''' </summary>
    Public PS As PageSetup = Nothing
    ''' <summary>
    ''' FastReport print settings taken from the last NewPrint preview. Later reports receive them
    ''' through Assign before output, so printer choices made in a preview carry over to the next
    ''' print or preview.
    ''' </summary>
    Public FRPS As FastReport.PrintSettings = Nothing
    Public FRPST As FastReport.PrintSettings = Nothing
#End Region
#Region "Свойства"
    Public ReadOnly Property DesRup() As CGD_RUP
        Get
            Return PDes
        End Get
    End Property

    Public ReadOnly Property RUP() As CRUP
        Get
            Return PDes.RUP
        End Get
    End Property

    ''' <summary>
    ''' Resolved on every access through PDes and RUP, so it always reflects the title object that
    ''' the plan holds at that moment, and it needs both to be non-Nothing.
    ''' </summary>
    Public ReadOnly Property Title() As CTitle
        Get
            Return RUP.Title
        End Get
    End Property

    Public ReadOnly Property Form() As frnMain
        Get
            Return PDes.Form
        End Get
    End Property

#End Region
#Region "Реализация методов"
    ''' <summary>
    ''' Only stores the designer reference it is given. It then hides the second specialty-code box
    ''' for plans flagged flagNewPlanWithMod, and caps the title editor at the MaxLength of the
    ''' Планы.Титул column so a typed title cannot exceed what the column accepts.
    ''' </summary>
    Sub New(ByRef parent_designer As CGD_RUP)
        Me.PDes = parent_designer
        With Form
            If RUP.flagNewPlanWithMod = True Then .txtSpecCode2.Visible = False
            .mSpecNameEdit.Properties.MaxLength = RUP.PlanDS.Планы.Columns("Титул").MaxLength
        End With
    End Sub

    ''' <summary>
    ''' Drops only the designer reference. The form controls and datasets are left as they are, and
    ''' any later call that reads RUP, Title or Form will throw.
    ''' </summary>
    Sub Dispose()
        Me.PDes = Nothing
    End Sub

    ''' <summary>
    ''' Заполнение данных в элементы управления
    ''' </summary>
    ''' <remarks>
    ''' Внутренняя функция редактора.
    ''' </remarks>
    Sub FillDataGlobal()
        ' Without a current plan row nothing is filled, and every control keeps whatever it showed
        ' before.
        If RUP.MyPlanRow Is Nothing Then Exit Sub
        With Form
            Try
                ' The profile box shows КодАктивногоООП only when it is non-zero and differs from
                ' КодООП; otherwise it shows DBNull. Example: active 15 with КодООП 10 gives 15,
                ' while active 10 with КодООП 10 gives DBNull. A failure in any of the lookups
                ' also leaves DBNull.
                .BarEditItemProfil.EditValue = If(GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) <> GetValueIsDBNull(RUP.MyPlanRow("КодООП")) And GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")) <> 0, GetValueIsDBNull(RUP.MyPlanRow("КодАктивногоООП")), DBNull.Value)
            Catch ex As Exception
                .BarEditItemProfil.EditValue = DBNull.Value
            End Try
            ' Each lookup editor gets its own Try block. A missing column or a value the editor
            ' rejects then blanks only that editor, and the rest of the title still fills.
            Try
                .lookMainInstitute.EditValue = RUP.MyPlanRow("КодОрганизации")
            Catch ex As Exception
                .lookMainInstitute.EditValue = DBNull.Value
            End Try

            Try
                .InstituteNameEdit.EditValue = RUP.MyPlanRow("КодПодразделения")
            Catch ex As Exception
                .InstituteNameEdit.EditValue = DBNull.Value
            End Try

            Dim pfk() As SOLBEFEN.dsSOLBEFEN.ФакультетыRow
            pfk = RUP.PlanDS.Факультеты.Select

            Try
                ' When profile links exist and an active OOP is set, the faculty comes from the
                ' ПланыПрофили rows for that OOP. With several matches the last one wins; with
                ' none, the editor keeps its earlier value. In all other cases the plan row's own
                ' КодФакультета is used.
                If RUP.PlanDS.ПланыПрофили.Rows.Count > 0 AndAlso RUP.MyPlanRow.IsКодАктивногоООПNull = False Then
                    Dim r() As DataRow = RUP.PlanDS.ПланыПрофили.Select("КодООП = " & RUP.MyPlanRow.КодАктивногоООП)
                    For Each ro As ПланыПрофилиRow In r
                        .FacultyEdit.EditValue = ro.Item("КодФакультета")
                    Next
                Else
                    .FacultyEdit.EditValue = RUP.MyPlanRow("КодФакультета")
                End If
            Catch ex As Exception
                .FacultyEdit.EditValue = DBNull.Value
            End Try

            Try
                ' Same rule as the faculty above. Here the department comes from КодПодразделения
                ' of the matching profile row, and the fallback is the plan's КодПрофКафедры.
                If RUP.PlanDS.ПланыПрофили.Rows.Count > 0 AndAlso RUP.MyPlanRow.IsКодАктивногоООПNull = False Then
                    Dim r() As DataRow = RUP.PlanDS.ПланыПрофили.Select("КодООП = " & RUP.MyPlanRow.КодАктивногоООП)
                    For Each ro As ПланыПрофилиRow In r
                        .CodeKafEdit.EditValue = ro.Item("КодПодразделения")
                    Next
                Else
                    .CodeKafEdit.EditValue = RUP.MyPlanRow("КодПрофКафедры")
                End If
            Catch ex As Exception
                .CodeKafEdit.EditValue = DBNull.Value
            End Try
            Try
                .FormTypeEdit.EditValue = RUP.MyPlanRow("КодФормыОбучения")
            Catch ex As Exception
                .FormTypeEdit.EditValue = DBNull.Value
            End Try
            Try
                .SpecCodeEdit.EditValue = RUP.MyPlanRow("КодООП")
            Catch ex As Exception
                .SpecCodeEdit.EditValue = DBNull.Value
            End Try
            Dim tpp() As SOLBEFEN.dsSOLBEFEN.ПрограммаПодготовкиRow
            tpp = RUP.PlanDS.ПрограммаПодготовки.Select()
            Try
                .ProgramEdit.EditValue = RUP.MyPlanRow("КодПрограммы")
            Catch ex As Exception
                .ProgramEdit.EditValue = DBNull.Value
            End Try
            ' The program label and editor are shown or hidden together. They appear only for
            ' plans that are not EduNPO and whose parameter row has FlagShowProgrammInTitle set.
            .lblProgram.Visible = RUP.EduNPO = False AndAlso GetValueIsDBNull(RUP.PlanParamRow("FlagShowProgrammInTitle"))
            .ProgramEdit.Visible = RUP.EduNPO = False AndAlso GetValueIsDBNull(RUP.PlanParamRow("FlagShowProgrammInTitle"))

            'Обучение
            Try
                .BaseEdit.EditValue = RUP.MyPlanRow("КодБазы")
            Catch ex As Exception
                .BaseEdit.EditValue = DBNull.Value
            End Try

            ' The checkbox is set only when Индивидуальный is not null, and a value of 1 checks
            ' it. A checked plan makes txtFIO visible, but the box is not hidden here when the
            ' plan is unchecked.
            If RUP.MyPlanRow.IsИндивидуальныйNull = False Then .chkIndividPlan.Checked = RUP.MyPlanRow.Индивидуальный = 1

            If .chkIndividPlan.Checked Then .txtFIO.Visible = True

            ' A stored ФИО is used as it is. Otherwise, when a surname or first name exists, the
            ' name parts are joined with single spaces, trimmed and written back into the plan
            ' row, so just opening the title changes the row. Example: surname "A", name "B" and
            ' no patronymic give "A B " and, after Trim, "A B".
            If RUP.MyPlanRow.IsФИОNull = False Then
                .txtFIO.EditValue = RUP.MyPlanRow("ФИО")
            Else

                If GetStrValueIsDBNull(RUP.MyPlanRow("ФамилияСтуд")) <> "" OrElse GetStrValueIsDBNull(RUP.MyPlanRow("ИмяСтуд")) <> "" Then
                    RUP.MyPlanRow.ФИО = If(GetStrValueIsDBNull(RUP.MyPlanRow("ФамилияСтуд")) <> "", GetStrValueIsDBNull(RUP.MyPlanRow("ФамилияСтуд")) & " ", "") & If(GetStrValueIsDBNull(RUP.MyPlanRow("ИмяСтуд")) <> "", GetStrValueIsDBNull(RUP.MyPlanRow("ИмяСтуд")) & " ", "") & If(GetStrValueIsDBNull(RUP.MyPlanRow("ОтчествоСтуд")) <> "", GetStrValueIsDBNull(RUP.MyPlanRow("ОтчествоСтуд")), "")
                    RUP.MyPlanRow.ФИО = Trim(RUP.MyPlanRow.ФИО)
                    .txtFIO.EditValue = RUP.MyPlanRow("ФИО")
                End If
            End If

            'Заголовок
            If RUP.MyPlanRow.IsТитулNull = False Then .mSpecNameEdit.EditValue = RUP.MyPlanRow.Титул
            If RUP.MyPlanRow.IsСокращённоеNull = False Then .CheckBoxReducedSO.Checked = RUP.MyPlanRow.Сокращённое
            'Год начала подготовки
            If RUP.MyPlanRow.IsГодНачалаПодготовкиNull = False Then
                ' The year fields are reset to DBNull when the row has no value. The title,
                ' military and qualification fields below behave differently: a null column leaves
                ' whatever the editor showed before.
                .txtYearBeginEdit.EditValue = RUP.MyPlanRow.ГодНачалаПодготовки
            Else
                .txtYearBeginEdit.EditValue = DBNull.Value
            End If

            If RUP.MyPlanRow.IsУчебныйГодNull = False Then
                .txtUchYearEdit.EditValue = RUP.MyPlanRow.УчебныйГод
            Else
                .txtUchYearEdit.EditValue = DBNull.Value
            End If
            'Специальность
            If RUP.MyPlanRow.IsТитулNull = False Then
                .mSpecNameEdit.EditValue = RUP.MyPlanRow.Титул
            End If

            ' The three military fields (specialty, specialisation, purpose) are copied only when
            ' present; a null leaves the editor unchanged.
            If RUP.MyPlanRow.IsВоеннаяСпециальностьNull = False Then
                .meMilSpec.EditValue = RUP.MyPlanRow.ВоеннаяСпециальность
            End If

            If RUP.MyPlanRow.IsСпециализацияNull = False Then
                .meMilSpecialisation.EditValue = RUP.MyPlanRow.Специализация
            End If

            If RUP.MyPlanRow.IsПредназначениеNull = False Then
                .meMilPrednaz.EditValue = RUP.MyPlanRow.Предназначение
            End If

            If RUP.MyPlanRow.IsКвалификацияNull = False Then .QualifEdit.EditValue = RUP.MyPlanRow.Квалификация

            If RUP.MyPlanRow.IsНомерФГОСNull = False Then .txtOSTRegNumEdit.EditValue = RUP.MyPlanRow.НомерФГОС
            If RUP.MyPlanRow.IsДатаГОСаNull = False Then
                .OSTDateEdit.EditValue = RUP.MyPlanRow.ДатаГОСа
            End If
            If RUP.MyPlanRow.IsНомПротокСоветаNull = False Then .txtRatifProtokolEdit.EditValue = RUP.MyPlanRow.НомПротокСовета
            ' A ДатаУтверСоветом equal to Date.MinValue counts as "no date" and is shown as DBNull
            ' rather than as a real date.
            If RUP.MyPlanRow.IsДатаУтверСоветомNull = False Then .RatifDateEdit.EditValue = If(RUP.MyPlanRow.ДатаУтверСоветом = Date.MinValue, DBNull.Value, RUP.MyPlanRow.ДатаУтверСоветом)
            ' The change-protocol number and date are loaded only under the MELRADEX flag. For
            ' other plans those editors are not touched.
            If RUP.flagMELRADEX = True Then
                If RUP.MyPlanRow.IsНомПротокСоветаИзмNull = False Then .txtRatifProtokolChangeEdit.EditValue = RUP.MyPlanRow.НомПротокСоветаИзм
                If RUP.MyPlanRow.IsДатаУтверСоветомИзмNull = False Then .RatifChangeDateEdit.EditValue = If(RUP.MyPlanRow.ДатаУтверСоветомИзм = Date.MinValue, DBNull.Value, RUP.MyPlanRow.ДатаУтверСоветомИзм)
            End If

            ' The term of study, specialty caption and second code are computed by the Title
            ' object rather than read from plan columns.
            FillSrokO(RUP.MyPlanRow)
            .lblSpecCode.Text = Title.SpecCaption
            .txtSpecCode2.Text = Title.SpecCode2


            ' The SOO profile is copied only when the text is non-empty, so a blank column keeps
            ' the combo's current value.
            If GetStrValueIsDBNull(RUP.MyPlanRow("SOOProfile")) <> "" Then .cmbSOOProfile.EditValue = RUP.MyPlanRow.SOOProfile

            ' For plans other than EduAsp whose parameter TypeNameEduType is 1, the free-text
            ' EduTypeName from the plan row is shown instead of a computed type name.
            If RUP.EduAsp = False Then
                If GetValueIsDBNull(RUP.PlanParamRow("TypeNameEduType")) = 1 Then
                    .txtEduTypeNew.Text = GetStrValueIsDBNull(RUP.MyPlanRow("EduTypeName"))

                End If
            End If


            ' The tabs are refreshed after the fields, in this order: activities, professional
            ' standards, then signatures. FillParamData runs after the With block and sets
            ' lookMainInstitute a second time, together with the parameter-dependent texts.
            FillVD()

            FillPS()

            FillSings()
        End With
        FillParamData()
    End Sub ' FillDataGlobal()

    ''' <summary>
    ''' Получение таблицы связи планов с видами деятельности. Учитывает код профиля.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetПланыВидыДеятельности() As DataView
        ' Returns a new DataView each call. With no plan row the view is left unfiltered and shows
        ' the rows of every plan in the table.
        Dim dv As New DataView(RUP.PlanDS.ПланыВидыДеятельности)
        If RUP.MyPlanRow IsNot Nothing Then
            ' The filter uses the active OOP when it is set, otherwise КодООП. Example: with
            ' КодАктивногоООП null and КодООП 7, the RowFilter becomes "([КодООП]=7)".
            dv.RowFilter = "([КодООП]=" & If(IsDBNull(RUP.MyPlanRow("КодАктивногоООП")), GetValueIsDBNull(RUP.MyPlanRow("КодООП")), RUP.MyPlanRow("КодАктивногоООП")) & ")"
        End If

        Return dv
    End Function

    ''' <summary>
    ''' Заполнение вкладки "Вид профессиональной деятельности"
    ''' </summary>
    ''' <remarks></remarks>
    Sub FillVD()
        ' needToUpdateTitleVD asks for the plan's activity rows to be rebuilt by
        ' ModulPlan.FillVDforPlan. Clearing the flag afterwards makes the rebuild happen once,
        ' instead of on every fill.
        If RUP.needToUpdateTitleVD = True Then
            RUP.ModulPlan.FillVDforPlan()
            RUP.needToUpdateTitleVD = False
        End If
        ' The grid is bound to a freshly filtered view each time, so it follows the current OOP
        ' even after that OOP changes.
        Form.gcVD.DataSource = Me.GetПланыВидыДеятельности()
        With Form
            ' Grouping by TypeName is turned on only when some row of the whole table has Тип=1,
            ' not just the filtered rows, and never for EduSPO3p or EduSPO3pp plans. In that case
            ' groups are expanded, the link caption is refreshed from NameVD and the grid gets a
            ' fixed height of 200.
            If RUP.PlanDS.ПланыВидыДеятельности.Select("Тип=1").Length > 0 AndAlso RUP.EduSPO3p = False AndAlso RUP.EduSPO3pp = False Then ' Есть ДПП 
                'вид деятельности 
                .gvVD.Columns("TypeName").GroupIndex = 0
                .gvVD.Columns("TypeName").GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.Value
                .gvVD.ExpandAllGroups()

                .linkVD.Text = "            " + RUP.NameVD(False, 0)
                .gcVD.Height = 200
            End If
        End With
    End Sub

    ''' <summary>
    ''' Заполнение вкладки "Профессиональные стандарты"
    ''' </summary>
    ''' <remarks></remarks>
    Sub FillPS()
        ' GetInForPS fills both filters by reference. FilterOOP selects the groups, and
        ' FilterGroupPS selects the standards. The standards filter is later joined with "AND
        ' КодГруппы ...", so it has to be a complete boolean expression on its own.
        Dim FilterOOP As String = ""
        Dim FilterGroupPS As String = ""
        Title.GetInForPS(FilterOOP, FilterGroupPS)

        ' ClearNodes drops the previous tree. BeginUpdate and BeginUnboundLoad batch the rebuild,
        ' and each is closed by its matching End call after the loops.
        Form.tListPS.BeginUpdate()
        Form.tListPS.ClearNodes()
        Form.tListPS.BeginUnboundLoad()
        Dim pn As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        Dim agn As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        ' Groups become root nodes sorted by КодГруппы, each tagged with its row, and get child
        ' nodes for their standards. Standards without a group are added afterwards as root nodes,
        ' because agn stays Nothing.
        For Each dr As псГруппыRow In RUP.PlanDS.псГруппы.Select(FilterOOP, "КодГруппы ASC")
            pn = Form.tListPS.AppendNode(New Object() {dr.КодГруппы, dr.Группа, "", ""}, agn)
            pn.Tag = dr
            For Each drStand As псСтандартыRow In RUP.PlanDS.псСтандарты.Select(FilterGroupPS & " AND КодГруппы = " & dr.Код)
                ' The order column reads "№ <number> от <date> г." and the registration column
                ' reads "<date> г. № <number>". Both dates are shortened by GetShortDate.
                Form.tListPS.AppendNode(New Object() {drStand.НомерВГруппе, drStand.НаименованиеСтандарта, "№ " & drStand("ПриказНомер").ToString & " от " & GetShortDate(drStand("ПриказДата")) & " г.", GetShortDate(drStand("МинюстДата")) & " г. № " & drStand("МинюстНомер").ToString}, pn)
            Next
        Next
        For Each dr As псСтандартыRow In RUP.PlanDS.псСтандарты.Select(FilterGroupPS & " AND КодГруппы is null", "НомерВГруппе ASC")
            pn = Form.tListPS.AppendNode(New Object() {dr.НомерВГруппе, dr.НаименованиеСтандарта, "№ " & dr("ПриказНомер").ToString & " от " & GetShortDate(dr("ПриказДата")) & " г.", GetShortDate(dr("МинюстДата")) & " г. № " & dr("МинюстНомер").ToString}, agn)
        Next
        Form.tListPS.EndUnboundLoad()
        Form.tListPS.EndUpdate()
        Form.tListPS.ExpandAll()
        Form.tListPS.MoveFirst()
    End Sub

    Sub FillSings()  'Подписывание
        ' Shows only this plan's links whose Тип is 0 or null and which pass the OOP filter. The
        ' sort adds Организация only when that column exists, and within each group rows are
        ' ordered by descending Утвердил.
        Dim dv As New DataView(RUP.PlanDS.ДолжЛица_Планы, "([КодПлана]=" & RUP.MyPlanRow("Код") & " AND IsNull(Тип,0)=0 AND " & RUP.DefFilterOOPCode("КодООП", 0) & ")", "КодПлана ASC, " & If(RUP.PlanDS.ДолжЛица_Планы.Columns.Contains("Организация"), "Организация ASC, ", "") & "Утвердил DESC", DataViewRowState.CurrentRows)

        Dim _dr As DataRow = RUP.MyPlanRow

        Form.GridControlSigns.DataSource = dv
    End Sub


    Sub FillSrokO(vRowPlan As DataRow)
        With Form

            ' An empty term is replaced by the pattern "#г ##м" drawn in white, keeping a format
            ' hint without it standing out. A real value is drawn in black.
            .txtSrokO.Text = Title.SrokO(False)
            .txtSrokO.ForeColor = If(.txtSrokO.Text = "", Color.White, Color.Black)
            .txtSrokO.Text = If(.txtSrokO.Text = "", "#г ##м", .txtSrokO.Text)

        End With

    End Sub


    Sub ParamEdit(Optional PKey As String = "")
        ' The dialog works on the plan's parameter manager, and a non-empty PKey preselects that
        ' parameter. Only an OK result refreshes the title texts; the dialog is disposed in either
        ' case.
        Dim D As DialogSettings = New DialogSettings(RUP.ParamMng)
        If PKey <> "" Then
            D.SelectParam(PKey)
        End If
        If D.ShowDialog = Windows.Forms.DialogResult.OK Then FillParamData()
        D.Dispose()
    End Sub

    Sub FillParamData()
        With Form
            ' RUPText and WhoRatif depend on the parameters, which is why ParamEdit calls this
            ' method after the dialog is confirmed.
            .LabelUPNameAsDoc.Text = Title.RUPText
            .txtRatif.Text = Title.WhoRatif
            Try
                .lookMainInstitute.EditValue = RUP.MyPlanRow("КодОрганизации")
            Catch ex As Exception
                .lookMainInstitute.EditValue = DBNull.Value
            End Try

        End With
    End Sub

    ''' <summary>
    ''' Takes the FastReport path when template editing is on or for MELRADEX, and the FlexCell grid path
    ''' otherwise. typeTitle reaches only the FastReport path. CopyT: 0 means preview or print, 1
    ''' Excel, 2 PDF.
    ''' </summary>
    Sub Print(Optional flagPreview As Boolean = True, Optional CopyT As Integer = 0, Optional fileSheetName As String = "", Optional typeTitle As Integer = 0)
        Dim EduOrd_Int As Boolean = RUP.EduOrd_Int
        Dim OST As Single = RUP.OST
        If RUP.Settings.Print.Title_EditTemplate Or RUP.flagMELRADEX Then
            NewPrint(flagPreview, CopyT, fileSheetName, typeTitle)
        Else
            OldPrint(flagPreview, CopyT, fileSheetName)
        End If
    End Sub

#Region "Технические функции создания отчета"
    Private Sub SetTextValue(report As FastReport.Report, textObjName As String, value As String)
        ' Nothing becomes an empty string, so the template object is always overwritten. When the
        ' report lacks an object with this name, the call does nothing, which lets the same code
        ' fill several templates that do not all contain every object.
        If value Is Nothing Then value = ""

        Dim text As FastReport.TextObject = report.FindObject(textObjName)
        If text IsNot Nothing Then text.Text = value
    End Sub

    Private Sub SetCellValue(report As FastReport.Report, CellName As String, value As String)
        If value Is Nothing Then value = ""

        ' The FindObject result is converted to a table cell, so the name has to belong to a
        ' TableCell. A missing name is skipped quietly, like in SetTextValue.
        Dim cell As FastReport.Table.TableCell = report.FindObject(CellName)
        If cell IsNot Nothing Then cell.Text = value
    End Sub

    Private Sub VisibleRow(report As FastReport.Report, RowName As String, vis As Boolean)
        ' Rows are shown or hidden by name. Names that do not occur in the loaded template are
        ' ignored, so optional rows cost nothing.
        Dim Row As FastReport.Table.TableRow = report.FindObject(RowName)
        If Row IsNot Nothing Then Row.Visible = vis
    End Sub

    Private Sub VisibleBand(report As FastReport.Report, BandName As String, vis As Boolean)
        ' Same pattern for data bands: ElectSign, dataPS and Military are switched this way, and
        ' missing names are ignored.
        Dim band As FastReport.DataBand = report.FindObject(BandName)
        If band IsNot Nothing Then band.Visible = vis
    End Sub

    ''' <summary>
    ''' Renders the electronic-signature stamp from Sign.frx into a PNG bitmap that OldPrint places
    ''' on the grid. It returns Nothing when there is no plan row, when the template file is missing
    ''' or fails to load (both after a message), or when the report fails to prepare.
    ''' </summary>
    Public Function GetSignImage() As Bitmap
        Dim FRPath As String = Main.CorPath("Dat\Sign.frx")
        If RUP.MyPlanRow Is Nothing Then Return Nothing
        If Not System.IO.File.Exists(FRPath) Then
            MsgBox("Отсутствует файл '" & FRPath & "'", MsgBoxStyle.Critical, "Ошибка")
            Return Nothing
        End If
        Dim FR As New FastReport.Report()
        Try
            FR.Load(FRPath)
        Catch ex As Exception
            MsgBox("Ошибка загрузки файла '" & FRPath & "'", MsgBoxStyle.Critical, "Ошибка")
            FR.Dispose()
            Return Nothing
        End Try
        If FR Is Nothing Then MessageBox.Show("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)

        FR.BeginInit()
        Dim wFIO As Integer = 0, wDolj As Integer = 0
        ' wFIO measures the FIO line, label included, with the cell's own font, so the width
        ' covers the whole printed line.
        SetCellValue(FR, "ElectSignFIO", "ФИО: " & RUP.Settings.Print.ElectSignFIO)

        Dim cell As FastReport.Table.TableCell = FR.FindObject("ElectSignFIO")
        If cell IsNot Nothing Then wFIO = TextRenderer.MeasureText(RUP.Settings.Print.ElectSignFIO & "ФИО: ", cell.Font).Width

        SetCellValue(FR, "ElectSignDolg", "Должность: " & RUP.Settings.Print.ElectSignDolg)
        SetCellValue(FR, "ElectSignDate", "Дата подписания: " & RUP.Settings.Print.ElectSignDate)
        SetCellValue(FR, "ElectSignKey", RUP.Settings.Print.ElectSignKey)

        cell = FR.FindObject("ElectSignKey")
        If cell IsNot Nothing Then wDolj = TextRenderer.MeasureText(RUP.Settings.Print.ElectSignKey, cell.Font).Width

        ' The wider of the FIO line and the key line, plus 10%, decides the column width. It is
        ' capped at 1200 and applied only when it exceeds the current cell width. Example: widths
        ' 300 and 250 give 330, so the column and the table become 335 and the page 336.
        Dim w As Integer = Math.Max(wFIO, wDolj)
        w = w + w * 0.1 ' 10% увеличение
        If w > cell.Width Then
            If w > 1200 Then w = 1200
            cell.Table.Columns(0).Width = w + 5
            cell.Table.Width = w + 5
        End If
        ' The page width follows the table width plus one, so the exported picture is cropped to
        ' the stamp and carries no empty page area.
        FR.Pages(0).Width = cell.Table.Width + 1

        FR.EndInit()

        ' The memory stream is left open because an image created by Image.FromStream needs its
        ' source stream for as long as the image is used.
        Dim ms As New System.IO.MemoryStream
        If FR.Prepare Then
            Dim ie As New FastReport.Export.Image.ImageExport()
            ie.ImageFormat = FastReport.Export.Image.ImageExportFormat.Png
            ie.Resolution = 100
            FR.Export(ie, ms)
            FR.Dispose()
            ms.Position = 0

            Return Image.FromStream(ms)
        End If
        FR.Dispose()
        Return Nothing

    End Function

    Sub NewPrint(Optional flagPreview As Boolean = True, Optional CopyT As Integer = 0, Optional fileSheetName As String = "", Optional typeTitle As Integer = 0)
        With RUP
            ' asFENBEDOR is decided by the number returned from Main.GetIndividualNumber. It
            ' selects both a separate template and a separate layout of the council-approval text
            ' further down.
            Dim asFENBEDOR As Boolean = Main.GetIndividualNumber = "3471"

            Dim FRPath As String = Main.CorPath("Dat\Title.frx")
            ' flagMELRADEX overrides both earlier choices, so the order of these assignments decides
            ' the template.
            If asFENBEDOR Then FRPath = Main.CorPath("Dat\TitleFENBEDOR.frx")
            If RUP.flagMELRADEX = True Then
                FRPath = Main.CorPath("Dat\TitleTemplate.frx")
            End If
            If .MyPlanRow IsNot Nothing Then

                If Not System.IO.File.Exists(FRPath) Then
                    MsgBox("Отсутствует файл '" & FRPath & "'", MsgBoxStyle.Critical, "Ошибка")
                    Exit Sub
                End If
                Dim FR As New FastReport.Report()
                Try
                    FR.Load(FRPath)
                Catch ex As Exception
                    MsgBox("Ошибка загрузки файла '" & FRPath & "'", MsgBoxStyle.Critical, "Ошибка")
                    FR.Dispose()
                    Exit Sub
                End Try
                If FR Is Nothing Then MessageBox.Show("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)

                'Заполняем данными отчет
                FR.BeginInit()
                ' With flagElectSign set, the four stamp cells are filled from the print settings.
                ' Otherwise the whole ElectSign band is hidden.
                If RUP.Settings.Print.flagElectSign Then
                    SetCellValue(FR, "ElectSignFIO", "ФИО: " & RUP.Settings.Print.ElectSignFIO)
                    SetCellValue(FR, "ElectSignDolg", "Должность: " & RUP.Settings.Print.ElectSignDolg)
                    SetCellValue(FR, "ElectSignDate", "Дата подписания: " & RUP.Settings.Print.ElectSignDate)
                    SetCellValue(FR, "ElectSignKey", RUP.Settings.Print.ElectSignKey)
                Else
                    VisibleBand(FR, "ElectSign", False)
                End If
                'Министерство, головное учреждение?
                Dim tekOrgName As String = ""
                Dim tekOrgSokrName As String = ""
                ' In the ministry text, "|" separates lines and is turned into CRLF here. MELRADEX
                ' templates get no ministry text at all.
                If RUP.flagMELRADEX = False Then
                    Try
                        SetTextValue(FR, "txtMinisterstvo", RUP.Title.RUPMinistry.Replace("|", vbCrLf))
                    Catch ex As Exception
                        SetTextValue(FR, "txtMinisterstvo", "")
                    End Try
                End If

                '1.Учреждение
                Try
                    ' The organisation's full name and a line break come first, then the
                    ' subdivision's full name. Each lookup has its own empty Catch, so a missing
                    ' row leaves just that part out. Example: if only the organisation is found,
                    ' the cell holds its name followed by CRLF.
                    tekOrgName = .PlanDS.Филиалы.Rows.Find(.MyPlanRow("КодОрганизации"))("Полное_название") & vbCrLf

                    tekOrgSokrName = .PlanDS.Филиалы.Rows.Find(.MyPlanRow("КодОрганизации"))("Краткое_Название")

                Catch
                End Try
                Try
                    tekOrgName += .PlanDS.Филиалы.Rows.Find(.MyPlanRow("КодПодразделения"))("Полное_название")
                Catch
                End Try

                SetCellValue(FR, "OUText", tekOrgName)
                If RUP.flagMELRADEX = True Then
                    ' MELRADEX adds the short organisation name in brackets. It also chooses the
                    ' caption from typeTitle: 0 prints the curriculum caption, any other value the
                    ' schedule caption.
                    SetCellValue(FR, "OUSokrText", "(" & tekOrgSokrName & ")")
                    SetCellValue(FR, "PlanText", If(typeTitle = 0, "Учебный план", "Календарный учебный график"))
                End If
                If RUP.flagMELRADEX = False Then
                    ' MilPlanText and PlanText exclude each other. Title_MilTemplate decides which
                    ' one receives RUPText, and rowMilPlanText is visible only for the military
                    ' template.
                    SetCellValue(FR, "MilPlanText", If(.Settings.Print.Title_MilTemplate, .Title.RUPText, ""))
                    SetCellValue(FR, "PlanText", If(.Settings.Print.Title_MilTemplate, "", .Title.RUPText))
                    VisibleRow(FR, "rowMilPlanText", .Settings.Print.Title_MilTemplate)

                    ' Hiding the specialty code also removes the cell border, so no empty box is
                    ' printed.
                    If .Settings.Print.Title_HideSpecCode Then
                        SetCellValue(FR, "txtCode", "")
                        Dim cell As FastReport.Table.TableCell = FR.FindObject("txtCode")
                        If cell IsNot Nothing Then cell.Border.Lines = FastReport.BorderLines.None

                    Else
                        ' SpecCode2 is appended to the specialty code only when OST is at most 3.
                        SetCellValue(FR, "txtCode", Title.SpecCode & If(.OST <= 3, Title.SpecCode2, ""))
                    End If

                End If
                '8.Инициалы Фамилия
                'индивидуальный план  - если для данного курсанта составляется индивидуальный план
                If Not .MyPlanRow.IsИндивидуальныйNull AndAlso .MyPlanRow.Индивидуальный Then
                    ' The individual-plan line is printed only when Индивидуальный is set; it
                    ' carries the student's ФИО from the plan row.
                    SetCellValue(FR, "txtIndividual", " индивидуальный план " & GetStrValueIsDBNull(.MyPlanRow("ФИО")))
                Else
                    SetCellValue(FR, "txtIndividual", "")
                End If

                ' The title, with the SOO profile on a second line when the plan is isBase_OO and
                ' a profile exists.
                SetCellValue(FR, "txtSpecName", GetStrValueIsDBNull(.MyPlanRow.Титул) & If(.isBase_OO AndAlso .MyPlanRow("SOOProfile").ToString <> "", ControlChars.NewLine + "Профиль СОО: " + .MyPlanRow("SOOProfile").ToString, ""))
                If RUP.flagMELRADEX = True Then
                    SetCellValue(FR, "txtEduLevel", If(RUP(2) <> "", "Уровень " + LCase(RUP(2)), ""))
                End If

                '---для кадетских корпусов(Профиль/специализация).
                Dim pr As SOLBEFEN.dsSOLBEFEN.ООПRow = Nothing
                ' Only an active OOP that has a parent OOP counts as a profile. For every other
                ' plan pr stays Nothing, the profile text becomes empty through the Catch below,
                ' and rowProfil and rowProfil1 are hidden.
                If .MyPlanRow.IsКодАктивногоООПNull = False Then
                    pr = .PlanDS.ООП.FindByКод(.MyPlanRow.КодАктивногоООП)
                    If pr.IsКодРодительскогоООПNull Then pr = Nothing
                End If
                Dim tc As FastReport.Table.TableColumn = FR.FindObject("Column16")

                SetCellValue(FR, "txtProfText", .NameProfil + ": ")
                If tc IsNot Nothing AndAlso RUP.flagMELRADEX = False Then
                    ' Column16 widens to 130 when NameProfil is longer than 9 characters, and is
                    ' 95 otherwise, so the caption fits. Example: a 10-character caption gives
                    ' 130. MELRADEX templates keep their own width.
                    tc.Width = If(.NameProfil.Length > 9, 130, 95)
                End If

                Try
                    ' Title_PrintPrefix puts the profile's Префикс and a space before its name.
                    SetCellValue(FR, "txtProfil", (If(.Settings.Print.Title_PrintPrefix, GetStrValueIsDBNull(pr("Префикс")) & " ", "") & GetStrValueIsDBNull(pr("Название"))))
                Catch ex As Exception
                    SetCellValue(FR, "txtProfil", "")
                End Try
                VisibleRow(FR, "rowProfil", pr IsNot Nothing)
                VisibleRow(FR, "rowProfil1", pr IsNot Nothing)
                '10.Соответствует воинской (кадетской специальности)
                If RUP.flagMELRADEX = False Then
                    ' Each of the three military fields below either fills its cell or hides its
                    ' three template rows, so empty military data leaves no gap. MELRADEX
                    ' templates skip all three.
                    If .MyPlanRow("ВоеннаяСпециальность").ToString <> "" Then
                        SetCellValue(FR, "txtMilSpec", .MyPlanRow.ВоеннаяСпециальность)
                    Else
                        VisibleRow(FR, "rowMilSpec", False)
                        VisibleRow(FR, "rowMilSpec1", False)
                        VisibleRow(FR, "rowMilSpec2", False)
                    End If
                End If

                '11.Воинская специализация
                If RUP.flagMELRADEX = False Then
                    If .MyPlanRow("Специализация").ToString <> "" Then
                        SetCellValue(FR, "txtMilSpecialization", .MyPlanRow.Специализация)
                    Else
                        VisibleRow(FR, "rowMilSpecializ", False)
                        VisibleRow(FR, "rowMilSpecializ1", False)
                        VisibleRow(FR, "rowMilSpecializ2", False)
                    End If
                End If

                '12.Воинское предназначение:
                If RUP.flagMELRADEX = False Then
                    If .MyPlanRow("Предназначение").ToString <> "" Then
                        SetCellValue(FR, "txtMilPrednaznach", .MyPlanRow.Предназначение)
                    Else
                        VisibleRow(FR, "rowPredn", False)
                        VisibleRow(FR, "rowPredn1", False)
                        VisibleRow(FR, "rowPredn2", False)
                    End If
                End If
                Dim kfd As SOLBEFEN.dsSOLBEFEN.КафедрыRow = Nothing
                If .MyPlanRow.IsКодПрофКафедрыNull = False Then
                    ' The department is found by КодПрофКафедры. When the key is null or the row
                    ' is missing, the empty Catch leaves the template text. rowKaf and rowKaf1
                    ' follow Title_HideKaf regardless.
                    kfd = .PlanDS.Кафедры.FindByКод(.MyPlanRow.КодПрофКафедры)
                End If
                Try
                    SetCellValue(FR, "txtKafedra", GetStrValueIsDBNull(kfd.Название))
                Catch ex As Exception

                End Try
                VisibleRow(FR, "rowKaf", Not .Settings.Print.Title_HideKaf)
                VisibleRow(FR, "rowKaf1", Not .Settings.Print.Title_HideKaf)

                Dim fr_Факультет As SOLBEFEN.dsSOLBEFEN.ФакультетыRow
                ' The faculty's Тип, when non-empty, becomes the caption; for example Тип "X"
                ' gives "X: ". Any failure, including a faculty that is not found, leaves both
                ' cells as they are in the template.
                fr_Факультет = .PlanDS.Факультеты.FindByКод(GetValueIsDBNull(.MyPlanRow("КодФакультета")))
                Try
                    If fr_Факультет("Тип").ToString <> "" Then
                        SetCellValue(FR, "txtFacType", fr_Факультет.Тип + ": ")
                    End If
                    SetCellValue(FR, "txtFacultet", (fr_Факультет("Факультет")).ToString)
                Catch
                End Try
                VisibleRow(FR, "rowFac", Not .Settings.Print.Title_HideFac)

                '15.Квалификация выпускника
                SetCellValue(FR, "txtQualif", If(.EduAsp And .OST < 3.5, "Квалификация (степень): ", "Квалификация: ") + GetStrValueIsDBNull(.MyPlanRow("Квалификация")))
                ' Row33 is hidden when the setting says so, and for MELRADEX also when the
                ' qualification is empty.
                VisibleRow(FR, "Row33", Not .Settings.Print.Title_HideKvalif AndAlso (Not .flagMELRADEX OrElse GetStrValueIsDBNull(.MyPlanRow("Квалификация")) <> ""))

                ' The program row is printed only for plans that are not EduAsp, EduOrd_Int or
                ' EduAssist, outside MELRADEX, and only when FlagShowProgrammInTitle is set. A
                ' plan with no ПрограммаПодготовкиRow throws inside the Try, and the row is then
                ' hidden.
                If Not .EduAsp AndAlso Not .EduOrd_Int AndAlso Not .EduAssist AndAlso .flagMELRADEX = False AndAlso Not .PlanParamRow.IsFlagShowProgrammInTitleNull AndAlso .PlanParamRow.FlagShowProgrammInTitle = True Then
                    Try
                        SetCellValue(FR, "txtEduProg", "Программа подготовки: " & (.MyPlanRow.ПрограммаПодготовкиRow)("Наименование"))
                    Catch ex As Exception
                        VisibleRow(FR, "rowEduProg", False)
                    End Try
                Else
                    VisibleRow(FR, "rowEduProg", False)
                End If


                Try
                    ' A form-of-study code with no matching row throws inside the Try and leaves
                    ' only the label text.
                    SetCellValue(FR, "txtEduForm", "Форма обучения: " & (.PlanDS.ФормаОбучения.Rows.Find(.MyPlanRow.КодФормыОбучения))("ФормаОбучения"))
                    If .flagMELRADEX = True Then
                        ' MELRADEX prints the form in lower case without the word "форма": "очная
                        ' форма" gives "очная ".
                        SetCellValue(FR, "txtEduForm", "Форма обучения: " & LCase(Replace(CStr((.PlanDS.ФормаОбучения.Rows.Find(.MyPlanRow.КодФормыОбучения))("ФормаОбучения")), "форма", "")))
                    End If
                Catch ex As Exception
                    SetCellValue(FR, "txtEduForm", "Форма обучения: ")
                End Try
                ' The term comes from Title.SrokO, which receives the MELRADEX flag. Settings.Sokr
                ' adds the accelerated-study note at the end.
                SetCellValue(FR, "txtSrok", .Title.StrSrok & ": " & Title.SrokO(RUP.flagMELRADEX) & If(.Settings.Sokr, " (ускоренное обучение)", ""))
                ' For DPO under MELRADEX, the term is replaced by the plan's total hours.
                If .EduDPO = True AndAlso .flagMELRADEX = True Then _
                SetCellValue(FR, "txtSrok", "Срок освоения образовательной программы: " & CStr(.ModulPlan.HoursFullItog(0, 0, 0)) & " ч.")
                'уровень подготовки
                If .EduSPO_NPO AndAlso Not .MyPlanRow.IsКодБазыNull Then
                    ' The level line is printed for EduSPO_NPO plans that have a base. The "?."
                    ' lookup leaves the name empty when the base code has no row. All other plans
                    ' hide RowLevel.
                    SetCellValue(FR, "txtLevel", Title.StrNeedUroven & ": " & .PlanDS.СправочникБазы.FindByКод(.MyPlanRow.КодБазы)?.Наименование)
                Else
                    SetCellValue(FR, "txtLevel", "")
                    VisibleRow(FR, "RowLevel", False)
                End If

                'Обучение в соответствии с Положением
                If .EduAsp And .OST < 3.5 Then
                    SetCellValue(FR, "txtGOSText", "Федеральные государственные трeбования")

                ElseIf .OST >= 3.5 AndAlso Not .flagMELRADEX Then
                    SetCellValue(FR, "txtGOSText", If(GetValueIsDBNull(RUP.PlanParamRow("TypeOST")) = 0, "Образовательный стандарт (ФГОС)", "Образовательный стандарт (СУОС)"))
                End If

                ' Row37 is hidden either by the setting or when the plan has no start year.
                If .Settings.Print.Title_HideYearBegin Or GetStrValueIsDBNull(.MyPlanRow("ГодНачалаПодготовки")) = "" Then
                    VisibleRow(FR, "Row37", False)
                End If

                ' asAspFGT2022 relabels Cell184. Further down it also overwrites txtGOSText, and
                ' because that happens after the choice above, it wins over it.
                If .asAspFGT2022 Then
                    SetCellValue(FR, "Cell184", "Год начала освоения")
                End If
                SetCellValue(FR, "txtBeginYear", CStr(GetStrValueIsDBNull(.MyPlanRow("ГодНачалаПодготовки"))))

                If RUP.flagMELRADEX = False Then
                    ' The academic year is written and Row38 hidden only outside MELRADEX;
                    ' MELRADEX templates keep their own content there.
                    SetCellValue(FR, "txtEduYear", CStr(GetStrValueIsDBNull(.MyPlanRow("УчебныйГод"))))
                    If .Settings.Print.Title_HideUchYear Or GetStrValueIsDBNull(.MyPlanRow("УчебныйГод")) = "" Then
                        VisibleRow(FR, "Row38", False)
                    End If
                End If


                Dim rf As String

                ' "№" is put in front only when the number is numeric. Example: number 123 gives "
                ' № 123 от <date>". Under MELRADEX the date comes first: " от <date> № 123".
                rf = (If(IsNumeric(.MyPlanRow("НомерФГОС")), " № ", "")) & GetStrValueIsDBNull(.MyPlanRow("НомерФГОС"))
                If IsDBNull(.MyPlanRow("ДатаГОСа")) = False Then
                    rf = rf & " от " & GetTextFromDate(CDate(GetValueIsDBNull(.MyPlanRow("ДатаГОСа"))))
                End If
                If RUP.flagMELRADEX = True Then
                    rf = If(IsDBNull(.MyPlanRow("ДатаГОСа")) = False, " от " & GetTextFromDate(CDate(GetValueIsDBNull(.MyPlanRow("ДатаГОСа")))), "")
                    rf = rf & ((If(IsNumeric(.MyPlanRow("НомерФГОС")), " № ", "")) & GetStrValueIsDBNull(.MyPlanRow("НомерФГОС")))
                End If

                If .asAspFGT2022 Then
                    SetCellValue(FR, "txtGOSText", "Федеральные государственные требования")
                End If

                ' An empty standard reference (no number and no date) hides Row39 entirely.
                SetCellValue(FR, "txtGOS", rf)
                If rf = "" Then VisibleRow(FR, "Row39", False)

                ' Plans with EduDPO print no program text. Other plans get "по специальности" or
                ' "по направлению подготовки" under MELRADEX. Outside MELRADEX, TypeNameEduType 0
                ' gives the lower-case education type, prefixed with "по программе " except for
                ' EduSPO_NPO; any other value prints the plan's EduTypeName.
                If .EduDPO Then
                    SetCellValue(FR, "txtProgram", "")
                    If RUP.flagMELRADEX = True Then
                        SetCellValue(FR, "txtProgramName", "")
                    End If
                    Dim row As FastReport.Table.TableRow = FR.FindObject("Row53")
                Else
                    If .flagMELRADEX = True Then
                        SetCellValue(FR, "txtProgramName", If(.EduSpec, "по специальности", "по направлению подготовки"))
                    Else
                        SetCellValue(FR, "txtProgram", If(GetValueIsDBNull(RUP.PlanParamRow("TypeNameEduType")) = 0, If(.EduSPO_NPO, "", "по программе ") + Title.EduType(False, False).ToLower, GetStrValueIsDBNull(.MyPlanRow("EduTypeName"))))
                    End If

                End If


                Dim rw As Integer = 0
                Dim fo As String = ""
                Dim fs As String = ""
                ' fo and fs are the group and standard filters from GetInForPS. When both come
                ' back as "Код = 0", the standards table is skipped, and band dataPS is hidden
                ' further down.
                Title.GetInForPS(fo, fs)
                Dim tbl As FastReport.Table.TableObject
                tbl = FR.FindObject("tblPS")
                If Not tbl Is Nothing And Not (fo = "Код = 0" And fs = "Код = 0") Then
                    Dim flagGroupPS As Boolean = False
                    'Заполняем ПС

                    If Not .Settings.Print.Title_HideGrPS Then

                        ' Group links count only when groups are not hidden. flagPS tells whether
                        ' the plan links at least one individual standard; both checks apply the
                        ' current OOP filter.
                        flagGroupPS = .PlanDS.ПланыПрофСтандарты.Select(.DefFilterOOPCode("КодООП", 0) & " AND КодГруппыПС is not null").Length > 0
                    End If
                    Dim flagPS As Boolean = .PlanDS.ПланыПрофСтандарты.Select(.DefFilterOOPCode("КодООП", 0) & " AND КодПС is not null").Length > 0


                    ' Cell200 becomes "Профессиональные стандарты" when no group links count. With
                    ' both groups and standards, the phrase is appended to the template text. With
                    ' groups only, the template text stays unchanged.
                    If (Not flagGroupPS) Or flagPS Then
                        Dim Cell200 As FastReport.Table.TableCell
                        Cell200 = FR.FindObject("Cell200")

                        If Cell200 IsNot Nothing Then


                            If Not flagGroupPS Then
                                Cell200.Text = "Профессиональные стандарты"
                            Else
                                Cell200.Text += ". Профессиональные стандарты"
                            End If

                        End If


                    End If

                    ' Each group row is followed by its own standards. Group rows are left out
                    ' when Title_HideGrPS is set, but their standards still print. Standards that
                    ' belong to no group come last.
                    For Each dr As псГруппыRow In .PlanDS.псГруппы.Select(fo)
                        If Not .Settings.Print.Title_HideGrPS Then
                            AddRowPS(FR, tbl, dr)
                        End If
                        'Заполняем стандарты
                        For Each drStand As псСтандартыRow In .PlanDS.псСтандарты.Select(fs + " AND КодГруппы = " & dr.Код)
                            AddRowPS(FR, tbl, drStand)
                        Next
                    Next
                    'Заполняем стандарты не входящие ни в одну группу
                    For Each dr As псСтандартыRow In .PlanDS.псСтандарты.Select(fs + " AND КодГруппы is null")
                        AddRowPS(FR, tbl, dr)
                    Next
                    tbl.Border.Lines = FastReport.BorderLines.Left Or FastReport.BorderLines.Right Or FastReport.BorderLines.Top Or FastReport.BorderLines.Bottom
                    Dim tcPS As FastReport.Table.TableColumn
                    tcPS = FR.FindObject("clPSnum")
                    ' When FlagVisibleDocNumDateMT is off, column clPSnum is deleted and its width
                    ' is added to column 1, the name column, so the table keeps its total width.
                    ' clPSdate follows FlagVisibleDocNumDateMU in the same way.
                    If Not GetValueIsDBNull(RUP.PlanParamRow("FlagVisibleDocNumDateMT")) And Not tcPS Is Nothing Then
                        Dim w = tcPS.Width
                        tcPS.Delete()
                        tbl.Columns(1).Width += w
                    End If
                    tcPS = FR.FindObject("clPSdate")
                    If Not GetValueIsDBNull(RUP.PlanParamRow("FlagVisibleDocNumDateMU")) And Not tcPS Is Nothing Then
                        Dim w = tcPS.Width
                        tcPS.Delete()
                        tbl.Columns(1).Width += w
                    End If
                End If
                ' Band dataPS is hidden for OST below 3.5, or when GetInForPS reports nothing to
                ' list, even if the table was filled above.
                If .OST < 3.5 Or (fo = "Код = 0" And fs = "Код = 0") Then
                    VisibleBand(FR, "dataPS", False)
                End If

                If .Settings.Print.Title_HidePS Then
                    tbl.Visible = False
                End If

                ' Cell205 starts with the Тип 0 heading. It is switched to the Тип 1 heading later
                ' if only Тип 1 rows end up printed.
                SetCellValue(FR, "Cell205", .NameVD(True, 0))
                Dim flagFirstMain As Boolean = False
                Dim flagSecondMain As Boolean = False
                ' Two passes, Тип 0 then Тип 1. arMainVD holds this plan's activities for the
                ' current OOP with main ones first (Основной DESC); aroMainVD holds only the main
                ' ones. With Title_HideVD, only rows marked IsSelect are used.
                For i As Integer = 0 To 1
                    Dim arMainVD() As SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиRow = .PlanDS.ПланыВидыДеятельности.Select("КодПлана=" & .MyPlanRow.Код & If(.Settings.Print.Title_HideVD, " and IsSelect=true", "") & " and Тип=" & i & " and КодООП=" & If(.MyPlanRow.IsКодАктивногоООПNull,
                             GetValueIsDBNull(.MyPlanRow("КодООП")), .MyPlanRow("КодАктивногоООП")), "Основной DESC")
                    Dim aroMainVD() As SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиRow = .PlanDS.ПланыВидыДеятельности.Select("КодПлана=" & .MyPlanRow.Код & " and Основной=true" & If(.Settings.Print.Title_HideVD, " and IsSelect=true", "") & " and Тип=" & i & " and КодООП=" &
                    If(.MyPlanRow.IsКодАктивногоООПNull,
                    GetValueIsDBNull(.MyPlanRow("КодООП")), .MyPlanRow("КодАктивногоООП")))

                    tbl = FR.FindObject("tblVD")
                    If Not tbl Is Nothing And arMainVD.Length > 0 Then
                        ' On the Тип 1 pass, if nothing was printed for Тип 0, the heading cell is
                        ' simply renamed. Otherwise a bordered subheading row with the Тип 1
                        ' heading is appended, in Arial 10, or in Times New Roman 12 for MELRADEX.
                        If i = 1 Then
                            If Not flagFirstMain Then
                                SetCellValue(FR, "Cell205", .NameVD(True, 1))
                            Else
                                tbl.RowCount += 1
                                rw = tbl.RowCount - 1
                                tbl.Rows(rw).AutoSize = True
                                CType(tbl.Rows(rw)(2), FastReport.TextObject).HorzAlign = FastReport.HorzAlign.Center
                                CType(tbl.Rows(rw)(2), FastReport.TextObject).VertAlign = FastReport.VertAlign.Center

                                tbl.Rows(rw)(0).Border.Lines = FastReport.BorderLines.Left Or FastReport.BorderLines.Right Or FastReport.BorderLines.Top Or FastReport.BorderLines.Bottom
                                tbl.Rows(rw)(1).Border.Lines = FastReport.BorderLines.Left Or FastReport.BorderLines.Right Or FastReport.BorderLines.Top Or FastReport.BorderLines.Bottom
                                tbl.Rows(rw)(2).Border.Lines = FastReport.BorderLines.Left Or FastReport.BorderLines.Right Or FastReport.BorderLines.Top Or FastReport.BorderLines.Bottom

                                CType(tbl.Rows(rw)(2), FastReport.TextObject).Font = If(RUP.flagMELRADEX = False, New Font("Arial", 10), New Font("Times New Roman", 12))

                                SetCellValue(FR, tbl.Rows(rw)(2).Name, .NameVD(True, 1))
                            End If

                        End If
                        ' Each activity becomes a bordered row: "+" or "-" for IsSelect in column
                        ' 0, "+" or "-" for Основной in column 1, and the name in column 2. An
                        ' activity code missing from ВидыДеятельности produces no row.
                        For Each zapVD As SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиRow In arMainVD
                            Dim VD As SOLBEFEN.dsSOLBEFEN.ВидыДеятельностиRow = .PlanDS.ВидыДеятельности.FindByКод(zapVD.КодВидаДеятельности)
                            If Not VD Is Nothing Then
                                Dim titleVD As String = VD("Наименование")
                                ' With alternative profession names, Title_SPOProfInfoMode 2 uses
                                ' Name, and mode 0 uses НаименованиеПоПеречню when that is
                                ' non-empty. Other modes keep Наименование.
                                If .HasAltNameProfession Then
                                    If .Settings.Print.Title_SPOProfInfoMode = 2 Then
                                        titleVD = VD.Item("Name").ToString
                                    ElseIf .Settings.Print.Title_SPOProfInfoMode = 0 AndAlso VD.Item("НаименованиеПоПеречню").ToString <> "" Then
                                        titleVD = VD.Item("НаименованиеПоПеречню").ToString
                                    End If
                                End If
                                tbl.RowCount += 1
                                rw = tbl.RowCount - 1
                                tbl.Rows(rw).AutoSize = True
                                CType(tbl.Rows(rw)(0), FastReport.TextObject).HorzAlign = FastReport.HorzAlign.Center
                                CType(tbl.Rows(rw)(0), FastReport.TextObject).VertAlign = FastReport.VertAlign.Center
                                tbl.Rows(rw)(0).Border.Lines = FastReport.BorderLines.Left Or FastReport.BorderLines.Right Or FastReport.BorderLines.Top Or FastReport.BorderLines.Bottom
                                CType(tbl.Rows(rw)(1), FastReport.TextObject).HorzAlign = FastReport.HorzAlign.Center
                                CType(tbl.Rows(rw)(1), FastReport.TextObject).VertAlign = FastReport.VertAlign.Center

                                tbl.Rows(rw)(1).Border.Lines = FastReport.BorderLines.Left Or FastReport.BorderLines.Right Or FastReport.BorderLines.Top Or FastReport.BorderLines.Bottom
                                tbl.Rows(rw)(2).Border.Lines = FastReport.BorderLines.Left Or FastReport.BorderLines.Right Or FastReport.BorderLines.Top Or FastReport.BorderLines.Bottom

                                If .flagMELRADEX = True Then
                                    CType(tbl.Rows(rw)(2), FastReport.TextObject).Font = New Font("Times New Roman", 12)
                                End If

                                SetCellValue(FR, tbl.Rows(rw)(0).Name, If(CBool(zapVD("IsSelect")), "+", "-"))
                                SetCellValue(FR, tbl.Rows(rw)(1).Name, If(CBool(zapVD("Основной")), "+", "-"))
                                SetCellValue(FR, tbl.Rows(rw)(2).Name, titleVD)
                            End If
                        Next

                        ' flagSecondMain records that some pass had a main activity; without one,
                        ' the Основной column is hidden after the loop. flagFirstMain records that
                        ' at least one pass printed rows.
                        If aroMainVD.Length > 0 Then
                            flagSecondMain = True
                        End If

                        flagFirstMain = True
                        tbl.Border.Lines = FastReport.BorderLines.Left Or FastReport.BorderLines.Right Or FastReport.BorderLines.Top Or FastReport.BorderLines.Bottom
                    End If
                Next

                ' The Основной marks column is hidden when no main activity exists. MELRADEX hides
                ' both mark columns and keeps only the names.
                If Not flagSecondMain Then
                    CType(tbl.Columns(1), FastReport.ComponentBase).Visible = False
                End If
                If RUP.flagMELRADEX Then
                    CType(tbl.Columns(0), FastReport.ComponentBase).Visible = False
                    CType(tbl.Columns(1), FastReport.ComponentBase).Visible = False
                End If

                ' The activity table is hidden when OST is below 3.5 for plans that are neither
                ' EduInt nor EduOrd, or when no pass printed a row.
                If (.OST < 3.5 And
                        Not .EduInt And
                        Not .EduOrd
                        ) Or Not flagFirstMain Then
                    tbl.Visible = False
                End If

                If RUP.flagMELRADEX = False Then


                    tbl = FR.FindObject("tblSogl")

                    Dim arPD_Podp() As SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow

                    If Not .Settings.Print.Title_MilTemplate Then
                        ' signQuery(0) selects the agreement links. The Military band is hidden
                        ' because this branch builds the civil layout.
                        arPD_Podp = .PlanDS.ДолжЛица_Планы.Select(.Title.signQuery(0), "КодПлана ASC")
                        VisibleBand(FR, "Military", False)

                        Dim list As List(Of ApproveRow)


                        ' Only active links whose official is found make a row: the position in
                        ' italics in column 0, an underlined empty column 1 for the handwritten
                        ' signature, and the name in column 2 framed as "/ name /". Example: name
                        ' "X" gives "/ X /", while an empty name gives an empty cell.
                        If Not tbl Is Nothing AndAlso arPD_Podp.Length > 0 AndAlso Not .Settings.Print.Title_HideSogl Then
                            For Each zap As SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow In arPD_Podp
                                If Not zap.IsАктивныйNull Then
                                    If zap.Активный Then

                                        Dim zapDolgcty As SOLBEFEN.dsSOLBEFEN.ДолжностныеЛицаRow = .PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(zap("КодДолжЛица")))
                                        If Not zapDolgcty Is Nothing Then
                                            tbl.RowCount += 1
                                            rw = tbl.RowCount - 1
                                            tbl.Rows(rw).AutoSize = True
                                            CType(tbl.Rows(rw)(0), FastReport.TextObject).Font = New Font("Arial", 10, FontStyle.Italic)
                                            CType(tbl.Rows(rw)(0), FastReport.TextObject).HorzAlign = FastReport.HorzAlign.Left
                                            CType(tbl.Rows(rw)(0), FastReport.TextObject).VertAlign = FastReport.VertAlign.Bottom
                                            tbl.Rows(rw)(1).Border.Lines = FastReport.BorderLines.Bottom
                                            CType(tbl.Rows(rw)(2), FastReport.TextObject).Font = New Font("Arial", 10, FontStyle.Italic)
                                            CType(tbl.Rows(rw)(2), FastReport.TextObject).HorzAlign = FastReport.HorzAlign.Left
                                            CType(tbl.Rows(rw)(2), FastReport.TextObject).VertAlign = FastReport.VertAlign.Bottom
                                            SetCellValue(FR, tbl.Rows(rw)(0).Name, (zapDolgcty.Должность))
                                            Dim s = If(zapDolgcty.ФИО <> "", "/ ", "")
                                            SetCellValue(FR, tbl.Rows(rw)(2).Name, s + zapDolgcty.ФИО + s)
                                        End If
                                    End If
                                End If
                            Next
                        End If
                        ' The agreement table is hidden when the plan has no agreement links or
                        ' Title_HideSogl is set.
                        If arPD_Podp.Length = 0 OrElse .Settings.Print.Title_HideSogl Then
                            tbl.Visible = False
                        End If
                        ' Only the first approval is used, because every path leaves the loop
                        ' after it. Title_HideDateUtv leaves the loop before the date is written,
                        ' so UtvDate keeps its template text.
                        list = .Title.GetApprove(0)

                        For Each item As ApproveRow In list

                            Try
                                SetCellValue(FR, "UtvDolg", item.Post)
                            Catch ex As Exception
                                SetCellValue(FR, "UtvDolg", "")
                            End Try

                            Try
                                SetCellValue(FR, "UtvFIO", item.FIO)
                            Catch ex As Exception
                                SetCellValue(FR, "UtvFIO", "")
                            End Try

                            If .Settings.Print.Title_HideDateUtv Then Exit For
                            SetCellValue(FR, "UtvDate", item.ApproveDateStr)

                            Exit For
                        Next

                        ' Title_HideUtv blanks every approval text and removes the Cell78 border,
                        ' so no empty signature line is printed.
                        If .Settings.Print.Title_HideUtv Then
                            SetCellValue(FR, "UtvText", "")
                            SetCellValue(FR, "UtvDolg", "")
                            Dim txt As FastReport.Table.TableCell
                            txt = FR.FindObject("Cell78")
                            If txt IsNot Nothing Then
                                txt.Border.Lines = FastReport.BorderLines.None
                            End If
                            SetCellValue(FR, "UtvFIO", "")
                            SetCellValue(FR, "UtvDate", "")

                        End If

                    Else ' MilitaryTemplate
                        ' In the military template the agreement table and civil approval texts
                        ' are cleared. The first official of signQuery(0) and the first of
                        ' utvQuery(0) are then printed with position, rank and name; a missing
                        ' rank prints as empty.
                        If tbl IsNot Nothing Then tbl.Visible = False
                        SetCellValue(FR, "UtvText", "")
                        SetCellValue(FR, "UtvDolg", "")
                        SetCellValue(FR, "UtvFIO", "")
                        SetCellValue(FR, "txtProgram", "")
                        Dim rowObject As FastReport.Table.TableCell
                        rowObject = FR.FindObject("Cell78")
                        If rowObject IsNot Nothing Then rowObject.Border.Lines = FastReport.BorderLines.None
                        Dim zapDolgctySogl As SOLBEFEN.dsSOLBEFEN.ДолжностныеЛицаRow = Nothing
                        Dim zapDolgctyutv As SOLBEFEN.dsSOLBEFEN.ДолжностныеЛицаRow = Nothing

                        arPD_Podp = .PlanDS.ДолжЛица_Планы.Select(.Title.signQuery(0), "КодПлана ASC")
                        If arPD_Podp.Length > 0 Then
                            zapDolgctySogl = .PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(arPD_Podp(0)("КодДолжЛица")))

                        End If

                        arPD_Podp = .PlanDS.ДолжЛица_Планы.Select(.Title.utvQuery(0), "КодПлана ASC")
                        If arPD_Podp.Length > 0 Then
                            zapDolgctyutv = .PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(arPD_Podp(0)("КодДолжЛица")))

                        End If


                        If zapDolgctySogl IsNot Nothing Then
                            SetCellValue(FR, "MilSoglDolg", zapDolgctySogl.Должность)
                            SetCellValue(FR, "MilSoglZvan", If(zapDolgctySogl.IsЗваниеNull, "", zapDolgctySogl.Звание))
                            SetCellValue(FR, "MilSoglFIO", zapDolgctySogl.ФИО)
                            ' The agreement date is always the DateTemplate text, never a stored
                            ' date.
                            SetCellValue(FR, "MilSoglDate", DateTemplate)
                        End If

                        If zapDolgctyutv IsNot Nothing Then
                            SetCellValue(FR, "MilUtvDolg", zapDolgctyutv.Должность)
                            SetCellValue(FR, "MilUtvZvan", If(zapDolgctyutv.IsЗваниеNull, "", zapDolgctyutv.Звание))
                            SetCellValue(FR, "MilUtvFIO", zapDolgctyutv.ФИО)
                            ' arPD_Podp now holds the utvQuery rows, so index 0 is the approver's
                            ' link. Its Дата prints as a long date ("D" in the ru-RU culture); a
                            ' null or OLE-zero date falls back to DateTemplate.
                            SetCellValue(FR, "MilUtvDate", If(arPD_Podp(0).IsДатаNull OrElse arPD_Podp(0).Дата = Date.FromOADate(0), DateTemplate, arPD_Podp(0).Дата.ToString("D", System.Globalization.CultureInfo.CreateSpecificCulture("ru-RU"))))
                        End If

                        ' Title_HideUtv clears Cell4 and every military approval cell, including
                        ' the date.
                        If .Settings.Print.Title_HideUtv Then
                            SetCellValue(FR, "Cell4", "")
                            SetCellValue(FR, "MilUtvDolg", "")
                            SetCellValue(FR, "MilUtvZvan", "")
                            SetCellValue(FR, "MilUtvFIO", "")
                            SetCellValue(FR, "MilUtvDate", "")
                        End If

                    End If 'не Military

                    If Not .Settings.Print.Title_HideOdobr Then
                        SetCellValue(FR, "OdobrText", Title.WhoRatif)
                        ' The asFENBEDOR template has separate protocol and date cells. Each is
                        ' filled only when present, and the date is prefixed with " от ".
                        If asFENBEDOR Then
                            If Not .MyPlanRow.IsНомПротокСоветаNull Then
                                SetCellValue(FR, "OdobrProtocol", .MyPlanRow.НомПротокСовета)
                            End If
                            If Not .MyPlanRow.IsДатаУтверСоветомNull AndAlso .MyPlanRow.ДатаУтверСоветом <> Date.FromOADate(0) Then
                                SetCellValue(FR, "OdobrDate", " от " & CStr(.MyPlanRow.ДатаУтверСоветом))
                            End If
                        Else
                            ' Elsewhere one protocol line is built. Example: number "5" with a
                            ' stored date gives "Протокол № 5 от <date>". Without a number, eleven
                            ' blanks take its place, leaving room to write it by hand; a date at
                            ' or before the OLE zero is left out.
                            Dim th As String = "Протокол № "
                            If Not .MyPlanRow.IsНомПротокСоветаNull AndAlso .MyPlanRow.НомПротокСовета <> "" Then
                                th = th & .MyPlanRow.НомПротокСовета
                            Else
                                th = th & "           "
                            End If
                            th = th & " от "
                            If Not .MyPlanRow.IsДатаУтверСоветомNull AndAlso .MyPlanRow.ДатаУтверСоветом > Date.FromOADate(0) Then th = th & CStr(.MyPlanRow.ДатаУтверСоветом)
                            SetCellValue(FR, "OdobrProtocol", If(.Settings.Print.Title_HideOdobrProtocol, "", th))
                        End If

                    Else
                        SetCellValue(FR, "OdobrText", "")
                        SetCellValue(FR, "OdobrProtocol", "")
                    End If
                Else
                    Dim list As List(Of ApproveRow)
                    ' MELRADEX prints the approval as "приказом ректора  от <date> № <number>",
                    ' with indexing by typeTitle. When a change date and change number both exist,
                    ' a bracketed change note follows on new lines. An exception clears the text,
                    ' and only the first approval is used.
                    list = .Title.GetApprove(0)
                    Dim utv As String = "приказом ректора "
                    For Each item As ApproveRow In list
                        Try
                            utv = utv & " от " & item(typeTitle) & " № " & item.ApproveNumOrder(typeTitle)
                            If item.ApproveChangeDate(typeTitle) IsNot Nothing AndAlso item.ApproveChangeNumOrder(typeTitle) <> "" Then
                                utv = utv & vbLf & "(с изменениями, утвержденными ректором," & vbLf
                                utv = utv & "приказ от " & item.ApproveChangeDate(typeTitle) & " № " & item.ApproveChangeNumOrder(typeTitle) & ")"
                            End If

                        Catch ex As Exception
                            utv = ""

                        End Try

                        Exit For
                    Next
                    SetCellValue(FR, "UtvDolgFIO", utv)
                    If .Settings.Print.Title_HideUtv Then
                        SetCellValue(FR, "UtvDolgFIO", "")
                    End If


                    If Not .Settings.Print.Title_HideOdobr Then
                        Dim dop As String = "протокол от "
                        ' typeTitle 0 takes the council protocol fields (Совет); any other value
                        ' takes the КУГ fields. Example: a date d and number 7 give "протокол от d
                        ' № 7". Change dates and numbers add a second bracketed part on new lines.
                        If typeTitle = 0 Then
                            If Not .MyPlanRow.IsДатаУтверСоветомNull AndAlso .MyPlanRow.ДатаУтверСоветом > Date.FromOADate(0) Then dop = dop & CStr(.MyPlanRow.ДатаУтверСоветом)
                            If Not .MyPlanRow.IsНомПротокСоветаNull AndAlso .MyPlanRow.НомПротокСовета <> "" Then dop = dop & " № " & .MyPlanRow.НомПротокСовета
                            If Not .MyPlanRow.IsДатаУтверСоветомИзмNull AndAlso .MyPlanRow.ДатаУтверСоветомИзм > Date.FromOADate(0) Then
                                dop = dop & vbLf & "(с изменениями, принятыми ученым советом," & vbLf
                                dop = dop & "протокол от " & CStr(.MyPlanRow.ДатаУтверСоветомИзм)
                            End If
                            If Not .MyPlanRow.IsНомПротокСоветаИзмNull AndAlso .MyPlanRow.НомПротокСоветаИзм <> "" Then dop = dop & " № " & .MyPlanRow.НомПротокСоветаИзм & ")"
                        Else
                            If Not .MyPlanRow.IsДатаУтверКУГNull AndAlso .MyPlanRow.ДатаУтверКУГ > Date.FromOADate(0) Then dop = dop & CStr(.MyPlanRow.ДатаУтверКУГ)
                            If Not .MyPlanRow.IsНомПротокКУГNull AndAlso .MyPlanRow.НомПротокКУГ <> "" Then dop = dop & " № " & .MyPlanRow.НомПротокКУГ
                            If Not .MyPlanRow.IsДатаУтверКУГИзмNull AndAlso .MyPlanRow.ДатаУтверКУГИзм > Date.FromOADate(0) Then
                                dop = dop & vbLf & "(с изменениями, принятыми ученым советом," & vbLf
                                dop = dop & "протокол от " & CStr(.MyPlanRow.ДатаУтверКУГИзм)
                            End If
                            If Not .MyPlanRow.IsНомПротокКУГИзмNull AndAlso .MyPlanRow.НомПротокКУГИзм <> "" Then dop = dop & " № " & .MyPlanRow.НомПротокКУГИзм & ")"

                        End If

                        SetCellValue(FR, "OdobrProtocol", If(.Settings.Print.Title_HideOdobrProtocol, "", dop))

                    Else
                        SetCellValue(FR, "OdobrText", "")
                        SetCellValue(FR, "OdobrProtocol", "")
                    End If

                End If

                FR.EndInit()

                ' Settings saved from an earlier preview are applied before any output, so the
                ' chosen printer and options are reused.
                If Not FRPS Is Nothing Then FR.PrintSettings.Assign(FRPS)

                If CopyT = 1 Then
                    ' Excel2007Export writes the xlsx format, so a name ending in ".xls" gets an
                    ' "x" added. Example: "title.xls" becomes "title.xlsx". Page breaks are turned
                    ' off for the export.
                    If fileSheetName.EndsWith(".xls") Then
                        fileSheetName = fileSheetName + "x"
                    End If
                    If FR.Prepare Then
                        Dim e As New FastReport.Export.OoXML.Excel2007Export With {.PageBreaks = False}
                        e.Export(FR, CorPath(fileSheetName))
                    End If
                ElseIf CopyT = 2 Then
                    If FR.Prepare Then
                        Dim e As New FastReport.Export.Pdf.PDFExport
                        e.Export(FR, CorPath(fileSheetName))
                    End If
                Else
                    ' A preview stores the report's print settings in FRPS for the next run; a
                    ' direct print does not update them.
                    If flagPreview Then
                        FR.Show()
                        FRPS = FR.PrintSettings
                    Else
                        FR.Print()
                    End If
                End If
                FR.Dispose()

            End If
        End With
    End Sub

    ''' <summary>
    ''' Appends a bordered row whose first cell spans four columns, left-aligned, and holds the
    ''' sphere text GetPSSphere(grId, 0).
    ''' </summary>
    Private Sub AddRowPSSphere(rep As FastReport.Report, tbl As FastReport.Table.TableObject, grId As Integer)
        tbl.RowCount += 1
        Dim rw As Integer = tbl.RowCount - 1

        tbl.Rows(rw).AutoSize = True
        CType(tbl.Rows(rw)(0), FastReport.TextObject).HorzAlign = FastReport.HorzAlign.Left
        CType(tbl.Rows(rw)(0), FastReport.TextObject).VertAlign = FastReport.VertAlign.Center
        tbl.Rows(rw)(0).Border.Lines = FastReport.BorderLines.Left Or FastReport.BorderLines.Right Or FastReport.BorderLines.Top Or FastReport.BorderLines.Bottom
        tbl.Rows(rw)(0).ColSpan = 4

        SetCellValue(rep, tbl.Rows(rw)(0).Name, RUP.MyWS.GetPSSphere(grId, 0))

    End Sub

    ''' <summary>
    ''' Appends one fully bordered, auto-height row to the standards table. Cells 0, 2 and 3 are
    ''' centred and the name cell 1 is left-aligned; the row type then decides which cells get text.
    ''' </summary>
    Private Sub AddRowPS(rep As FastReport.Report, tbl As FastReport.Table.TableObject, dr As DataRow)
        tbl.RowCount += 1
        Dim rw As Integer = tbl.RowCount - 1
        tbl.Rows(rw).AutoSize = True
        CType(tbl.Rows(rw)(0), FastReport.TextObject).HorzAlign = FastReport.HorzAlign.Center
        CType(tbl.Rows(rw)(0), FastReport.TextObject).VertAlign = FastReport.VertAlign.Center
        tbl.Rows(rw)(0).Border.Lines = FastReport.BorderLines.Left Or FastReport.BorderLines.Right Or FastReport.BorderLines.Top Or FastReport.BorderLines.Bottom
        CType(tbl.Rows(rw)(1), FastReport.TextObject).HorzAlign = FastReport.HorzAlign.Left
        CType(tbl.Rows(rw)(1), FastReport.TextObject).VertAlign = FastReport.VertAlign.Center
        tbl.Rows(rw)(1).Border.Lines = FastReport.BorderLines.Left Or FastReport.BorderLines.Right Or FastReport.BorderLines.Top Or FastReport.BorderLines.Bottom
        CType(tbl.Rows(rw)(2), FastReport.TextObject).HorzAlign = FastReport.HorzAlign.Center
        CType(tbl.Rows(rw)(2), FastReport.TextObject).VertAlign = FastReport.VertAlign.Center
        tbl.Rows(rw)(2).Border.Lines = FastReport.BorderLines.Left Or FastReport.BorderLines.Right Or FastReport.BorderLines.Top Or FastReport.BorderLines.Bottom
        CType(tbl.Rows(rw)(3), FastReport.TextObject).HorzAlign = FastReport.HorzAlign.Center
        CType(tbl.Rows(rw)(3), FastReport.TextObject).VertAlign = FastReport.VertAlign.Center
        tbl.Rows(rw)(3).Border.Lines = FastReport.BorderLines.Left Or FastReport.BorderLines.Right Or FastReport.BorderLines.Top Or FastReport.BorderLines.Bottom

        ' A group row shows its code in cell 0, and its name across cells 1 to 3 through ColSpan
        ' 3, followed by the sphere text when IsShowPSSphere is on. The method returns right
        ' after.
        If dr.GetType Is GetType(псГруппыRow) Then
            SetCellValue(rep, tbl.Rows(rw)(0).Name, dr("КодГруппы"))
            SetCellValue(rep, tbl.Rows(rw)(1).Name, dr("Группа") & If(RUP.MyWS.IsShowPSSphere = True, " " & RUP.MyWS.GetPSSphere(dr("Код"), 0), ""))
            tbl.Rows(rw)(1).ColSpan = 3
            Exit Sub
        End If

        ' A standard row shows its number within the group, its name, and "№ <order> от <date>
        ' г.". The registration cell is filled only when МинюстДата is present; otherwise it stays
        ' empty.
        If dr.GetType Is GetType(псСтандартыRow) Then
            SetCellValue(rep, tbl.Rows(rw)(0).Name, dr("НомерВГруппе"))
            SetCellValue(rep, tbl.Rows(rw)(1).Name, dr("НаименованиеСтандарта"))
            SetCellValue(rep, tbl.Rows(rw)(2).Name, "№ " & dr("ПриказНомер") & " от " & dr("ПриказДата") & " г.")
            If dr.IsNull("МинюстДата") = False Then
                SetCellValue(rep, tbl.Rows(rw)(3).Name, GetShortDate(dr("МинюстДата")) & " г. № " & dr("МинюстНомер"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' rr counts the rows written below st. The first call (rr = 1) writes into the existing
    ''' template row st+1, and each later call first inserts a row there. The row is merged from
    ''' column 1 to the last column, filled with the sphere text, wrapped and auto-fitted.
    ''' </summary>
    Private Sub AddRowPSSphere(gtp As FlexCell.Grid, grId As Integer, st As Integer, ByRef rr As Integer)
        With gtp
            If rr > 1 Then .InsertRow(st + rr, 1)
            .Range(st + rr, 1, st + rr, .Cols - 1).Merge()
            .Range(st + rr, 1, st + rr, .Cols - 1).Borders(EdgeEnum.Inside) = FlexCell.LineStyleEnum.Thin
            .Range(st + rr, 1, st + rr, .Cols - 1).Borders(EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin

            .Cell(st + rr, 1).Alignment = AlignmentEnum.LeftCenter
            .Cell(st + rr, 1).WrapText = True
            .Cell(st + rr, 1).Text = RUP.MyWS.GetPSSphere(grId, 0)
            .Row(st + rr).AutoFit()
            rr += 1
        End With
    End Sub

    Private Sub AddRowPS(gtp As FlexCell.Grid, dr As DataRow, st As Integer, ByRef rr As Integer)
        ' capK shifts the columns one to the right, and sh = 2 matches the shift used for the
        ' right half of the sheet. So the order column starts at 23 (clY) and the registration
        ' column at 26 (clZ).
        Dim capK As Integer = 1

        Dim sh As Integer = 2

        Dim clY = 21 + sh
        Dim clZ = 24 + sh
        With gtp
            If rr > 1 Then .InsertRow(st + rr, 1)

            ' Four layouts follow the two flags, treated as booleans. Both off: the name spans to
            ' the end. Only MT on: name 3–25, order 26–end, so clY moves to 26. Only MU on: name
            ' 3–25, registration 26–end. Both on: name 3–22, order 23–25, registration 26–end.
            If Not GetValueIsDBNull(RUP.PlanParamRow("FlagVisibleDocNumDateMT")) And Not GetValueIsDBNull(RUP.PlanParamRow("FlagVisibleDocNumDateMU")) Then
                .Range(st + rr, 2 + capK, st + rr, .Cols - 1).Merge()
            ElseIf GetValueIsDBNull(RUP.PlanParamRow("FlagVisibleDocNumDateMT")) And Not GetValueIsDBNull(RUP.PlanParamRow("FlagVisibleDocNumDateMU")) Then
                .Range(st + rr, 2 + capK, st + rr, 23 + sh).Merge()
                .Range(st + rr, 24 + sh, st + rr, .Cols - 1).Merge()
                .Cell(st + rr, 24 + sh).Alignment = AlignmentEnum.CenterCenter
                clY = 24 + sh
            ElseIf Not GetValueIsDBNull(RUP.PlanParamRow("FlagVisibleDocNumDateMT")) And GetValueIsDBNull(RUP.PlanParamRow("FlagVisibleDocNumDateMU")) Then
                .Range(st + rr, 2 + capK, st + rr, 23 + sh).Merge()
                .Range(st + rr, 24 + sh, st + rr, .Cols - 1).Merge()
                .Cell(st + rr, 24 + sh).Alignment = AlignmentEnum.CenterCenter
            Else
                .Range(st + rr, 2 + capK, st + rr, 20 + sh).Merge()
                .Range(st + rr, 21 + sh, st + rr, 23 + sh).Merge()
                .Cell(st + rr, 21 + sh).Alignment = AlignmentEnum.CenterCenter
                .Range(st + rr, 24 + sh, st + rr, .Cols - 1).Merge()
                .Cell(st + rr, 24 + sh).Alignment = AlignmentEnum.CenterCenter
            End If

            .Range(st + rr, 1 + capK, st + rr, .Cols - 1).Borders(EdgeEnum.Inside) = FlexCell.LineStyleEnum.Thin
            .Range(st + rr, 1 + capK, st + rr, .Cols - 1).Borders(EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin

            ' A group row is shaded WhiteSmoke and its name is merged to the last column, whatever
            ' the flags chose above.
            If dr.GetType Is GetType(псГруппыRow) Then
                .Cell(st + rr, 1 + capK).Text = dr("КодГруппы")
                .Cell(st + rr, 2 + capK).Text = dr("Группа") & If(RUP.MyWS.IsShowPSSphere = True, " " & RUP.MyWS.GetPSSphere(dr("Код"), 0), "")
                .Range(st + rr, 2 + capK, st + rr, .Cols - 1).Merge()
                .Range(st + rr, 1 + capK, st + rr, .Cols - 1).BackColor = Color.WhiteSmoke
            ElseIf dr.GetType Is GetType(псСтандартыRow) Then
                .Cell(st + rr, 1 + capK).Text = dr("НомерВГруппе")
                ' Line breaks in the standard's name become spaces, so the grid's own wrapping
                ' decides the row height.
                .Cell(st + rr, 2 + capK).Text = dr("НаименованиеСтандарта").ToString.Replace(vbLf, " ").Replace(vbCr, " ")
                If GetValueIsDBNull(RUP.PlanParamRow("FlagVisibleDocNumDateMT")) Then .Cell(st + rr, clY).Text = "№ " & dr("ПриказНомер") & " от " & dr("ПриказДата") & " г."
                If GetValueIsDBNull(RUP.PlanParamRow("FlagVisibleDocNumDateMU")) And Not dr.IsNull("МинюстДата") Then
                    .Cell(st + rr, clZ).Text = GetShortDate(dr("МинюстДата")) & " г. № " & dr("МинюстНомер")
                End If

            End If

            ' Wrapping plus AutoFit grows the row to the name's height. rr then points at the next
            ' row to write.
            .Cell(st + rr, 2 + capK).WrapText = True
            .Row(st + rr).AutoFit()
            rr += 1
        End With

    End Sub

    Sub OldPrint(Optional flagPreview As Boolean = True, Optional CopyT As Integer = 0, Optional fileSheetName As String = "")
        ' asFENBEDOROst (EduOrd_Int with OST below 3.5) selects the IO grid template, with its own
        ' cell positions. All other plans use TitlePrintFormNew.flx.
        Dim asFENBEDOROst As Boolean = RUP.EduOrd_Int And RUP.OST < 3.5
        Dim flxfl As String = CorPath(If(asFENBEDOROst, "Dat\TitlePrintFormIO.flx", "Dat\TitlePrintFormNew.flx"))
        ' smesh = 10 is the block of rows reserved at the top for the signature image, and all
        ' title rows are addressed as offsets from it. addColStart and addColEnd shift columns in
        ' the left and right halves. Example: smesh+16, 2+addColStart is row 26, column 3.
        Dim smesh As Integer = 10
        Dim addColStart As Integer = 1
        Dim addColEnd As Integer = 2

        If RUP.MyPlanRow IsNot Nothing Then

            If Not System.IO.File.Exists(flxfl) Then
                MsgBox("Отсутствует файл '" & flxfl & "'", MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End If
            Dim flx As New FlexCell.Grid
            Try
                flx.OpenFile(flxfl)
            Catch ex As Exception
                MsgBox("Ошибка загрузки файла '" & flxfl & "'", MsgBoxStyle.Critical, "Ошибка")
                Exit Sub
            End Try
            With flx

                ' Redrawing is off while cells are edited, and is switched back on with a Refresh
                ' before output.
                .AutoRedraw = False

                Dim tekOrgName As String = ""
                Dim sign_image As Bitmap = Nothing
                ' With an electronic signature, the stamp image from GetSignImage is placed in
                ' cell (1,1). Without one, rows 1 to 10 are hidden, so the page starts directly
                ' with the title.
                If RUP.Settings.Print.flagElectSign Then
                    sign_image = GetSignImage()
                    If sign_image IsNot Nothing Then
                        .Images.Add(sign_image, "sign")
                        .Cell(1, 1).SetImage("sign")
                    End If
                Else
                    For z As Integer = 1 To smesh
                        .Row(z).Visible = False
                    Next
                End If
                Dim tek_filial As SOLBEFEN.dsSOLBEFEN.ФилиалыRow = If(RUP.MyPlanRow.IsКодОрганизацииNull, Nothing, RUP.PlanDS.Филиалы.Rows.Find(RUP.MyPlanRow.КодОрганизации))

                ' In the IO template the ministry goes to row 11, the organisation to row 13 and
                ' the plan caption to row 15, column 11. The cells used differ from the other
                ' template throughout.
                If asFENBEDOROst Then
                    Try
                        .Cell(smesh + 1, 3 + addColStart).Text = Title.RUPMinistry
                    Catch ex As Exception
                        .Cell(smesh + 1, 3 + addColStart).Text = ""
                    End Try
                    .Row(smesh + 1).AutoFit()
                    .Cell(smesh + 1, 3 + addColStart).FontItalic = False
                    Try
                        If tek_filial IsNot Nothing Then tekOrgName = tek_filial("Полное_название") & vbCrLf
                    Catch
                    End Try
                    Try
                        tekOrgName = tekOrgName & RUP.PlanDS.Филиалы.Rows.Find(RUP.MyPlanRow("КодПодразделения"))("Полное_название")
                    Catch
                    End Try
                    .Cell(smesh + 3, 3 + addColStart).Text = tekOrgName
                    .Cell(smesh + 5, 9 + addColEnd).Text = Title.RUPText
                    ' The council block: who approved, the protocol number in row 16 and the date
                    ' in row 17. Each is written only when present.
                    If Not RUP.Settings.Print.Title_HideOdobr Then
                        Dim who As String = Title.WhoRatif
                        .Cell(smesh + 5, 1 + addColStart).Text = who
                        .Cell(smesh + 5, 1 + addColStart).WrapText = True
                        If Not RUP.MyPlanRow.IsНомПротокСоветаNull Then
                            .Cell(smesh + 6, 3 + addColStart).Text = RUP.MyPlanRow.НомПротокСовета
                        End If
                        If Not RUP.MyPlanRow.IsДатаУтверСоветомNull Then
                            .Cell(smesh + 7, 1 + addColStart).Text = CStr(RUP.MyPlanRow.ДатаУтверСоветом)
                        End If
                        ' A date value with no date part converts to time text only, "0:00:00";
                        ' that case is blanked so no bare time is printed.
                        If .Cell(smesh + 7, 1 + addColStart).Text = "0:00:00" Then
                            .Cell(smesh + 7, 1 + addColStart).Text = ""
                        End If
                    Else
                        ' When the approval is hidden, rows 15 to 17 and columns 2 to 7 are merged
                        ' into one empty cell, removing the template's labels.
                        .Range(smesh + 5, 1 + addColStart, smesh + 7, 6 + addColStart).Merge()
                        .Cell(smesh + 5, 1 + addColStart).Text = ""
                    End If
                    .Cell(smesh + 10, 7 + addColStart).Text = Title.SpecCode & " " & RUP.MyPlanRow.Титул
                    .Cell(smesh + 20, 4 + addColStart).Text = Title.SrokO(False)
                    .Cell(smesh + 20, 12 + addColEnd).Text = CStr(GetValueIsDBNull(RUP.MyPlanRow("ГодНачалаПодготовки")))
                    .Cell(smesh + 21, 12 + addColEnd).Text = CStr(GetValueIsDBNull(RUP.MyPlanRow("УчебныйГод")))
                    .Cell(smesh + 22, 10 + addColEnd).Text = CStr(GetStrValueIsDBNull(RUP.MyPlanRow("НомерФГОС")))
                    If IsDBNull(RUP.MyPlanRow("ДатаГОСа")) = False Then
                        .Cell(smesh + 22, 10 + addColEnd).Text += " от " & GetTextFromDate(CDate(GetValueIsDBNull(RUP.MyPlanRow("ДатаГОСа"))))
                    End If
                    ' The "?." chain gives empty text when the department row or its name is
                    ' missing. The row is then hidden only by Title_HideKaf.
                    .Cell(smesh + 14, 4 + addColStart).Text = If(RUP.MyPlanRow.IsКодПрофКафедрыNull, "", "" & RUP.PlanDS.Кафедры.FindByКод(RUP.MyPlanRow.КодПрофКафедры)?("Название")?.ToString())
                    .Row(smesh + 14).AutoFit()
                    .Row(smesh + 14).Visible = Not RUP.Settings.Print.Title_HideKaf
                    Try
                        ' A faculty that cannot be found throws, and the empty Catch leaves the
                        ' template cell unchanged.
                        .Cell(smesh + 18, 4 + addColStart).Text = CStr(RUP.PlanDS.Факультеты.FindByКод(CInt(GetValueIsDBNull(RUP.MyPlanRow("КодФакультета")))).Факультет)
                    Catch
                    End Try
                    .Row(smesh + 18).AutoFit()
                    .Row(smesh + 18).Visible = Not RUP.Settings.Print.Title_HideFac


                    ' With TypeNameEduType 0 the lower-case education type is prefixed with "по
                    ' программе "; any other value prints the plan's EduTypeName.
                    .Cell(smesh + 7, 9 + addColEnd).Text = CStr(If(GetValueIsDBNull(RUP.PlanParamRow("TypeNameEduType")) = 0, "по программе " & Title.EduType(False, False).ToLower, GetStrValueIsDBNull(RUP.MyPlanRow("EduTypeName"))))

                Else


                    .Row(smesh + 1).AutoFit()
                    .Cell(smesh + 1, 2 + addColStart).FontItalic = False
                    Try
                        tekOrgName = RUP.PlanDS.Филиалы.Rows.Find(RUP.MyPlanRow("КодОрганизации"))("Полное_название") & vbCrLf
                    Catch
                    End Try
                    Try
                        tekOrgName = tekOrgName & RUP.PlanDS.Филиалы.Rows.Find(RUP.MyPlanRow("КодПодразделения"))?("Полное_название")
                    Catch

                    End Try

                    ' RUPText is written to rows 19 and 22. For asAspFGT2022 the second copy is
                    ' set to 16 pt.
                    .Cell(smesh + 9, 4 + addColStart).Text = Title.RUPText
                    .Cell(smesh + 12, 9 + addColEnd).Text = Title.RUPText
                    If RUP.asAspFGT2022 Then
                        .Cell(smesh + 12, 9 + addColEnd).FontSize = 16
                    End If
                    If Not RUP.Settings.Print.Title_HideOdobr Then
                        Dim protokol As String = "Протокол № "
                        If Not RUP.MyPlanRow.IsНомПротокСоветаNull AndAlso RUP.MyPlanRow.НомПротокСовета <> "" Then
                            protokol = protokol & RUP.MyPlanRow.НомПротокСовета
                        Else
                            protokol = protokol & "           "
                        End If

                        protokol = protokol & " от "
                        If Not RUP.MyPlanRow.IsДатаУтверСоветомNull AndAlso RUP.MyPlanRow.ДатаУтверСоветом > Date.FromOADate(0) Then
                            protokol = protokol & CStr(RUP.MyPlanRow.ДатаУтверСоветом)
                        End If
                        ' WhoRatif is followed by the protocol line on a new line, unless
                        ' Title_HideOdobrProtocol drops it. Example: number "3" and a date give
                        ' "Протокол № 3 от <date>".
                        .Cell(smesh + 12, 1 + addColStart).Text = Title.WhoRatif & If(RUP.Settings.Print.Title_HideOdobrProtocol, "", vbCrLf + protokol)
                        .Cell(smesh + 12, 1 + addColStart).WrapText = True
                        .Row(smesh + 12).AutoFit()
                    Else
                        .Cell(smesh + 12, 1 + addColStart).Text = ""
                        .Cell(smesh + 13, 1 + addColStart).Text = ""
                        .Cell(smesh + 14, 1 + addColStart).Text = ""
                    End If

                    ' SpecCode2 is appended when OST is at most 3 and SpecCode has no dot.
                    ' Title_HideSpecCode then blanks the cell and removes its frame.
                    .Cell(smesh + 16, 2 + addColStart).Text = Title.SpecCode & If(RUP.OST <= 3 AndAlso Not Title.SpecCode.Contains("."), Title.SpecCode2, "")
                    If RUP.Settings.Print.Title_HideSpecCode Then
                        .Cell(smesh + 16, 2 + addColStart).Text = ""
                        .Cell(smesh + 16, 2 + addColStart).Border(EdgeEnum.Outside) = FlexCell.LineStyleEnum.None
                    End If
                    If RUP.MyPlanRow.Индивидуальный Then

                        .Cell(smesh + 16, 6 + addColStart).Text = " индивидуальный план " & GetStrValueIsDBNull(RUP.MyPlanRow("ФИО"))
                    Else
                        .Cell(smesh + 16, 6 + addColStart).Text = ""
                    End If
                    .Cell(smesh + 16, 6 + addColStart).WrapText = True
                    .Row(smesh + 16).AutoFit()
                    .Cell(smesh + 18, 2 + addColStart).Text = GetStrValueIsDBNull(RUP.MyPlanRow.Титул) & If(RUP.isBase_OO AndAlso RUP.MyPlanRow("SOOProfile").ToString <> "", ControlChars.NewLine + "Профиль СОО: " + RUP.MyPlanRow("SOOProfile").ToString, "")
                    .Row(smesh + 18).AutoFit()
                    ' After AutoFit, the title row gets 20 extra units of height as spacing below
                    ' the title.
                    .Row(smesh + 18).Height += 20

                    ' Same profile rule as in NewPrint: only an active OOP that has a parent
                    ' counts. When there is no profile, the row is hidden.
                    Dim pr As SOLBEFEN.dsSOLBEFEN.ООПRow = Nothing
                    If RUP.MyPlanRow.IsКодАктивногоООПNull = False Then
                        pr = RUP.PlanDS.ООП.FindByКод(RUP.MyPlanRow.КодАктивногоООП)
                        If pr.IsКодРодительскогоООПNull Then pr = Nothing
                    End If

                    .Cell(smesh + 19, 1 + addColStart).Text = RUP.NameProfil & ":"
                    .Cell(smesh + 19, 1 + addColStart).WrapText = True
                    Try
                        If pr IsNot Nothing Then .Cell(smesh + 19, 2 + addColStart).Text = (If(RUP.Settings.Print.Title_PrintPrefix, GetStrValueIsDBNull(pr("Префикс")) & " ", "") & GetStrValueIsDBNull(pr("Название")))

                    Catch ex As Exception

                    End Try
                    .Row(smesh + 19).AutoFit()
                    .Row(smesh + 19).Visible = pr IsNot Nothing

                    ' Long profile captions widen column 2 to 125 and narrow column 24 to 40.
                    ' Captions of up to 12 characters set column 2 to 90 and column 14 to 70.
                    ' Example: a 13-character caption gives the first layout.
                    If pr IsNot Nothing AndAlso .Cell(smesh + 19, 1 + addColStart).Text.Contains(RUP.NameProfil) Then
                        .Column(1 + addColStart).Width = If(RUP.NameProfil.Length > 12, 125, 90)
                        If RUP.NameProfil.Length > 12 Then
                            .Column(22 + addColEnd).Width = 40
                        Else
                            .Column(12 + addColEnd).Width = 70
                        End If
                    End If
                    ' Each military field fills its value row or hides both its caption and value
                    ' rows.
                    If RUP.MyPlanRow("ВоеннаяСпециальность").ToString <> "" Then
                        .Cell(smesh + 21, 2 + addColStart).Text = RUP.MyPlanRow.ВоеннаяСпециальность
                        .Row(smesh + 21).AutoFit()
                    Else
                        .Row(smesh + 20).Visible = False
                        .Row(smesh + 21).Visible = False
                    End If

                    If RUP.MyPlanRow("Специализация").ToString <> "" Then
                        .Cell(smesh + 23, 2 + addColStart).Text = RUP.MyPlanRow.Специализация
                        .Row(smesh + 23).AutoFit()
                    Else
                        .Row(smesh + 22).Visible = False
                        .Row(smesh + 23).Visible = False
                    End If

                    If RUP.MyPlanRow("Предназначение").ToString <> "" Then
                        .Cell(smesh + 25, 2 + addColStart).Text = RUP.MyPlanRow.Предназначение
                        .Row(smesh + 25).AutoFit()
                    Else
                        .Row(smesh + 24).Visible = False
                        .Row(smesh + 25).Visible = False
                    End If
                    Dim kfd As SOLBEFEN.dsSOLBEFEN.КафедрыRow = Nothing

                    ' The department name is written only when КодПрофКафедры is set; a missing
                    ' row is swallowed by the empty Catch.
                    If RUP.MyPlanRow.IsКодПрофКафедрыNull = False Then
                        kfd = RUP.PlanDS.Кафедры.FindByКод(RUP.MyPlanRow.КодПрофКафедры)
                        Try
                            .Cell(smesh + 26, 2 + addColStart).Text = GetStrValueIsDBNull(kfd.Название)
                        Catch
                        End Try
                    End If
                    .Row(smesh + 26).AutoFit()
                    .Row(smesh + 26).Visible = Not RUP.Settings.Print.Title_HideKaf

                    Dim fr_Факультет As SOLBEFEN.dsSOLBEFEN.ФакультетыRow
                    fr_Факультет = RUP.PlanDS.Факультеты.FindByКод(GetValueIsDBNull(RUP.MyPlanRow("КодФакультета")))
                    ' A faculty that is not found blanks the faculty cell. The type caption is
                    ' written only when Тип is non-empty.
                    Try
                        If fr_Факультет("Тип").ToString <> "" Then
                            .Cell(smesh + 27, 1 + addColStart).Text = fr_Факультет.Тип + ": "
                        End If
                        .Cell(smesh + 27, 2 + addColStart).Text = (fr_Факультет("Факультет")).ToString
                    Catch
                        .Cell(smesh + 27, 2 + addColStart).Text = ""
                    End Try

                    .Row(smesh + 27).AutoFit()
                    .Row(smesh + 27).Visible = Not RUP.Settings.Print.Title_HideFac

                    ' Hiding the qualification also removes every border of columns 2 to 11 in its
                    ' row, so no empty frame is printed.
                    If RUP.Settings.Print.Title_HideKvalif Then
                        .Cell(smesh + 29, 1 + addColStart).Text = ""
                        .Range(smesh + 29, 1 + addColStart, smesh + 29, 11).Borders(EdgeEnum.Right) = FlexCell.LineStyleEnum.None
                        .Range(smesh + 29, 1 + addColStart, smesh + 29, 11).Borders(EdgeEnum.Left) = FlexCell.LineStyleEnum.None
                        .Range(smesh + 29, 1 + addColStart, smesh + 29, 11).Borders(EdgeEnum.Top) = FlexCell.LineStyleEnum.None
                        .Range(smesh + 29, 1 + addColStart, smesh + 29, 11).Borders(EdgeEnum.Bottom) = FlexCell.LineStyleEnum.None
                    Else

                        .Cell(smesh + 29, 1 + addColStart).Text = If(RUP.EduAsp And RUP.OST < 3.5, "Квалификация (степень): ", "Квалификация: ") + RUP.MyPlanRow.Квалификация
                        .Cell(smesh + 29, 1 + addColStart).WrapText = True
                        .Row(smesh + 29).AutoFit()
                    End If

                    'Программа подготовки

                    Dim ssms As Integer = If(RUP.EduAsp = False And RUP.EduOrd_Int = False And RUP.EduAssist = False, 31, 30)
                    ' The program row follows the same rule as in NewPrint. When it is not
                    ' printed, its borders are removed so the slot disappears visually.
                    If Not RUP.EduAsp = True And Not RUP.EduOrd_Int = True And Not RUP.EduAssist = True AndAlso Not RUP.PlanParamRow.IsFlagShowProgrammInTitleNull AndAlso RUP.PlanParamRow.FlagShowProgrammInTitle = True Then
                        Try
                            .Cell(smesh + 30, 1 + addColStart).Text = "Программа подготовки: " & (RUP.MyPlanRow.ПрограммаПодготовкиRow)("Наименование")
                        Catch ex As Exception
                            .Cell(smesh + 30, 1 + addColStart).Text = ""
                            .Range(smesh + 30, 1 + addColStart, smesh + 30, 11).Borders(EdgeEnum.Left) = FlexCell.LineStyleEnum.None
                            .Range(smesh + 30, 1 + addColStart, smesh + 30, 11).Borders(EdgeEnum.Top) = FlexCell.LineStyleEnum.None
                            .Range(smesh + 30, 1 + addColStart, smesh + 30, 11).Borders(EdgeEnum.Right) = FlexCell.LineStyleEnum.None
                        End Try
                    Else
                        .Cell(smesh + 30, 1 + addColStart).Text = ""
                        .Range(smesh + 30, 1 + addColStart, smesh + 30, 11).Borders(EdgeEnum.Left) = FlexCell.LineStyleEnum.None
                        .Range(smesh + 30, 1 + addColStart, smesh + 30, 11).Borders(EdgeEnum.Top) = FlexCell.LineStyleEnum.None
                        .Range(smesh + 30, 1 + addColStart, smesh + 30, 11).Borders(EdgeEnum.Right) = FlexCell.LineStyleEnum.None

                    End If

                    Try
                        .Cell(smesh + ssms, 1 + addColStart).Text = "Форма обучения: " & (RUP.PlanDS.ФормаОбучения.Rows.Find(RUP.MyPlanRow.КодФормыОбучения))("ФормаОбучения")
                    Catch ex As Exception
                        .Cell(smesh + ssms, 1 + addColStart).Text = "Форма обучения: "
                    End Try

                    .Cell(smesh + ssms + 1, 1 + addColStart).Text = RUP.Title.StrSrok & ": " & Title.SrokO(False) & If(RUP.Settings.Sokr, " (ускоренное обучение)", "")
                    ' For EduAsp, EduOrd_Int and EduAssist plans the row after the term is blanked
                    ' and unframed, because the term already moved up one row.
                    If RUP.EduAsp Or RUP.EduOrd_Int Or RUP.EduAssist Then
                        .Cell(smesh + 32, 1 + addColStart).Text = ""
                        .Cell(smesh + 32, 1 + addColStart).Border(EdgeEnum.Bottom) = FlexCell.LineStyleEnum.None
                        .Cell(smesh + 32, 1 + addColStart).Border(EdgeEnum.Left) = FlexCell.LineStyleEnum.None
                        .Cell(smesh + 32, 1 + addColStart).Border(EdgeEnum.Top) = FlexCell.LineStyleEnum.None
                    End If
                    'уровень подготовки
                    If RUP.EduSPO_NPO AndAlso Not RUP.MyPlanRow.IsКодБазыNull Then
                        .Cell(smesh + 33, 1 + addColStart).Text = Title.StrNeedUroven & ": " & RUP.PlanDS.СправочникБазы.FindByКод(RUP.MyPlanRow.КодБазы)?.Наименование
                    Else
                        .Cell(smesh + 33, 1 + addColStart).Text = ""
                        .Cell(smesh + 33, 1 + addColStart).Border(EdgeEnum.Right) = FlexCell.LineStyleEnum.None
                        .Cell(smesh + 33, 1 + addColStart).Border(EdgeEnum.Bottom) = FlexCell.LineStyleEnum.None
                        .Cell(smesh + 33, 1 + addColStart).Border(EdgeEnum.Left) = FlexCell.LineStyleEnum.None
                        .Cell(smesh + 33, 1 + addColStart).Border(EdgeEnum.Top) = FlexCell.LineStyleEnum.None
                        .Row(smesh + 33).Visible = False
                    End If

                    ' EduAsp plans with OST other than 3.5 get the federal-requirements caption
                    ' merged over two rows. Plans with OST 3.5 or higher otherwise pick ФГОС or
                    ' СУОС by TypeOST.
                    If RUP.EduAsp And RUP.OST <> 3.5 Then
                        .Cell(smesh + 31, 13 + addColEnd).Text = "Федеральные государственные трeбования"
                        .Range(smesh + 31, 13 + addColEnd, smesh + 32, 13 + addColEnd).Merge()
                        .Cell(smesh + 31, 13 + addColEnd).WrapText = True
                    ElseIf RUP.OST >= 3.5 Then
                        .Cell(smesh + 31, 13 + addColEnd).Text = If(GetValueIsDBNull(RUP.PlanParamRow("TypeOST")) = 0, "Образовательный стандарт (ФГОС)", "Образовательный стандарт (СУОС)")
                    End If

                    ' asAspFGT2022 relabels the start-year caption and re-fits its row.
                    If RUP.asAspFGT2022 Then
                        .Cell(smesh + 29, 13 + addColEnd).Text = "Год начала освоения"
                        .Row(smesh + 29).AutoFit()
                    End If

                    ' A missing start year blanks the caption and the underline of the value cell.
                    If GetStrValueIsDBNull(RUP.MyPlanRow("ГодНачалаПодготовки")) = "" Then
                        .Cell(smesh + 29, 13 + addColEnd).Text = ""
                        .Cell(smesh + 29, 20 + addColEnd).Border(EdgeEnum.Bottom) = FlexCell.LineStyleEnum.None
                    End If
                    .Cell(smesh + 29, 20 + addColEnd).Text = CStr(GetStrValueIsDBNull(RUP.MyPlanRow("ГодНачалаПодготовки")))
                    .Cell(smesh + 30, 20 + addColEnd).Text = CStr(GetStrValueIsDBNull(RUP.MyPlanRow("УчебныйГод")))

                    ' The two hide settings blank both caption and value, and remove the value's
                    ' underline.
                    If RUP.Settings.Print.Title_HideYearBegin Then
                        .Cell(smesh + 29, 13 + addColEnd).Text = ""
                        .Cell(smesh + 29, 20 + addColEnd).Text = ""
                        .Cell(smesh + 29, 20 + addColEnd).Border(EdgeEnum.Bottom) = FlexCell.LineStyleEnum.None

                    End If

                    If RUP.Settings.Print.Title_HideUchYear Then
                        .Cell(smesh + 30, 13 + addColEnd).Text = ""
                        .Cell(smesh + 30, 20 + addColEnd).Text = ""
                        .Cell(smesh + 30, 20 + addColEnd).Border(EdgeEnum.Bottom) = FlexCell.LineStyleEnum.None
                    End If


                    ' The standard number gets "№" only when it is numeric, and the date follows
                    ' as " от <date>" when present.
                    .Cell(smesh + 31, 20 + addColEnd).Text = (If(IsNumeric(RUP.MyPlanRow("НомерФГОС")), " № ", "")) & GetStrValueIsDBNull(RUP.MyPlanRow("НомерФГОС"))
                    If IsDBNull(RUP.MyPlanRow("ДатаГОСа")) = False Then
                        .Cell(smesh + 31, 20 + addColEnd).Text += " от " & GetTextFromDate(CDate(GetValueIsDBNull(RUP.MyPlanRow("ДатаГОСа"))))
                    End If
                    ' Same program-type text as in the IO branch, except that EduSPO_NPO plans
                    ' drop the "по программе " prefix.
                    .Cell(smesh + 14, 6 + addColStart).Text = CStr(If(GetValueIsDBNull(RUP.PlanParamRow("TypeNameEduType")) = 0, If(RUP.EduSPO_NPO, "", "по программе ") + Title.EduType(False, False).ToLower, GetStrValueIsDBNull(RUP.MyPlanRow("EduTypeName"))))
                    .Cell(smesh + 14, 6 + addColStart).WrapText = True
                    .Row(smesh + 14).AutoFit()


                    ' Plans with EduDPO clear the program type and the standard caption, and
                    ' remove the reference frame in columns 16 to 25.
                    If RUP.EduDPO Then
                        .Cell(smesh + 14, 6 + addColStart).Text = ""
                        .Cell(smesh + 31, 13 + addColEnd).Text = ""
                        .Range(smesh + 31, 14 + addColEnd, smesh + 31, 23 + addColEnd).Borders(EdgeEnum.Outside) = FlexCell.LineStyleEnum.None
                    End If

                    ' The organisation text is padded with two spaces on each side, and its row
                    ' gets 20 units beyond AutoFit.
                    .Cell(smesh + 10, 1 + addColStart).Text = "  " & tekOrgName & "  "
                    .Row(smesh + 10).AutoFit()
                    .Row(smesh + 10).Height += 20
                End If

                '9 часть таблицы "Компонент ПС"      
                Dim rw As Integer = 0
                Dim maxRw As Integer = 0
                Dim fo As String = ""
                Dim fs As String = ""
                Title.GetInForPS(fo, fs)
                ' The professional-standards block starts at row 34 in the IO template and at row
                ' 45 otherwise.
                Dim strPS As Integer = smesh + If(asFENBEDOROst, 24, 35)
                Dim flagGroupPS As Boolean = False

                If Not RUP.Settings.Print.Title_HideGrPS Then
                    flagGroupPS = RUP.PlanDS.ПланыПрофСтандарты.Select(RUP.DefFilterOOPCode("КодООП", 0) & " AND КодГруппыПС is not null").Length > 0
                End If

                Dim flagPS = RUP.PlanDS.ПланыПрофСтандарты.Select(RUP.DefFilterOOPCode("КодООП", 0) & " AND КодПС is not null").Length > 0

                ' Same heading rule as in NewPrint. When there are groups but no individual
                ' standards, the heading range is merged and keeps its template text.
                If (Not flagGroupPS) Or flagPS Then
                    If Not flagGroupPS Then
                        .Cell(strPS, 2 + addColStart).Text = "Профессиональные стандарты"
                    Else
                        .Cell(strPS, 2 + addColStart).Text += ". Профессиональные стандарты"
                    End If
                Else
                    .Range(strPS, 2 + addColStart, strPS, .Cols - 1).MergeCells = True
                End If
                ' rw = 1 makes the first AddRowPS call write into the template row under the
                ' heading. Each later call inserts a row first.
                rw = 1
                If Not RUP.Settings.Print.Title_HidePS Then

                    .Range(strPS, 2 + addColStart, strPS, .Cols - 1).MergeCells = False
                    ' The header cells are split by the two document flags into the same four
                    ' layouts that AddRowPS uses for data rows, so headings line up with the
                    ' columns below.
                    If Not GetValueIsDBNull(RUP.PlanParamRow("FlagVisibleDocNumDateMT")) And Not GetValueIsDBNull(RUP.PlanParamRow("FlagVisibleDocNumDateMU")) Then
                        .Range(strPS, 2 + addColStart, strPS, .Cols - 1).Merge()
                    ElseIf GetValueIsDBNull(RUP.PlanParamRow("FlagVisibleDocNumDateMT")) And Not GetValueIsDBNull(RUP.PlanParamRow("FlagVisibleDocNumDateMU")) Then
                        .Range(strPS, 2 + addColStart, strPS, 23 + addColEnd).Merge()
                        .Range(strPS, 24 + addColEnd, strPS, .Cols - 1).Merge()
                        .Cell(strPS, 24 + addColEnd).Alignment = AlignmentEnum.CenterCenter
                        .Cell(strPS, 24 + addColEnd).Text = "Приказ Минтруда"
                    ElseIf Not GetValueIsDBNull(RUP.PlanParamRow("FlagVisibleDocNumDateMT")) And GetValueIsDBNull(RUP.PlanParamRow("FlagVisibleDocNumDateMU")) Then
                        .Range(strPS, 2 + addColStart, strPS, 23 + addColEnd).Merge()
                        .Range(strPS, 24 + addColEnd, strPS, .Cols - 1).Merge()
                        .Cell(strPS, 24 + addColEnd).Alignment = AlignmentEnum.CenterCenter
                        .Cell(strPS, 24 + addColEnd).Text = "Зарегистрировано в Минюст"
                    Else
                        .Range(strPS, 2 + addColStart, strPS, 20 + addColEnd).Merge()
                        .Range(strPS, 21 + addColEnd, strPS, 23 + addColEnd).Merge()
                        .Cell(strPS, 21 + addColEnd).Alignment = AlignmentEnum.CenterCenter
                        .Cell(strPS, 21 + addColEnd).Text = "Приказ Минтруда"
                        .Range(strPS, 24 + addColEnd, strPS, .Cols - 1).Merge()
                        .Cell(strPS, 24 + addColEnd).Alignment = AlignmentEnum.CenterCenter
                        .Cell(strPS, 24 + addColEnd).Text = "Зарегистрировано в Минюст"


                    End If
                    .Range(strPS, 1 + addColStart, strPS, .Cols - 1).Borders(EdgeEnum.Inside) = FlexCell.LineStyleEnum.Thin
                    .Range(strPS, 1 + addColStart, strPS, .Cols - 1).Borders(EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin

                    'Заполняем ПС         
                    For Each dr As псГруппыRow In RUP.PlanDS.псГруппы.Select(fo)
                        If Not RUP.Settings.Print.Title_HideGrPS Then
                            AddRowPS(flx, dr, strPS, rw)
                        End If
                        'Заполняем стандарты
                        For Each drStand As псСтандартыRow In RUP.PlanDS.псСтандарты.Select(fs & " AND КодГруппы = " & dr.Код)
                            AddRowPS(flx, drStand, strPS, rw)
                        Next
                    Next
                    'Заполняем стандарты не входящие ни в одну группу
                    For Each dr As псСтандартыRow In RUP.PlanDS.псСтандарты.Select(fs & " AND КодГруппы is null")
                        AddRowPS(flx, dr, strPS, rw)
                    Next
                End If

                ' The block is cleared and hidden, from the row above the heading to the last
                ' written row, when OST is below 3.5, when nothing is linked, or when Title_HidePS
                ' is set.
                If (RUP.OST < 3.5) OrElse Not (flagGroupPS Or flagPS) OrElse RUP.Settings.Print.Title_HidePS Then
                    .Range(strPS - 1, 1 + addColStart, strPS + rw, .Cols - 1).ClearAll()
                    .Range(strPS, 1 + addColStart, strPS + rw, .Cols - 1).Borders(EdgeEnum.Outside) = FlexCell.LineStyleEnum.None
                    .Range(strPS, 1 + addColStart, strPS + rw, .Cols - 1).Borders(EdgeEnum.Inside) = FlexCell.LineStyleEnum.None

                    For zi As Integer = strPS - 1 To strPS + rw
                        .Row(zi).Visible = False
                    Next
                    rw += 1
                End If

                ' Activities start right after the standards block, or at row 34 in the IO
                ' template.
                strPS = If(asFENBEDOROst, smesh + 24, strPS + rw + 1)
                rw = 0
                Dim ss As Integer = 0
                'Выводим вид деятельности
                Dim flagVD As Boolean = False
                For i As Integer = 0 To 1
                    ' Same two passes as in NewPrint, but IsNull(Тип,0) makes a null type count as
                    ' 0.
                    Dim arMainVD() As SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиRow = RUP.PlanDS.ПланыВидыДеятельности.Select("КодПлана=" & RUP.MyPlanRow.Код & If(RUP.Settings.Print.Title_HideVD, " and IsSelect=true", "") & " and IsNull(Тип,0)=" & i & " and КодООП=" & If(RUP.MyPlanRow.IsКодАктивногоООПNull,
                             GetValueIsDBNull(RUP.MyPlanRow("КодООП")), RUP.MyPlanRow("КодАктивногоООП")), "Основной DESC")
                    Dim aroMainVD() As SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиRow = RUP.PlanDS.ПланыВидыДеятельности.Select("КодПлана=" & RUP.MyPlanRow.Код & " and Основной=true" & If(RUP.Settings.Print.Title_HideVD, " and IsSelect=true", "") & " and IsNull(Тип,0)=" & i & " and КодООП=" &
                    If(RUP.MyPlanRow.IsКодАктивногоООПNull,
                    GetValueIsDBNull(RUP.MyPlanRow("КодООП")), RUP.MyPlanRow("КодАктивногоООП")))

                    If arMainVD.Length <> 0 Then
                        rw += If(flagVD, 1, 0) 'добавляем 1 строки, т.к. уже была вставлена одна пустая строка
                        ' When the heading row falls past the sheet's end, a row is added and
                        ' framed over columns 2 to 13.
                        If strPS + rw >= .Rows Then
                            .Rows += 1
                            .Range(strPS + rw, 1 + addColStart, strPS + rw, 11 + addColEnd).Borders(EdgeEnum.Inside) = FlexCell.LineStyleEnum.Thin
                            .Range(strPS + rw, 1 + addColStart, strPS + rw, 11 + addColEnd).Borders(EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin
                        End If

                        ' When both Title_HideVD and Title_HideCheckVD are set, the IsSelect
                        ' column is dropped. The heading then starts in column 2, or, when main
                        ' activities exist, column 2 holds "Основной" and the heading sits in
                        ' column 3. Otherwise the heading goes to column 3, or to column 4 when
                        ' main activities exist.
                        If RUP.Settings.Print.Title_HideVD AndAlso RUP.Settings.Print.Title_HideCheckVD Then
                            If aroMainVD.Length = 0 Then
                                .Range(strPS + rw, 1 + addColStart, strPS + rw, 11 + addColEnd).Merge()
                                .Cell(strPS + rw, 1 + addColStart).Alignment = AlignmentEnum.LeftCenter
                                .Cell(strPS + rw, 1 + addColStart).Font = New Font("Arial", 10, FontStyle.Italic)
                                .Cell(strPS + rw, 1 + addColStart).Text = RUP.NameVD(True, i)
                            ElseIf RUP.OST >= 3.5 Then
                                .Cell(strPS + rw, 1 + addColStart).Alignment = AlignmentEnum.CenterCenter
                                .Cell(strPS + rw, 1 + addColStart).Text = "Основной"
                                .Range(strPS + rw, 2 + addColStart, strPS + rw, 11 + addColEnd).Merge()
                                .Cell(strPS + rw, 2 + addColStart).Alignment = AlignmentEnum.LeftCenter
                                .Cell(strPS + rw, 2 + addColStart).Font = New Font("Arial", 10, FontStyle.Italic)
                                .Cell(strPS + rw, 2 + addColStart).Text = RUP.NameVD(True, i)
                            End If
                        Else
                            If aroMainVD.Length = 0 Then
                                .Range(strPS + rw, 2 + addColStart, strPS + rw, 11 + addColEnd).Merge()
                                .Cell(strPS + rw, 2 + addColStart).Alignment = AlignmentEnum.LeftCenter
                                .Cell(strPS + rw, 2 + addColStart).Font = New Font("Arial", 10, FontStyle.Italic)
                                .Cell(strPS + rw, 2 + addColStart).Text = RUP.NameVD(True, i)
                            ElseIf RUP.OST >= 3.5 Then
                                .Cell(strPS + rw, 3 + addColStart).Font = New Font("Arial", 10, FontStyle.Italic)
                                .Cell(strPS + rw, 3 + addColStart).Text = RUP.NameVD(True, i)
                            End If
                        End If
                        ss = 0

                        For Each zapVD As SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиRow In arMainVD
                            Dim VD As SOLBEFEN.dsSOLBEFEN.ВидыДеятельностиRow = RUP.PlanDS.ВидыДеятельности.FindByКод(zapVD.КодВидаДеятельности)
                            rw += 1
                            If strPS + rw >= .Rows Then .Rows += 1
                            ' Each activity row merges columns 4 to 13 for the name and frames
                            ' columns 2 to 13. Rows past the sheet's end are added first.
                            .Range(strPS + rw, 3 + addColStart, strPS + rw, 11 + addColEnd).Merge()
                            .Cell(strPS + rw, 1 + addColStart).CellType = FlexCell.CellTypeEnum.TextBox
                            .Cell(strPS + rw, 2 + addColStart).CellType = FlexCell.CellTypeEnum.TextBox
                            .Range(strPS + rw, 1 + addColStart, strPS + rw, 11 + addColEnd).Borders(EdgeEnum.Inside) = FlexCell.LineStyleEnum.Thin
                            .Range(strPS + rw, 1 + addColStart, strPS + rw, 11 + addColEnd).Borders(EdgeEnum.Outside) = FlexCell.LineStyleEnum.Thin


                            Dim titleVD As String = VD("Наименование")
                            If RUP.HasAltNameProfession Then
                                If RUP.Settings.Print.Title_SPOProfInfoMode = 2 Then
                                    titleVD = VD("Name").ToString
                                ElseIf RUP.Settings.Print.Title_SPOProfInfoMode = 0 AndAlso VD.Item("НаименованиеПоПеречню").ToString <> "" Then
                                    titleVD = VD.Item("НаименованиеПоПеречню").ToString
                                End If
                            End If


                            ' The columns match the heading variants: without the IsSelect column,
                            ' either the name alone or a "+"/"-" for Основной then the name.
                            ' Otherwise "+"/"-" for IsSelect, then either the name or the Основной
                            ' mark and the name.
                            If RUP.Settings.Print.Title_HideVD AndAlso RUP.Settings.Print.Title_HideCheckVD Then
                                If aroMainVD.Length = 0 Then

                                    .Range(strPS + rw, 1 + addColStart, strPS + rw, 11 + addColEnd).Merge()
                                    .Cell(strPS + rw, 1 + addColStart).CellType = FlexCell.CellTypeEnum.TextBox
                                    .Cell(strPS + rw, 1 + addColStart).Text = titleVD
                                    .Row(strPS + rw).Visible = True
                                    .Cell(strPS + rw, 1 + addColStart).WrapText = True
                                    .Row(strPS + rw).AutoFit()
                                Else
                                    .Cell(strPS + rw, 1 + addColStart).Text = If(CBool(zapVD("Основной")), "+", "-")
                                    .Cell(strPS + rw, 1 + addColStart).Alignment = AlignmentEnum.CenterCenter
                                    .Range(strPS + rw, 2 + addColStart, strPS + rw, 11 + addColEnd).Merge()
                                    .Cell(strPS + rw, 2 + addColStart).CellType = FlexCell.CellTypeEnum.TextBox
                                    .Cell(strPS + rw, 2 + addColStart).Text = titleVD
                                    .Row(strPS + rw).Visible = True
                                    .Cell(strPS + rw, 2 + addColStart).WrapText = True
                                    .Row(strPS + rw).AutoFit()
                                End If
                            Else
                                .Cell(strPS + rw, 1 + addColStart).Text = If(CBool(zapVD("IsSelect")), "+", "-")
                                .Cell(strPS + rw, 1 + addColStart).Alignment = AlignmentEnum.CenterCenter
                                If aroMainVD.Length = 0 Then

                                    .Range(strPS + rw, 2 + addColStart, strPS + rw, 11 + addColEnd).Merge()
                                    .Cell(strPS + rw, 2 + addColStart).CellType = FlexCell.CellTypeEnum.TextBox
                                    .Cell(strPS + rw, 2 + addColStart).Text = titleVD
                                    .Row(strPS + rw).Visible = True
                                    .Cell(strPS + rw, 2 + addColStart).WrapText = True
                                    .Row(strPS + rw).AutoFit()
                                Else
                                    .Cell(strPS + rw, 2 + addColStart).Text = If(CBool(zapVD("Основной")), "+", "-")
                                    .Cell(strPS + rw, 2 + addColStart).Alignment = AlignmentEnum.CenterCenter
                                    .Cell(strPS + rw, 3 + addColStart).Text = titleVD
                                    .Row(strPS + rw).Visible = True
                                    .Cell(strPS + rw, 3 + addColStart).WrapText = True
                                    .Row(strPS + rw).AutoFit()
                                End If
                            End If

                            ' A row taller than 20 is split into 20-unit rows, and the mark and
                            ' name columns are merged down across them. Example: height 45 gives
                            ' 45 \ 20 = 2, plus 1 for the remainder, so 3 rows. Two extra rows of
                            ' 20 are set, the first row is set back to 20, and rw advances by 2.
                            ss = 1
                            If .Row(strPS + rw).Height > 20 Then
                                ss = .Row(strPS + rw).Height \ 20
                                If .Row(strPS + rw).Height Mod 20 > 0 Then ss += 1
                                If ss > 1 Then
                                    For zs As Integer = 1 To ss - 1
                                        If (strPS + rw + zs) > (.Rows - 1) Then
                                            .Rows += 1
                                        End If
                                        .Row(strPS + rw + zs).Height = 20
                                    Next
                                    .Range(strPS + rw, 1 + addColStart, strPS + rw + ss - 1, 3 + addColStart).Locked = False
                                    .Range(strPS + rw, 1 + addColStart, strPS + rw + ss - 1, 1 + addColStart).Merge()
                                    .Range(strPS + rw, 2 + addColStart, strPS + rw + ss - 1, 2 + addColStart).Merge()
                                    .Range(strPS + rw, 3 + addColStart, strPS + rw + ss - 1, 3 + addColStart).Merge()
                                End If
                            End If
                            .Row(strPS + rw).Height = 20
                            rw += ss - 1
                        Next
                        ' flagVD records that at least one type printed activities, which decides
                        ' whether the block is cleared below.
                        flagVD = flagVD Or arMainVD.Length > 0
                    End If
                Next

                ' The whole activity area, columns 2 to 13 from strPS to the end, is cleared and
                ' unframed when OST is below 3.5 for plans other than EduOrd_Int, when no
                ' activities were printed, or for EduSPO3p and EduSPO3pp plans.
                If (RUP.OST < 3.5 AndAlso Not RUP.EduOrd_Int) OrElse (Not flagVD OrElse RUP.EduSPO3p OrElse RUP.EduSPO3pp) Then
                    .Range(strPS, 1 + addColStart, .Rows - 1, 11 + addColEnd).ClearAll()
                    For zs As Integer = strPS To .Rows - 1
                        .Cell(zs, 1 + addColStart).Border(EdgeEnum.Outside) = FlexCell.LineStyleEnum.None
                        .Cell(zs, 1 + addColStart).Border(EdgeEnum.Inside) = FlexCell.LineStyleEnum.None
                        .Cell(zs, 1 + addColStart).CellType = FlexCell.CellTypeEnum.TextBox
                        .Cell(zs, 2 + addColStart).CellType = FlexCell.CellTypeEnum.TextBox
                        .Cell(zs, 1 + addColStart).Text = ""
                    Next
                End If
                ' maxRw keeps the activities' extent, so that rows below both the activities and
                ' the signature rows printed beside them can be hidden later.
                maxRw = rw
                rw = 0
                Dim arPD_Podp() As SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow = Nothing
                Dim strmax As Integer = 1
                If Not RUP.Settings.Print.Title_MilTemplate Then
                    arPD_Podp = RUP.PlanDS.ДолжЛица_Планы.Select(RUP.Title.signQuery(0), "КодПлана ASC")
                    strmax = arPD_Podp.Length
                    ' Signature rows start in column 2 in the IO template, and in column 15
                    ' otherwise, beside the activity rows.
                    Dim strSign As Integer = If(asFENBEDOROst, 1 + addColStart, 13 + addColEnd)
                    Dim list As List(Of ApproveRow)
                    ' Outside the military template, rows smesh+3 to smesh+9 are hidden; the IO
                    ' template keeps them, as its heading and approval are written there.
                    If Not asFENBEDOROst Then
                        For zs As Integer = 3 To 9
                            .Row(smesh + zs).Visible = False
                        Next
                    End If

                    ' Agreement signatures are written here only when they are not hidden and
                    ' Title.IsMultiSign is off; the multi-sign layout appends its own blocks at
                    ' the end of the sheet.
                    If Not RUP.Settings.Print.Title_HideSogl AndAlso Not Title.IsMultiSign Then
                        For Each zap As SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow In arPD_Podp
                            If Not zap.IsАктивныйNull Then
                                If zap.Активный AndAlso Not zap.IsКодДолжЛицаNull Then ' Активный
                                    Dim zapDolgcty As SOLBEFEN.dsSOLBEFEN.ДолжностныеЛицаRow = RUP.PlanDS.ДолжностныеЛица.FindByКод(zap.КодДолжЛица)
                                    If zapDolgcty IsNot Nothing Then
                                        rw += 1
                                        If strPS + rw > .Rows - 1 Then
                                            .Rows += 1
                                        End If
                                        ' Each signature row merges 8 columns for the position, 2
                                        ' underlined columns for the handwritten signature, and 6
                                        ' columns for "/ name /" in italics.
                                        .Range(strPS + rw, strSign, strPS + rw, strSign + 7).Merge()
                                        .Cell(strPS + rw, strSign).Alignment = AlignmentEnum.LeftBottom
                                        .Range(strPS + rw, strSign + 8, strPS + rw, strSign + 9).Merge()
                                        .Range(strPS + rw, strSign + 10, strPS + rw, strSign + 15).Merge()
                                        .Cell(strPS + rw, strSign + 10).Alignment = AlignmentEnum.LeftBottom
                                        .Cell(strPS + rw, strSign + 8).Border(EdgeEnum.Bottom) = FlexCell.LineStyleEnum.Thin

                                        .Cell(strPS + rw, strSign).FontSize = 10
                                        .Cell(strPS + rw, strSign + 10).FontSize = 10
                                        .Cell(strPS + rw, strSign + 10).FontItalic = True

                                        .Cell(strPS + rw, strSign).Text = (zapDolgcty.Должность)
                                        Dim s = If(zapDolgcty.ФИО <> "", "/ ", "")
                                        .Cell(strPS + rw, strSign + 10).Text = s + zapDolgcty.ФИО + s

                                        .Row(strPS + rw).Visible = True
                                        .Cell(strPS + rw, strSign).WrapText = True
                                        .Row(strPS + rw).AutoFit()
                                        ss = 1
                                        ' The height comes from the larger of AutoFit and
                                        ' GetHeightRectangle, measured against the summed width of
                                        ' the 8 position columns. Rows are then split into 20-unit
                                        ' rows the same way as the activities. Example: a measured
                                        ' height of 48 gives 3 rows.
                                        Dim w As Integer = 0
                                        For zs As Integer = strSign To strSign + 7
                                            w += .Column(zs).Width
                                        Next
                                        Dim hgt = Math.Max(.Row(strPS + rw).Height, GetHeightRectangle(.Cell(strPS + rw, strSign).Text, flx, .Cell(strPS + rw, strSign).Font, w))
                                        If hgt > 20 Then
                                            ss = hgt \ 20
                                            If hgt Mod 20 > 0 Then ss += 1
                                            If ss > 1 Then
                                                For zs As Integer = 1 To ss - 1
                                                    If (strPS + rw + zs) > (.Rows - 1) Then
                                                        .Rows += 1
                                                    End If
                                                    .Row(strPS + rw + zs).Height = 20
                                                Next
                                                .Range(strPS + rw, strSign, strPS + rw + ss - 1, strSign + 10).Locked = False
                                                .Range(strPS + rw, strSign, strPS + rw + ss - 1, strSign).Merge()
                                                .Range(strPS + rw, strSign + 8, strPS + rw + ss - 1, strSign + 8).Merge()
                                                .Range(strPS + rw, strSign + 10, strPS + rw + ss - 1, strSign + 10).Merge()
                                            End If
                                        End If
                                        .Row(strPS + rw).Height = 20
                                        rw += ss - 1
                                    End If
                                End If
                            End If
                        Next

                        ' Every row below the last signature is cleared in the signature columns,
                        ' and its underlines are removed.
                        For zs As Integer = strPS + rw + 1 To .Rows - 1
                            .Cell(zs, strSign).ClearBackColor()
                            .Cell(zs, strSign).Text = ""
                            .Cell(zs, strSign + 10).ClearBackColor()
                            .Cell(zs, strSign + 8).Border(EdgeEnum.Bottom) = FlexCell.LineStyleEnum.None
                            .Cell(zs, strSign + 10).Border(EdgeEnum.Bottom) = FlexCell.LineStyleEnum.None
                            .Cell(zs, strSign + 10).Text = ""
                        Next
                        ' Rows below both the activities and the signatures are hidden. The
                        ' heading row stays visible when there are signatures or activities.
                        If rw > maxRw Then maxRw = rw
                        For zs As Integer = strPS + maxRw + 1 To .Rows - 1
                            .Row(zs).Visible = False
                        Next

                        .Row(strPS).Visible = arPD_Podp.Length > 0 Or flagVD

                    Else
                        ' When agreement signatures are not printed here, the heading area in the
                        ' signature columns is cleared.
                        .Range(strPS, strSign, strPS + 1, 23 + addColEnd).ClearAll()
                    End If

                    ' The agreement heading at row strPS, column 15 is blanked when there are no
                    ' links or they are hidden.
                    If arPD_Podp.Length < 1 OrElse RUP.Settings.Print.Title_HideSogl Then
                        .Cell(strPS, 13 + addColEnd).Text = ""
                    End If

                    ' Only the first approval is printed. The IO template gets position, date and
                    ' name in rows 14 to 16 of column 20. The other template gets GetFullText in
                    ' row 22, column 22, with the date left out when Title_HideDateUtv is set.
                    list = RUP.Title.GetApprove(0)
                    For Each item As ApproveRow In list
                        If asFENBEDOROst Then
                            Try
                                .Cell(smesh + 4, 18 + addColEnd).Text = item.Post
                            Catch ex As Exception
                                .Cell(smesh + 4, 18 + addColEnd).Text = ""
                            End Try
                            .Cell(smesh + 4, 18 + addColEnd).WrapText = True
                            Try
                                .Cell(smesh + 6, 18 + addColEnd).Text = item.FIO
                            Catch ex As Exception
                                .Cell(smesh + 6, 18 + addColEnd).Text = ""
                            End Try
                            .Row(smesh + 6).AutoFit()
                            .Cell(smesh + 5, 18 + addColEnd).Text = If(RUP.Settings.Print.Title_HideDateUtv, "", item.ApproveDateStr)
                            Exit For
                        End If
                        Try
                            .Cell(smesh + 12, 20 + addColEnd).Text = item.GetFullText(RUP.Settings.Print.Title_HideDateUtv)
                            .Row(smesh + 12).AutoFit()
                        Catch ex As Exception
                            .Cell(smesh + 12, 20 + addColEnd).Text = ""
                        End Try
                        Exit For
                    Next

                    ' Title_HideUtv or IsMultiSign clears the single-approval block. In the other
                    ' template its spacer row also shrinks to height 5.
                    If RUP.Settings.Print.Title_HideUtv OrElse Title.IsMultiSign Then
                        If asFENBEDOROst Then
                            .Cell(smesh + 4, 18 + addColEnd).Text = ""
                            .Cell(smesh + 6, 18 + addColEnd).Text = ""
                            .Cell(smesh + 5, 18 + addColEnd).Text = ""
                        Else
                            .Row(smesh + 11).Height = 5
                            .Cell(smesh + 11, 20 + addColEnd).Text = ""
                            .Cell(smesh + 12, 20 + addColEnd).Text = ""
                        End If
                    End If
                Else ' Military
                    ' The military layout clears everything from column 15 onward below strPS. It
                    ' then prints the first agreement and first approval officials with position,
                    ' rank and name in the top rows.
                    .Range(strPS, 13 + addColEnd, .Rows - 1, .Cols - 1).ClearAll() 'очищаем место под подписание
                    Dim zapDolgctySogl As SOLBEFEN.dsSOLBEFEN.ДолжностныеЛицаRow = Nothing
                    Dim zapDolgctyutv As SOLBEFEN.dsSOLBEFEN.ДолжностныеЛицаRow = Nothing

                    arPD_Podp = RUP.PlanDS.ДолжЛица_Планы.Select(RUP.Title.signQuery(0), "КодПлана ASC")
                    If arPD_Podp.Length > 0 Then
                        zapDolgctySogl = RUP.PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(arPD_Podp(0)("КодДолжЛица")))
                    End If

                    arPD_Podp = RUP.PlanDS.ДолжЛица_Планы.Select(RUP.Title.utvQuery(0), "КодПлана ASC")
                    If arPD_Podp.Length > 0 Then
                        zapDolgctyutv = RUP.PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(arPD_Podp(0)("КодДолжЛица")))
                    End If

                    If zapDolgctySogl IsNot Nothing Then

                        .Cell(smesh + 4, 1 + addColStart).Text = zapDolgctySogl.Должность
                        .Cell(smesh + 6, 1 + addColStart).Text = If(zapDolgctySogl.IsЗваниеNull, "", zapDolgctySogl.Звание)
                        .Cell(smesh + 6, 4 + addColStart).Text = zapDolgctySogl.ФИО & " "
                        .Cell(smesh + 8, 1 + addColStart).Text = DateTemplate
                    End If
                    If RUP.Settings.Print.Title_HideSogl Then
                        .Cell(smesh + 3, 1 + addColStart).Text = ""
                        .Cell(smesh + 4, 1 + addColStart).Text = ""
                        .Cell(smesh + 6, 1 + addColStart).Text = ""
                        .Cell(smesh + 6, 4 + addColStart).Text = ""
                        .Cell(smesh + 8, 1 + addColStart).Text = ""

                    End If
                    If zapDolgctyutv IsNot Nothing Then

                        .Cell(smesh + 4, 17 + addColEnd).Text = zapDolgctyutv.Должность
                        .Cell(smesh + 6, 17 + addColEnd).Text = If(zapDolgctyutv.IsЗваниеNull, "", zapDolgctyutv.Звание)
                        .Cell(smesh + 6, 22 + addColEnd).Text = zapDolgctyutv.ФИО & " "
                        ' arPD_Podp now holds the utvQuery rows. The approval date is printed as a
                        ' long ru-RU date, or DateTemplate when it is null or at the OLE zero
                        ' date.
                        .Cell(smesh + 8, 17 + addColEnd).Text = If(arPD_Podp(0).IsДатаNull OrElse arPD_Podp(0).Дата = Date.FromOADate(0), DateTemplate, arPD_Podp(0).Дата.ToString("D", System.Globalization.CultureInfo.CreateSpecificCulture("ru-RU")))

                    End If
                    If RUP.Settings.Print.Title_HideDateUtv Then
                        .Cell(smesh + 8, 17 + addColEnd).Text = ""
                    End If
                    If RUP.Settings.Print.Title_HideUtv Then
                        .Cell(smesh + 3, 17 + addColEnd).Text = ""
                        .Cell(smesh + 4, 17 + addColEnd).Text = ""
                        .Cell(smesh + 6, 17 + addColEnd).Text = ""
                        .Cell(smesh + 6, 22 + addColEnd).Text = ""
                        .Cell(smesh + 8, 17 + addColEnd).Text = ""
                    End If
                    .Row(smesh + 4).AutoFit()
                    .Row(smesh + 6).AutoFit()
                    ' Rows 21 to 25 are cleared from column 8 on, and row 21 is hidden.
                    ' Title_HideOdobr also hides rows 22 to 24.
                    .Range(smesh + 11, 7 + addColStart, smesh + 15, .Cols - 1).ClearAll() 'стираем лишние строки
                    .Range(smesh + 12, 21 + addColEnd, smesh + 12, 23 + addColEnd).Borders(EdgeEnum.Bottom) = FlexCell.LineStyleEnum.None

                    .Row(smesh + 11).Visible = False

                    If RUP.Settings.Print.Title_HideOdobr Then
                        .Row(smesh + 12).Visible = False
                        .Row(smesh + 13).Visible = False
                        .Row(smesh + 14).Visible = False
                    End If
                End If

                .Row(smesh + 12).AutoFit()
                ' Column 0 and row 0 are hidden. Rows 1 and 10 and columns 1 and 10 shrink to 1,
                ' so the template's edge rows and columns take no space.
                .Column(0).Visible = False
                .Row(0).Visible = False
                .Row(1).Height = 1
                .Row(10).Height = 1
                .Column(1).Width = 1
                .Column(10).Width = 1

                ' Multi-sign approvals are inserted from row 21 in pairs: three rows each (a
                ' spacer of 5, "УТВЕРЖДАЮ", and the full text), left half from column 2 and right
                ' half from column 22. Example: 3 approvals give a pair, then a single left one,
                ' which is 6 inserted rows.
                If Title.IsMultiSign AndAlso Not RUP.Settings.Print.Title_HideUtv Then
                    Dim str As Integer = smesh + 11
                    Dim listap = RUP.Title.GetApprove(0)
                    For i = 1 To listap.Count Step 2
                        .InsertRow(str, 3)
                        .Row(str).Height = 5
                        .Row(str + 1).Height = 30
                        .Row(str + 2).Height = 30


                        .Range(str + 1, 0, str + 1, .Cols - 1).Font = New Font("Times New Roman", 14, FontStyle.Bold)
                        .Range(str + 1, 0, str + 1, .Cols - 1).Alignment = AlignmentEnum.CenterCenter
                        .Range(str + 2, 0, str + 2, .Cols - 1).Font = New Font("Times New Roman", 12, FontStyle.Italic)
                        .Range(str + 2, 0, str + 2, .Cols - 1).Alignment = AlignmentEnum.CenterTop


                        .Range(str + 1, addColEnd, str + 1, 6 + addColEnd).Merge()
                        .Cell(str + 1, addColEnd).WrapText = True
                        .Cell(str + 1, addColEnd).Text = "УТВЕРЖДАЮ"

                        .Range(str + 2, addColEnd, str + 2, 6 + addColEnd).Merge()
                        .Cell(str + 2, addColEnd).WrapText = True
                        .Cell(str + 2, addColEnd).Text = CType(listap(i - 1).GetFullText(RUP.Settings.Print.Title_HideDateUtv), String)

                        If i < listap.Count Then
                            .Range(str + 1, 20 + addColEnd, str + 1, .Cols - 1).Merge()
                            .Cell(str + 1, 20 + addColEnd).WrapText = True
                            .Cell(str + 1, 20 + addColEnd).Text = "УТВЕРЖДАЮ"

                            .Range(str + 2, 20 + addColEnd, str + 2, .Cols - 1).Merge()
                            .Cell(str + 2, 20 + addColEnd).WrapText = True
                            .Cell(str + 2, 20 + addColEnd).Text = CType(listap(i).GetFullText(RUP.Settings.Print.Title_HideDateUtv), String)
                        End If


                        .Row(str + 1).AutoFit()
                        If .Row(str + 1).Height < 30 Then
                            .Row(str + 1).Height = 30
                        End If
                        .Row(str + 2).AutoFit()
                        If .Row(str + 2).Height < 30 Then
                            .Row(str + 2).Height = 30
                        End If

                        str += 3
                    Next
                    If Not RUP.Settings.Print.Title_HideSogl Then

                        ' Agreement groups are appended at the bottom of the sheet in pairs. Each
                        ' pair adds a spacer, a heading and the longer group's count of rows.
                        ' Example: groups of 3 and 1 officials add 5 rows.
                        Dim listsgl = RUP.Title.GetSigns(0)
                        Dim sti = .Rows
                        For i = 1 To listsgl.Count Step 2
                            str = .Rows
                            Dim lsgn = listsgl.Values(i - 1)
                            Dim lsgn2 = If(i < listsgl.Count, listsgl.Values(i), New List(Of ДолжностныеЛицаRow))


                            .Rows += Math.Max(lsgn.Count, lsgn2.Count) + 2
                            .Range(str, 0, .Rows - 1, .Cols - 1).MergeCells = False

                            .Row(str).Height = 5
                            .Row(str + 1).Height = 30

                            .Range(str + 1, 0, str + 1, .Cols - 1).Font = New Font("Times New Roman", 12, FontStyle.Bold)

                            .Range(str + 2, 0, .Rows - 1, .Cols - 1).Font = New Font("Times New Roman", 10, FontStyle.Italic)
                            Dim strSign As Integer = 14 + addColEnd
                            Dim strFilial As Integer = addColEnd
                            Dim strKA = strSign - 2

                            ' The first group of a pair goes on the right from column 16, the
                            ' second on the left from column 2 to 14. Headings read "СОГЛАСОВАНИЕ"
                            ' plus the branch's short name, found by the group's key.
                            Dim fil = RUP.PlanDS.Филиалы.FindByКод_филиала(listsgl.Keys(i - 1))
                            .Range(str + 1, strSign, str + 1, .Cols - 1).Merge()
                            .Cell(str + 1, strSign).WrapText = True
                            .Cell(str + 1, strSign).Text = "СОГЛАСОВАНИЕ " & If(fil IsNot Nothing, fil.Краткое_Название, "")
                            rw = 1
                            For Each z In lsgn
                                rw += 1
                                .Range(str + rw, strSign, str + rw, strSign + 7).Merge()
                                .Cell(str + rw, strSign).Alignment = AlignmentEnum.LeftBottom
                                .Range(str + rw, strSign + 8, str + rw, strSign + 9).Merge()
                                .Range(str + rw, strSign + 10, str + rw, .Cols - 1).Merge()
                                .Cell(str + rw, strSign + 10).Alignment = AlignmentEnum.LeftBottom
                                .Cell(str + rw, strSign + 8).Border(EdgeEnum.Bottom) = FlexCell.LineStyleEnum.Thin

                                .Cell(str + rw, strSign).Text = (z.Должность)
                                Dim ch = If(z.ФИО <> "", "/ ", "")
                                .Cell(str + rw, strSign + 10).Text = ch + z.ФИО + ch
                                .Row(str + rw).Visible = True
                                .Cell(str + rw, strSign).WrapText = True
                                .Row(str + rw).AutoFit()
                            Next

                            If lsgn2.Count > 0 Then
                                fil = RUP.PlanDS.Филиалы.FindByКод_филиала(listsgl.Keys(i))
                                .Range(str + 1, strFilial, str + 1, strKA).Merge()
                                .Cell(str + 1, strFilial).WrapText = True
                                .Cell(str + 1, strFilial).Text = "СОГЛАСОВАНИЕ " & If(fil IsNot Nothing, fil.Краткое_Название, "")
                                rw = 1
                                For Each z In lsgn2
                                    rw += 1
                                    .Range(str + rw, strFilial, str + rw, strFilial + 3).Merge()
                                    .Cell(str + rw, strFilial).Alignment = AlignmentEnum.LeftBottom
                                    .Range(str + rw, strFilial + 4, str + rw, strFilial + 5).Merge()
                                    .Range(str + rw, strFilial + 6, str + rw, strKA).Merge()
                                    .Cell(str + rw, strFilial + 6).Alignment = AlignmentEnum.LeftBottom
                                    .Cell(str + rw, strFilial + 4).Border(EdgeEnum.Bottom) = FlexCell.LineStyleEnum.Thin
                                    .Cell(str + rw, strFilial).WrapText = True
                                    .Cell(str + rw, strFilial).Text = (z.Должность)
                                    Dim ch = If(z.ФИО <> "", "/ ", "")
                                    .Cell(str + rw, strFilial + 6).WrapText = True
                                    .Cell(str + rw, strFilial + 6).Text = ch + z.ФИО + ch
                                    .Row(str + rw).Visible = True
                                    .Row(str + rw).AutoFit()
                                Next
                            End If
                        Next


                    End If

                End If

                If asFENBEDOROst = False Then
                    '1.Учреждение
                    Dim arrTekOrgName = Title.RUPMinistry.Split(New Char() {"|"c}, StringSplitOptions.RemoveEmptyEntries)
                    If arrTekOrgName.Length > 0 Then
                        For i = 1 To arrTekOrgName.Length
                            If i > 1 Then
                                .InsertRow(smesh + i, 1)
                                .Range(smesh + i, 2 + addColStart, smesh + i, .Cols - 2).Merge()
                            End If
                            Try
                                .Cell(smesh + i, 2 + addColStart).Text = arrTekOrgName(i - 1)
                            Catch ex As Exception
                                .Cell(smesh + i, 2 + addColStart).Text = ""
                            End Try
                            .Row(smesh + i).Visible = True
                            .Row(smesh + i).AutoFit()

                        Next
                    Else
                        Try
                            .Cell(smesh + 1, 2 + addColStart).Text = ""
                        Catch ex As Exception
                        End Try
                    End If
                End If


                ' Redrawing is restored and the grid refreshed, so that output measures the final
                ' layout.
                .AutoRedraw = True
                .Refresh()
                Try
                    ' The default printer's name is taken. Any failure here, such as having no
                    ' printers, is ignored and the grid keeps its own printer.
                    Dim prTN As New System.Drawing.Printing.PrinterSettings
                    .PageSetup.PrinterName = prTN.PrinterName
                Catch ex As Exception
                End Try

                ' Without a saved page setup, the margins are 0.7 and the page is centred. Black
                ' and white and vertical centring are used only when there is no electronic
                ' signature, so the stamp keeps its colours.
                If PS Is Nothing Then

                    With .PageSetup
                        .BlackAndWhite = Not RUP.Settings.Print.flagElectSign
                        .LeftMargin = 0.7
                        .TopMargin = 0.7
                        .RightMargin = 0.7
                        .BottomMargin = 0.7
                        .CenterHorizontally = True
                        .CenterVertically = Not RUP.Settings.Print.flagElectSign
                        ' CInt(True) is -1. Without a signature the first case needs strmax <= -1,
                        ' which never holds, so the zoom is 75. With a signature it needs strmax
                        ' <= 0, so no agreement rows give 80 and any rows give 75.
                        Select Case strmax
                            Case Is <= CInt(Not RUP.Settings.Print.flagElectSign)
                                .Zoom = 80
                            Case Is > -1
                                .Zoom = 75
                        End Select

                    End With
                Else
                    ' A saved page setup is copied property by property, and then the two
                    ' signature-dependent switches are recomputed.
                    CopyPropObj(PS, .PageSetup)
                    With .PageSetup
                        .BlackAndWhite = Not RUP.Settings.Print.flagElectSign
                        .CenterVertically = Not RUP.Settings.Print.flagElectSign
                    End With

                End If

                If CopyT = 1 Then
                    .ExportToExcel(CorPath(fileSheetName), True, True)
                ElseIf CopyT = 2 Then
                    If Not RUP.Settings.Print.Title_ReadablePDF Then
                        .ExportToPDF(CorPath(fileSheetName))
                    Else
                        ' Readable PDF: the grid is exported to xls, loaded into a spreadsheet
                        ' control set to landscape with text-formatted cells, and exported to PDF
                        ' from there. The xls file takes the PDF path with its extension changed,
                        ' and stays on disk.
                        Dim pdf_Path = CorPath(fileSheetName)
                        Dim xls_Path = System.IO.Path.ChangeExtension(pdf_Path, "xls")
                        .ExportToExcel(xls_Path, True, True)
                        Dim shFrm As New frmSHeet
                        Dim shCtrl As DevExpress.XtraSpreadsheet.SpreadsheetControl = shFrm.SpreadsheetControl1
                        shCtrl.LoadDocument(xls_Path)
                        With shCtrl.Document.Worksheets(0)
                            .ActiveView.Orientation = DevExpress.Spreadsheet.PageOrientation.Landscape
                            With .ActiveView.Margins
                                .Left = 30
                                .Top = 60
                                .Right = 30
                                .Bottom = 30
                                .Header = 20
                            End With
                            .Cells.Alignment.ShrinkToFit = True
                            .Cells.NumberFormat = "@"
                            CorrectExcelPage(shCtrl.Document.Worksheets(0), sign_image, False)
                        End With
                        shCtrl.ExportToPdf(pdf_Path)
                        shFrm.Dispose()
                    End If
                Else
                    If flagPreview = True Then
                        ' A preview stores the grid's page setup in PS, so later prints reuse the
                        ' margins and zoom chosen there.
                        .PrintPreview(True, True, True, 100, 0, 0, 0, 0)
                        PS = .PageSetup
                    Else
                        .Print()
                    End If
                End If
            End With
        End If
    End Sub

    'функция расчета высоты текстового блока в ячейке FlexCell
    Public Function GetHeightRectangle(text As String, grid As FlexCell.Grid, fnt As System.Drawing.Font, recwidth As Integer, Optional defh As Integer = 20)
        Dim stroka() As String

        ' CRLF is turned into "|" and the text is split on "|", dropping empty pieces. Blank lines
        ' therefore add no height, and a literal "|" also starts a new line.
        stroka = text.Replace(vbCrLf, "|").Split(New Char() {"|"c}, StringSplitOptions.RemoveEmptyEntries)

        Dim gs As Graphics = grid.CreateGraphics
        Dim spceW As Single = gs.MeasureString(" ", fnt).Width
        Dim strs As Integer = 0
        Dim str_h As Integer = defh
        Dim rw_w As Integer = 0

        ' Greedy word wrap: each source line adds one line, and each word that no longer fits adds
        ' another. A space counts after every word but the last. Example: three source lines where
        ' one wraps once give 4 lines, which at font height 16 is 64.
        For Each s As String In stroka
            Dim cw As Single = rw_w
            strs += 1
            Dim strl As String() = s.Split(" "c)
            For q = 0 To strl.Length - 1
                If cw + gs.MeasureString(strl(q), fnt).Width + If(q = strl.Length - 1, 0, spceW) <= recwidth Then
                    cw = cw + gs.MeasureString(strl(q), fnt).Width + If(q = strl.Length - 1, 0, spceW)

                Else
                    strs += 1
                    cw = rw_w + gs.MeasureString(strl(q), fnt).Width + If(q = strl.Length - 1, 0, spceW)

                End If


            Next

        Next
        gs.Dispose()
        ' The result is never below defh, which is 20 by default, so a short text still yields one
        ' standard row height.
        str_h = Math.Max(strs * fnt.Height, str_h)

        Return str_h

    End Function

    ''' <summary>
    ''' Prepares a spreadsheet page for PDF: it can shrink the columns, centres the page, fits it to
    ''' one page wide, and places the stamp image when one is given.
    ''' </summary>
    Sub CorrectExcelPage(sh As DevExpress.Spreadsheet.Worksheet, img As Bitmap, Optional corr_width As Boolean = True)
        If sh IsNot Nothing Then
            ' With corr_width, every used column shrinks to 80% of its pixel width; for example
            ' 100 becomes 80. The readable-PDF path passes False and keeps the widths.
            If corr_width Then
                For i = 0 To sh.Columns.LastUsedIndex
                    With sh.Columns(i)
                        .WidthInPixels = CInt(.WidthInPixels * 0.8)
                    End With


                Next

            End If
            sh.PrintOptions.CenterHorizontally = True
            sh.PrintOptions.CenterVertically = True
            sh.PrintOptions.FitToPage = True
            sh.PrintOptions.FitToWidth = 1
            ' Existing pictures are removed first, so repeated calls leave one stamp, anchored at
            ' the cell with index (1,1) and moving with the cells.
            If img IsNot Nothing Then
                sh.Pictures.Clear()
                sh.Pictures.AddPicture(img, sh.Cells(1, 1)).Placement = DevExpress.Spreadsheet.Placement.Move
            End If
        End If


    End Sub

#End Region
#End Region
End Class
