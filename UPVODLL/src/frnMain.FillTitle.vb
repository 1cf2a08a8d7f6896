' Handles the title tab of the plan editor and its helpers. Entering the tab reconciles
' department, faculty, supervising-department and qualification codes between the plan row and its
' matching profile row, then sizes the tree list columns. It then loads the editors with their
' change handlers detached, so loading runs no change logic. TitleSetSrokO runs a study-duration
' dialog and writes the chosen values back, restoring the old values if writing fails. The
' reduced-plan checkbox switches reduced mode and adds or removes the reduced tab. The other
' helpers do three things: load .xls/.xlsx sheets through a workbook owned by a temporary
' frmSHeet, tidy plan sheets in place, and append PDF pages.
Imports UPVODLL.Common
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraBars
Imports DevExpress.Data.Spreadsheet
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO
Imports PdfSharp.Fonts
Imports SOLBEFEN.dsSOLBEFEN
Imports SOLBEFEN.TableAdapters
Imports System.IO
Imports UPVODLL.Constants
Imports DevExpress.Spreadsheet


Partial Public Class frnMain


#Region "Формы"

#End Region


    ''' <summary>
    ''' Returns the last used column index, not a count (five used columns give 4), or 0 when the
    ''' sheet is Nothing. The sheet is reformatted in place.
    ''' </summary>
    Private Function CorrectPlan(sh As DevExpress.Spreadsheet.Worksheet) As Integer
        Dim CountCol As Integer = 0
        If sh Is Nothing Then Return CountCol

        Dim P As DevExpress.Spreadsheet.Picture
        'Подправить формат ячеек
        CountCol = sh.Columns.LastUsedIndex
        'перенос текста по словам для Компетенций
        For i = 0 To 3  '0-я строка - название форм контроля
            ' Only the last eleven used columns of rows 0–3 are searched; with LastUsedIndex 20
            ' that is columns 10..20. Exit For leaves only the inner loop, so each row can mark
            ' its own column.
            For j = sh.Columns.LastUsedIndex - 10 To sh.Columns.LastUsedIndex
                If sh.Cells(i, j).Value.ToString = "Компетенции" Then
                    sh.Columns(j).Alignment.WrapText = True
                    Exit For
                End If
            Next
        Next

        Dim l_Bord, r_border As Integer
        ' A row whose first cell has no left border is treated as a header row. The scan starts at
        ' the first bordered bold cell and extends the span over the following bordered cells that
        ' are empty. It stops at a bordered non-bold cell or a bordered cell with text; unbordered
        ' cells are skipped. Example: bordered bold cells in columns 2, 3 and 4, with text only in
        ' column 2, merge columns 2..4.
        For i = 0 To sh.Rows.LastUsedIndex
            ' 1. Заголовки
            If sh.Cells(i, 0).Borders.LeftBorder.LineStyle = BorderLineStyle.None Then
                l_Bord = -1 : r_border = -1
                For j = 0 To sh.Columns.LastUsedIndex
                    If sh.Cells(i, j).Borders.LeftBorder.LineStyle <> BorderLineStyle.None Then
                        If Not sh.Cells(i, j).Font.Bold Then Exit For
                        If l_Bord < 0 Then
                            l_Bord = j
                        End If
                        If j > l_Bord Then
                            If sh.Cells(i, j).DisplayText <> "" Then Exit For
                            r_border = j
                        End If
                    End If
                Next
                ' r_border stays -1 when no empty bordered cell follows the start, so a lone cell
                ' is never merged.
                If r_border - l_Bord > 0 Then
                    sh.Range.FromLTRB(l_Bord, i, r_border, i).Merge()
                End If
            End If
            ' The row is autofitted before any pictures are added, so its height can cap the
            ' picture size below.
            sh.Rows(i).AutoFit()
            'images
            For j = 0 To 5
                If sh.Cells(i, j).Value.ToString = "w" Then
                    sh.Cells(i, j).Value = ""
                ElseIf sh.Cells(i, j).Value.ToString = "i" OrElse _
                    sh.Cells(i, j).Value.ToString = "o" OrElse _
                    sh.Cells(i, j).Value.ToString = "io" Then
                    Select Case sh.Cells(i, j).Value.ToString
                        Case "i" : P = sh.Pictures.AddPicture(My.Resources.invalid, sh.Cells(i, j))
                        Case "o" : P = sh.Pictures.AddPicture(My.Resources.e_learn1, sh.Cells(i, j))
                        Case "io" : P = sh.Pictures.AddPicture(My.Resources.invalid_online, sh.Cells(i, j))
                    End Select
                    sh.Cells(i, j).Value = ""
                    ' MoveAndSize makes the picture follow its cell when rows or columns are
                    ' resized.
                    P.Placement = Placement.MoveAndSize

                    ' A picture taller than its row becomes a square whose side equals the row
                    ' height.
                    If P.Height > sh.Rows(i).Height Then
                        P.Height = sh.Rows(i).Height
                        P.Width = P.Height
                    End If
                End If
            Next

        Next
        ' sh is passed ByVal, so this clears only the local reference; the caller's sheet is
        ' untouched.
        sh = Nothing
        Return CountCol
    End Function

    ''' <summary>
    ''' Opens the file in Import mode, which PdfSharp requires before its pages can be added to
    ''' another document. Every page is appended to pdoc in order, and the source is closed
    ''' afterwards.
    ''' </summary>
    Private Sub CopyPagesPDF(pdoc As PdfSharp.Pdf.PdfDocument, path As String)
        Dim doc As PdfSharp.Pdf.PdfDocument = PdfReader.Open(path, PdfDocumentOpenMode.[Import])
        For Each item As PdfPage In doc.Pages
            pdoc.AddPage(item)
        Next
        doc.Dispose()
    End Sub

    ''' <summary>
    ''' The workbook belongs to the new form's spreadsheet control. The form is handed out through
    ''' ff so the caller can dispose it once it is done with the document. R1C1 reference style is
    ''' switched on for this workbook.
    ''' </summary>
    Private Function GetNewWorkbook(Optional ByRef ff As frmSHeet = Nothing) As DevExpress.Spreadsheet.IWorkbook
        Dim f As New frmSHeet
        Dim sp = f.SpreadsheetControl1
        sp.Document.DocumentSettings.R1C1ReferenceStyle = True
        ff = f
        Return sp.Document
    End Function
    ''' <summary>
    ''' Prefers the .xls file and falls back to .xlsx; if neither exists it returns Nothing. Only
    ''' the first worksheet of the file is copied, into a new sheet called name in xlsx.
    ''' </summary>
    Private Function CopyPagesExcel(xlsx As DevExpress.Spreadsheet.IWorkbook,
                                                    path_without_extention As String,
                                                    name As String) As DevExpress.Spreadsheet.Worksheet
        Dim path As String = path_without_extention & ".xls"
        If Not File.Exists(path) Then
            If Not File.Exists(path_without_extention & ".xlsx") Then Return Nothing Else path = path_without_extention & ".xlsx"
        End If

        Dim f As frmSHeet = Nothing
        Try
            ' Using disposes the loaded document, and Finally disposes the form even when loading
            ' throws. The returned sheet was added to xlsx, not to the disposed document.
            Using doc = GetNewWorkbook(f)
                If doc Is Nothing Then Return Nothing
                doc.LoadDocument(path)
                Dim sh1 As DevExpress.Spreadsheet.Worksheet = xlsx.Worksheets.Add(name)
                sh1.CopyFrom(doc.Worksheets(0))

                sh1.ActiveView.Orientation = DevExpress.Spreadsheet.PageOrientation.Landscape
                With sh1.ActiveView.Margins
                    .Left = 30
                    .Top = 60
                    .Right = 30
                    .Bottom = 30
                    .Header = 20
                End With
                sh1.Cells.Alignment.ShrinkToFit = True
                ' "@" is the text number format, so cell values are shown as text.
                sh1.Cells.NumberFormat = "@"
                Return sh1
            End Using
        Finally
            If f IsNot Nothing Then f.Dispose()
        End Try
        Return Nothing
    End Function

#Region "ToolStrip в строке состояния"
    ''' <summary>
    ''' Clears and hides the summary item in the status bar; FillTitle calls this last.
    ''' </summary>
    Public Sub InvisibleCaptionSumm()
        bsiMainSumm.Caption = ""
        bsiMainSumm.Visibility = BarItemVisibility.Never
    End Sub

    Public Sub VisibleCaptionSumm()
        bsiMainSumm.Caption = ""
        bsiMainSumm.Visibility = BarItemVisibility.Never
    End Sub
#End Region

    ''' <summary>
    ''' The title tab is refilled every time it is entered, so changes made on other tabs appear.
    ''' </summary>
    Private Sub tpTitle_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpTitle.Enter
        FillTitle()
    End Sub
    Private Sub FillTitle()
        ' Only the first profile row with the plan's active КодООП is reconciled. For each field,
        ' an empty profile value is filled from the plan; otherwise the plan takes the profile
        ' value. Qualification also treats an empty string as missing.
        Dim RowsPP() As ПланыПрофилиRow = myRUP.PlanDS.ПланыПрофили.Select("КодООП=" & GetValueIsDBNull(myRUP.MyPlanRow("КодАктивногоООП")))
        If RowsPP.Length > 0 Then
            If RowsPP(0).IsКодПодразделенияNull Then
                RowsPP(0)("КодПодразделения") = myRUP.MyPlanRow("КодПрофКафедры")
            Else
                myRUP.MyPlanRow("КодПрофКафедры") = RowsPP(0)("КодПодразделения")
            End If
            If RowsPP(0).IsКодФакультетаNull Then
                RowsPP(0)("КодФакультета") = myRUP.MyPlanRow("КодФакультета")
            Else
                myRUP.MyPlanRow("КодФакультета") = RowsPP(0)("КодФакультета")
            End If
            If RowsPP(0).IsКодКафРукНПNull() Then
                RowsPP(0)("КодКафРукНП") = myRUP.MyPlanRow("КодКафРукНП")
            Else
                myRUP.MyPlanRow("КодКафРукНП") = RowsPP(0)("КодКафРукНП")
            End If
            If RowsPP(0).IsКвалификацияNull OrElse GetStrValueIsDBNull(RowsPP(0)("Квалификация")) = "" Then
                RowsPP(0)("Квалификация") = myRUP.MyPlanRow("Квалификация")
            Else
                myRUP.MyPlanRow("Квалификация") = RowsPP(0)("Квалификация")
            End If
        End If

        ' Each column is shown at position 2 or 3 when its plan-parameter flag is set, and hidden
        ' with index -1 otherwise.
        tListPS.Columns("ДокМинТруд").VisibleIndex = If(GetValueIsDBNull(myRUP.PlanParamRow("FlagVisibleDocNumDateMT")), 2, -1)
        tListPS.Columns("ДокМинЮст").VisibleIndex = If(GetValueIsDBNull(myRUP.PlanParamRow("FlagVisibleDocNumDateMU")), 3, -1)
        ' The TreeList's private scrollInfo field is read by reflection to find out whether the
        ' vertical scrollbar is shown.
        Dim scr = TryCast(GetType(DevExpress.XtraTreeList.TreeList).GetField("scrollInfo", Reflection.BindingFlags.NonPublic _
                                                                     Or Reflection.BindingFlags.Instance).GetValue(tListPS), _
                          DevExpress.XtraTreeList.Scrolling.ScrollInfo)
        ' Column 1 gets the remaining width. Example: width 600, column 0 at 50, column 2 visible
        ' at 100, columns 3 and 4 hidden, scrollbar 17 gives 600−50−100−18 = 432. Without a
        ' visible scrollbar only 1 is reserved.
        tListPS.Columns(1).Width = tListPS.Width - tListPS.Columns(0).Width _
                                                 - If(tListPS.Columns(2).Visible, tListPS.Columns(2).Width, 0) _
                                                 - If(tListPS.Columns(3).Visible, tListPS.Columns(3).Width, 0) _
                                                 - If(tListPS.Columns(4).Visible, tListPS.Columns(4).Width, 0) _
                                                 - If(scr Is Nothing, 1, If(scr.VScrollVisible, scr.VScroll.Width + 1, 1))

        ' Each editor's change handler is detached while it is loaded from the plan row and
        ' reattached afterwards, so loading does not run the edit logic. The department name is
        ' shown too, when the code is found.
        RemoveHandler CodeKafEdit.EditValueChanged, AddressOf CodeKafEdit_EditValueChanged
        Dim codeKaf As Integer = GetValueIsDBNull(myRUP.MyPlanRow!КодПрофКафедры)
        CodeKafEdit.EditValue = codeKaf
        Dim Kaf As КафедрыRow = myRUP.PlanDS.Кафедры.FindByКод(codeKaf)
        If Not Kaf Is Nothing Then mKafedraEdit.Text = Kaf.Название
        AddHandler CodeKafEdit.EditValueChanged, AddressOf CodeKafEdit_EditValueChanged
        RemoveHandler lookРукНаучПрог.EditValueChanged, AddressOf lookРукНаучПрог_EditValueChanged
        codeKaf = GetValueIsDBNull(myRUP.MyPlanRow!КодКафРукНП)
        lookРукНаучПрог.EditValue = codeKaf
        AddHandler lookРукНаучПрог.EditValueChanged, AddressOf lookРукНаучПрог_EditValueChanged
        FacultyEdit.EditValue = myRUP.MyPlanRow!КодФакультета
        RemoveHandler QualifEdit.EditValueChanged, AddressOf QualifEdit_EditValueChanged
        QualifEdit.EditValue = myRUP.MyPlanRow!Квалификация
        AddHandler QualifEdit.EditValueChanged, AddressOf QualifEdit_EditValueChanged
        RemoveHandler imcmbStatus.EditValueChanging, AddressOf imcmbStatus_EditValueChanging
        imcmbStatus.EditValue = GetValueIsDBNull(myRUP.MyPlanRow!СтатусВНагрузке)
        AddHandler imcmbStatus.EditValueChanging, AddressOf imcmbStatus_EditValueChanging
        ' A null ФИО is shown as an empty string.
        txtFIO.EditValue = If(Not myRUP.MyPlanRow.IsФИОNull, myRUP.MyPlanRow!ФИО, "")

        ' The title designer's lists are filled only after the editors hold the plan values.
        Me.DesRUP.DTitle.FillVD()
        Me.DesRUP.DTitle.FillPS()
        Me.DesRUP.DTitle.FillSings()

        InvisibleCaptionSumm()
    End Sub

    ''' <summary>
    ''' Double-clicking the text box and clicking the button both open the duration dialog.
    ''' </summary>
    Private Sub btnSrokOEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSrokO.DoubleClick, btnSrokOEdit.Click
        TitleSetSrokO()
    End Sub
    ''' <summary>
    ''' Years run 0..CountC, months 0..11, weeks 0..52 and days 0..30. The third editor shows days
    ''' for EduDPO plans and weeks for reduced plans, and it is hidden otherwise. The optional
    ''' arguments set the caption, hide Cancel, and show the minimum-duration note.
    ''' </summary>
    Public Sub TitleSetSrokO(Optional vTitle As String = "Срок обучения", Optional bHideCancel As Boolean = False, Optional bVisibleMinSrokO As Boolean = False, Optional vTextMinSrokO As String = "")
        Dim CountCource As Integer = myRUP.CountC
        Dim f As New DialogSrokO
        Dim dtYears As New DataTable("Years")
        Dim dtMonth As New DataTable("Month")
        Dim dtWeeks As New DataTable("Weeks")
        Dim dtDays As New DataTable("Days")
        dtYears.Columns.Add("ID", Type.GetType("System.Int32"))
        For I = 0 To CountCource
            dtYears.Rows.Add(I)
        Next
        dtMonth.Columns.Add("ID", Type.GetType("System.Int32"))
        For I = 0 To 11
            dtMonth.Rows.Add(I)
        Next
        dtWeeks.Columns.Add("ID", Type.GetType("System.Int32"))
        For I = 0 To 52
            dtWeeks.Rows.Add(I)
        Next
        dtDays.Columns.Add("ID", Type.GetType("System.Int32"))
        For I = 0 To 30
            dtDays.Rows.Add(I)
        Next

        f.lblMinSrokO.Text = vTextMinSrokO
        f.pMinSrokO.Visible = bVisibleMinSrokO
        ' Without the minimum-duration panel, the layout and the dialog shrink by 55 pixels.
        If bVisibleMinSrokO = False Then
            f.TableLayoutPanel2.Height -= 55
            f.Height -= 55

        End If

        f.GroupBox1.Text = vTitle 'Вставил для подсчета объема сокращения по ведомости перезачета в строке Нагрузка сада

        f.Cancel_Button.Visible = Not bHideCancel
        ' With Cancel hidden, the button panel is halved and its first column takes all the width.
        If bHideCancel = True Then
            f.TableLayoutPanel1.Width = f.TableLayoutPanel1.Width / 2
            f.TableLayoutPanel1.ColumnStyles(0).Width = 100
            f.TableLayoutPanel1.ColumnStyles(1).Width = 0

        End If

        f.YearsEdit.Properties.DataSource = dtYears
        f.YearsEdit.Properties.DisplayMember = "ID"
        f.YearsEdit.Properties.ValueMember = "ID"

        f.MonthEdit.Properties.DataSource = dtMonth
        f.MonthEdit.Properties.DisplayMember = "ID"
        f.MonthEdit.Properties.ValueMember = "ID"

        f.DaysEdit.Properties.DataSource = If(myRUP.EduDPO, dtDays, dtWeeks)
        f.DaysEdit.Properties.DisplayMember = "ID"
        f.DaysEdit.Properties.ValueMember = "ID"
        ' For a plan that is not EduDPO, a reduced plan labels the third editor as weeks and
        ' shifts the label 7 pixels left. Otherwise the editor is hidden and the dialog narrowed
        ' to 350.
        If Not myRUP.EduDPO Then
            If myRUP.Settings.Sokr Then
                f.lblSrokDays.Text = "недель"
                f.lblSrokDays.Location = New Point(f.lblSrokDays.Location.X - 7, f.lblSrokDays.Location.Y)
            Else
                f.DaysEdit.Visible = False
                f.lblSrokDays.Visible = False
                f.TableLayoutPanel2.Width = 340
                f.Width = 350
            End If
        End If

        ' Errors while loading the stored values are ignored, so the dialog still opens with
        ' whatever was set.
        Try
            f.YearsEdit.EditValue = myRUP.MyPlanRow!СрокОбучения
            f.MonthEdit.EditValue = myRUP.MyPlanRow!СрокОбученияМесяцев
            f.DaysEdit.EditValue = If(myRUP.EduDPO, myRUP.MyPlanRow!СрокОбученияДней, If(myRUP.Settings.Sokr, myRUP.MyPlanRow!СрокОбученияНедель, DBNull.Value))
        Catch ex As Exception

        End Try

        ' On OK, weeks are stored only for reduced plans that are not EduDPO, and days only for
        ' EduDPO plans; the other field gets 0. A DPO choice of 14 stores days 14 and weeks 0. On
        ' any failure all four fields are restored and the message is shown.
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim oldVals() As Object = {myRUP.MyPlanRow!СрокОбучения, myRUP.MyPlanRow!СрокОбученияМесяцев, myRUP.MyPlanRow!СрокОбученияНедель, myRUP.MyPlanRow!СрокОбученияДней}
            Try

                myRUP.MyPlanRow!СрокОбучения = f.YearsEdit.EditValue
                myRUP.MyPlanRow!СрокОбученияМесяцев = f.MonthEdit.EditValue
                myRUP.MyPlanRow!СрокОбученияНедель = If(Not myRUP.EduDPO AndAlso myRUP.Settings.Sokr, f.DaysEdit.EditValue, 0)
                myRUP.MyPlanRow!СрокОбученияДней = If(myRUP.EduDPO, f.DaysEdit.EditValue, 0)
            Catch ex As Exception
                myRUP.MyPlanRow!СрокОбучения = oldVals(0)
                myRUP.MyPlanRow!СрокОбученияМесяцев = oldVals(1)
                myRUP.MyPlanRow!СрокОбученияНедель = oldVals(2)
                myRUP.MyPlanRow!СрокОбученияДней = oldVals(3)
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try

        End If
        f.Dispose()

        ' The displayed duration is refreshed whether or not the dialog was confirmed.
        Me.DesRUP.DTitle.FillSrokO(myRUP.MyPlanRow)
    End Sub


    Private Sub btnSrokOEdit_IntOrd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        TitleSetSrokO()
    End Sub

#Region "Сокращетный план"
    ''' <summary>
    ''' Mirrors the checkbox into Сокращённое. When it is checked and no reduction type is set, Yes
    ''' selects type 2 and takes the general-protocol flag from the template entry of type 2. No
    ''' selects type 1 and clears that flag. Cancel unchecks the box and stops.
    ''' </summary>
    Private Sub CheckBoxReducedSO_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxReducedSO.CheckedChanged
        Dim cur As Cursor = Me.Cursor

        Me.Cursor = Cursors.WaitCursor

        tsStatus.Text = "Выполняется процесс..."
        ' DoEvents lets the wait cursor and status text show before the work starts.
        Application.DoEvents()

        myRUP.MyPlanRow!Сокращённое = CheckBoxReducedSO.Checked
        If CheckBoxReducedSO.Checked Then

            If GetValueIsDBNull(myRUP.MyPlanRow!ТипПереаттестации) = Constants.ReduceType.None Then
                Select Case MsgBox("Установить детализацию зачетов результатов обучения по " & If(myRUP.CountS > 0, "курсам", "семестрам") & " по каждой форме контроля?", MsgBoxStyle.YesNoCancel)
                    Case MsgBoxResult.Cancel
                        ' Setting Checked raises CheckedChanged again, so the unchecked branch
                        ' runs before this call returns.
                        CheckBoxReducedSO.Checked = False
                        myRUP.MyPlanRow!Сокращённое = CheckBoxReducedSO.Checked

                        tsbtHideSession.Visible = myRUP.TypeReduce = 2 AndAlso myRUP.CountS > 0

                        Me.Cursor = cur
                        tsStatus.Text = ""
                        Exit Sub
                    Case MsgBoxResult.Yes
                        myRUP.MyPlanRow.ТипПереаттестации = 2
                        tsbtLoadInfoReduse.Visible = False
                        'подставить общий протокол
                        myRUP.DeserializeFilePathTemplates("PathTemplates.xml")
                        If myRUP.pathTemplates IsNot Nothing Then
                            Dim path = myRUP.pathTemplates.Find(Function(p) p.type = 2)
                            If path IsNot Nothing Then
                                myRUP.flagGeneralProtokol = path.isUsed
                            End If
                        End If
                    Case Else
                        myRUP.MyPlanRow.ТипПереаттестации = 1

                        myRUP.flagGeneralProtokol = False
                End Select
            End If

            myRUP.Settings.Sokr = True

            ' The reduced tab is inserted after etpNewPlan in both TabMain and ListTabPages,
            ' keeping the two lists in step, and only when it is not already present.
            If TabMain.TabPages(etpReduceNew.Name) Is Nothing Then
                TabMain.TabPages.Insert(TabMain.TabPages.IndexOf(etpNewPlan) + 1, etpReduceNew)
                ListTabPages.Insert(ListTabPages.IndexOf(etpNewPlan) + 1, etpReduceNew)
                tsReduce.Visible = True
            End If

        Else
            ' flag stays True unless the user keeps the accelerated-study mark. Unchecking resets
            ' weeks to 0 and refreshes the displayed duration.
            Dim flag As Boolean = True
            myRUP.Settings.Sokr = False
            myRUP.MyPlanRow!СрокОбученияНедель = 0

            Me.DesRUP.DTitle.FillSrokO(myRUP.MyPlanRow)

            ' For individual plans (Indiv), the tab, the re-crediting data and the reduction type
            ' are all kept.
            If (TabMain.TabPages(etpReduceNew.Name) IsNot Nothing AndAlso myRUP.Settings.Indiv = False) Then
                TabMain.TabPages.Remove(etpReduceNew)
                ListTabPages.Remove(etpReduceNew)
            End If
            If Not myRUP.ModulPlan.IsEmptySokr AndAlso myRUP.Settings.Indiv = False Then
                ' Yes clears the re-crediting fields. No sets Sokr back to True and keeps the
                ' reduction type, although the checkbox stays unchecked.
                If MessageBox.Show("В плане заполнены поля перезачета/переаттестации. Очистить эти поля (Да) или сохранить признак 'Ускоренное обучение' (Нет)? ", "Оповещение", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                    myRUP.ModulPlan.ClearSokrInfo()
                Else
                    myRUP.Settings.Sokr = True
                    flag = False
                End If
            End If
            If flag = True AndAlso myRUP.Settings.Indiv = False Then
                myRUP.MyPlanRow.ТипПереаттестации = 0
            End If
        End If
        ' The reduced columns of the module grid follow the checkbox.
        If Not Me.DesRUP Is Nothing Then Me.DesRUP.DPlanModule.VisSokrColumn(False) = CheckBoxReducedSO.Checked

        ' The session button shows only for reduction type 2 on a plan whose CountS is above zero.
        tsbtHideSession.Visible = myRUP.TypeReduce = 2 AndAlso myRUP.CountS > 0

        SetSokrBaseText()


        Me.Cursor = cur
        tsStatus.Text = "Готово"
    End Sub

#End Region


End Class
