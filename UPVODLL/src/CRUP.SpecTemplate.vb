' Builds the data behind a curriculum plan's program documents and produces an extra Word document
' from a report template. Professional-standard group rows in ПланыПрофСтандарты drive two things:
' placeholder rows in plTasksAndObjForVDObl, and a flat table that lists each group with its
' activity types, tasks and objects. pathTemplates is the shared list of template paths: it is
' saved to XML, loaded back or seeded with defaults, and read by CreateSpecTemplate to pick its
' template. CreateSpecTemplate then fills and prepares a FastReport report, exports it to .docx
' and reformats the file through Word automation.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data.SqlClient
Imports System.Threading
Imports VB = Microsoft.VisualBasic
Imports SOLBEFEN
Imports System
Imports System.Collections.Generic
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils.Menu
Imports System.IO
Imports DevExpress.XtraEditors
Imports FastReport
Imports FastReport.Export.OoXml
Imports FastReport.Export
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraBars
Imports DevExpress.XtraRichEdit.Export.Rtf
Imports DevExpress.XtraExport
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraPrinting
Imports PdfSharp.Pdf.Advanced
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet.Menu
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Windows.Forms.VisualStyles
Imports DevExpress.Data.Browsing
Imports DevExpress.XtraRichEdit.API.Native
Imports System.Xml.Serialization
Partial Public Class CRUP


    ''' <summary>
    ''' Adds one group-level row (IdVD left empty) for each professional-standard group of the
    ''' current program that lacks one, so every group has a row to attach tasks and objects to.
    ''' </summary>
    Sub FillTableTaskAndObjForVDObl()
        ' The computed column is created once per table; later calls reuse it.
        If PlanDS.plTasksAndObjForVDObl.Columns("Obl") Is Nothing Then
            AddColumn(PlanDS.plTasksAndObjForVDObl, "Obl", Type.GetType("System.String"))
            ' Pulls the group name from the parent group row through the relation, so it stays
            ' current without being stored.
            PlanDS.plTasksAndObjForVDObl.Columns("Obl").Expression = "Parent(FK_псГруппы_plTasksAndObjForVDObl).Группа"
            ' Hidden mapping keeps this derived column out of the table's XML output.
            PlanDS.plTasksAndObjForVDObl.Columns("Obl").ColumnMapping = MappingType.Hidden
        End If
        For Each row_PS As dsSOLBEFEN.ПланыПрофСтандартыRow In PlanDS.ПланыПрофСтандарты.Select(DefFilterOOPCode("КодООП", 0) & " and IsNull(КодГруппыПС,0)<>0", "КодГруппыПС ASC")
            ' The Select check stops duplicates: if group 5 appears twice in ПланыПрофСтандарты,
            ' the first pass adds its row and the second finds it and skips.
            If row_PS.RowState <> DataRowState.Deleted AndAlso row_PS.RowState <> DataRowState.Detached AndAlso
                PlanDS.plTasksAndObjForVDObl.Select("IdGroupPS=" & row_PS.КодГруппыПС & " and IsNull(IdVD,0)=0").Length <= 0 Then
                Dim row_obl As dsSOLBEFEN.plTasksAndObjForVDOblRow = PlanDS.plTasksAndObjForVDObl.NewplTasksAndObjForVDOblRow
                row_obl("IdPlan") = MyPlanRow.Код
                row_obl("IdGroupPS") = row_PS.КодГруппыПС
                row_obl("IdOOP") = row_PS("КодООП")
                PlanDS.plTasksAndObjForVDObl.Rows.Add(row_obl)
            End If
        Next row_PS

    End Sub

    ''' <summary>
    ''' Deletes every row whose IdVD is null or 0, which covers the group-level rows the fill method
    ''' adds. Rows still in the Added state are removed outright rather than marked deleted.
    ''' </summary>
    Sub ClearTableTaskAndObjForVDObl()
        For Each row_Obl As dsSOLBEFEN.plTasksAndObjForVDOblRow In CType(PlanDS.plTasksAndObjForVDObl.Select("IsNull(IdVD,0)=0"), dsSOLBEFEN.plTasksAndObjForVDOblRow())
            row_Obl.Delete()
        Next row_Obl
    End Sub

    ''' <summary>
    ''' Adds the schema to a table the caller has already created, then fills it in two passes.
    ''' Calling it twice on the same table fails because the columns already exist.
    ''' </summary>
    Public Sub CreateTablePS_OPOP(ByRef dtPS_OPOP As DataTable)
        Dim newRow As DataRow = Nothing
        With dtPS_OPOP
            .BeginInit()
            .Columns.Add("ID", Type.GetType("System.Int32"))
            ' The auto-increment ID gives the table a primary key, because group and activity ids
            ' can repeat across rows.
            .Columns("ID").AutoIncrement = True
            .Columns.Add("IdGroupPS", Type.GetType("System.Int32"))
            .Columns.Add("IdVD", Type.GetType("System.Int32"))
            .Columns.Add("IdOOP", Type.GetType("System.Int32"))
            .Columns.Add("Obl", Type.GetType("System.String"))
            .Columns.Add("TypeZad", Type.GetType("System.String"))
            .Columns.Add("Zad", Type.GetType("System.String"))
            .Columns.Add("Object", Type.GetType("System.String"))
            .PrimaryKey = New DataColumn() {.Columns("ID")}
            .EndInit()
        End With
        ' First pass: one row per task-and-object entry of the current program whose activity-type
        ' row can be resolved. Entries without a linked activity type are skipped.
        For Each rowOblZad As dsSOLBEFEN.plTasksAndObjForVDOblRow In PlanDS.plTasksAndObjForVDObl.Select(DefFilterOOPCode("IdOOP", 0) & " and IsNull(IdGroupPS,0)<>0", "IdGroupPS ASC")
            If rowOblZad.RowState <> DataRowState.Deleted AndAlso rowOblZad.RowState <> DataRowState.Detached AndAlso
                rowOblZad.ВидыДеятельностиRow IsNot Nothing Then
                newRow = dtPS_OPOP.NewRow
                newRow("IdGroupPS") = rowOblZad.IdGroupPS
                newRow("IdVD") = rowOblZad.IdVD
                newRow("IdOOP") = rowOblZad.IdOOP
                ' The label is the group code, a space, then the group name passed through
                ' ZamenaBigOnSmall. It is empty when the group row is missing.
                newRow("Obl") = If(rowOblZad.псГруппыRow IsNot Nothing, rowOblZad.псГруппыRow("КодГруппы").ToString & " " &
                        ZamenaBigOnSmall(rowOblZad.псГруппыRow("Группа")).ToString, "")
                newRow("TypeZad") = rowOblZad.ВидыДеятельностиRow.Наименование
                newRow("Zad") = rowOblZad("Tasks")
                newRow("Object") = rowOblZad("Objects")
                dtPS_OPOP.Rows.Add(newRow)
            End If
        Next rowOblZad
        ' Second pass: adds one group-only row (IdVD empty) per group. First-pass rows carry an
        ' activity id, so they do not block it, but a second listing of the same group does.
        For Each row_PS As dsSOLBEFEN.ПланыПрофСтандартыRow In PlanDS.ПланыПрофСтандарты.Select(DefFilterOOPCode("КодООП", 0) & " and IsNull(КодГруппыПС,0)<>0", "КодГруппыПС ASC")
            If row_PS.RowState <> DataRowState.Deleted AndAlso row_PS.RowState <> DataRowState.Detached AndAlso
                dtPS_OPOP.Select("IdGroupPS=" & row_PS.КодГруппыПС & " and IsNull(IdVD,0)=0").Length <= 0 Then
                newRow = dtPS_OPOP.NewRow
                newRow("IdGroupPS") = row_PS.КодГруппыПС
                newRow("IdOOP") = row_PS("КодООП")
                newRow("Obl") = If(row_PS.псГруппыRow IsNot Nothing, row_PS.псГруппыRow("КодГруппы").ToString & " " &
                        ZamenaBigOnSmall(row_PS.псГруппыRow("Группа")).ToString, "")
                dtPS_OPOP.Rows.Add(newRow)
            End If
        Next row_PS
    End Sub

    ''' <summary>
    ''' Writes pathTemplates as XML to the templates folder. FileMode.Create replaces any existing
    ''' file, and pathTemplates must not be Nothing because its runtime type chooses the serializer.
    ''' </summary>
    Public Sub SerializeFilePathTemplates(ByVal vFileName As String)
        Dim writer As New XmlSerializer(pathTemplates.GetType())
        Using file As System.IO.FileStream = System.IO.File.Open(System.IO.Path.Combine(PathForTemplates(), vFileName), FileMode.Create, FileAccess.Write)
            writer.Serialize(file, pathTemplates)
        End Using
    End Sub

    ''' <summary>
    ''' Loads pathTemplates from XML. The serializer is built from the current list's type, so the
    ''' field must already hold a list.
    ''' </summary>
    Public Sub DeserializeFilePathTemplates(ByVal vFileName As String)

        Dim reader As New XmlSerializer(pathTemplates.GetType())
        If Not System.IO.File.Exists(System.IO.Path.Combine(PathForTemplates(), vFileName)) Then
            ' With no file, a list that already has entries is kept as is. Only an empty list gets
            ' the four default templates, two of them marked as used.
            If pathTemplates.Count <= 0 Then
                Dim vpt As New PathTemplate
                vpt.path = CorPath("Dat\OPOP_General.frx")
                vpt.type = (PathTemplate.TypeTemplate.OOP)
                vpt.isUsed = True
                pathTemplates.Add(vpt)
                vpt = New PathTemplate
                vpt.path = CorPath("Dat\ProtokolReportGeneral.frx")
                vpt.type = (PathTemplate.TypeTemplate.TitleTitle)
                vpt.isUsed = False
                pathTemplates.Add(vpt)
                vpt = New PathTemplate
                vpt.path = CorPath("Dat\AddTemplate.frx")
                vpt.type = (PathTemplate.TypeTemplate.Addadd)
                vpt.isUsed = False
                pathTemplates.Add(vpt)
                vpt = New PathTemplate
                vpt.path = CorPath("Dat\OPOP_GeneralSPO.frx")
                vpt.type = (PathTemplate.TypeTemplate.OOPSPO)
                vpt.isUsed = True
                pathTemplates.Add(vpt)
            End If
        Else
            ' If Deserialize throws, the field stays Nothing and the exception reaches the caller.
            pathTemplates = Nothing
            Using file As System.IO.FileStream = System.IO.File.OpenRead(System.IO.Path.Combine(PathForTemplates(), vFileName))
                pathTemplates = CType(reader.Deserialize(file), List(Of PathTemplate))
            End Using
        End If


    End Sub

    ''' <summary>
    ''' Asks for education forms through dlgSpecTemplate, fills and prepares the extra report, and
    ''' exports it as .docx to a folder the user picks. It then reopens the file in a hidden Word
    ''' instance to set fonts and table spacing. Cancelling either dialog ends it without writing a
    ''' file.
    ''' </summary>
    Sub CreateSpecTemplate()
        ParamProt = New clParamProt(Me)
        Dim datarep = New clDataReport(Me, ParamProt)
        Dim InputForm = New dlgSpecTemplate(Me, datarep)
        If InputForm.ShowDialog() <> DialogResult.Cancel Then
            ' Default path, used when pathTemplates is Nothing or holds no entry whose type equals
            ' 3. Otherwise the first such entry's path is used.
            Dim pathTempl As String = CorPath("Dat\AddTemplate.frx")
            If pathTemplates IsNot Nothing Then
                Dim vPathTempl As PathTemplate = pathTemplates.Find(Function(p) p.type = 3)
                If vPathTempl IsNot Nothing Then pathTempl = vPathTempl.path
            End If
            If Not System.IO.File.Exists(pathTempl) Then
                MsgBox(System.Convert.ToString("Не найден дополнительный шаблон! Путь: ") & pathTempl, MsgBoxStyle.Critical)
                Exit Sub
            End If
            Dim AppWord As Object
            Dim report = New FastReport.Report
            report.Load(pathTempl)
            If report Is Nothing Then
                MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical)
                Exit Sub
            End If
            report.BeginInit()
            Dim NumberNote As String = ""
            Dim GoF As clFormPrivate = Nothing
            Dim GoF1 As clFormPrivate = Nothing
            Dim GoF2 As clFormPrivate = Nothing
            Dim GoF3 As clFormPrivate = Nothing
            ' The plan's own form of study and period are always passed. The three optional forms
            ' below use fixed form codes 1, 3 and 2, with years and months taken from the dialog's
            ' numeric fields.
            GoF = New clFormPrivate(ParamProt.FormType(MyPlanRow.КодФормыОбучения, FormNormDoc.FormGof, False, False), ParamProt.FormType(MyPlanRow.КодФормыОбучения, FormNormDoc.FormGof1, False, False), ParamProt.FormType(MyPlanRow.КодФормыОбучения, FormNormDoc.FormGof2, False, False), ParamProt.FormType(MyPlanRow.КодФормыОбучения, FormNormDoc.FormGofA, False, False), ParamProt.FormType(MyPlanRow.КодФормыОбучения, FormNormDoc.FormGofB, False, False), ParamProt.FormType(MyPlanRow.КодФормыОбучения, FormNormDoc.FormGofC, False, False), SrokForOPOP(MyPlanRow.СрокОбучения, MyPlanRow.СрокОбученияМесяцев, Nothing, True), True)
            If InputForm.chOF.Checked Then
                GoF1 = New clFormPrivate(ParamProt.FormType(1, FormNormDoc.FormGof, False, False), ParamProt.FormType(1, FormNormDoc.FormGof1, False, False), ParamProt.FormType(1, FormNormDoc.FormGof2, False, False), ParamProt.FormType(1, FormNormDoc.FormGofA, False, False), ParamProt.FormType(1, FormNormDoc.FormGofB, False, False), ParamProt.FormType(1, FormNormDoc.FormGofC, False, False), SrokForOPOP(Convert.ToInt32(InputForm.ndGOF.Value), Convert.ToInt32(InputForm.ndMOF.Value), Nothing, True), True)
                ' Collects the captions of the checked boxes in the order OF, OZF, ZF. With the
                ' first and last checked, the text is "captionOF, captionZF".
                NumberNote &= If(NumberNote = "", "", ", ") & InputForm.chOF.Text
            End If
            If InputForm.chOZF.Checked Then
                GoF3 = New clFormPrivate(ParamProt.FormType(3, FormNormDoc.FormGof, False, False), ParamProt.FormType(3, FormNormDoc.FormGof1, False, False), ParamProt.FormType(3, FormNormDoc.FormGof2, False, False), ParamProt.FormType(3, FormNormDoc.FormGofA, False, False), ParamProt.FormType(3, FormNormDoc.FormGofB, False, False), ParamProt.FormType(3, FormNormDoc.FormGofC, False, False), SrokForOPOP(Convert.ToInt32(InputForm.ndGOZF.Value), Convert.ToInt32(InputForm.ndMOZF.Value), Nothing, True), True)
                NumberNote &= If(NumberNote = "", "", ", ") & InputForm.chOZF.Text
            End If
            If InputForm.chZF.Checked Then
                GoF2 = New clFormPrivate(ParamProt.FormType(2, FormNormDoc.FormGof, False, False), ParamProt.FormType(2, FormNormDoc.FormGof1, False, False), ParamProt.FormType(2, FormNormDoc.FormGof2, False, False), ParamProt.FormType(2, FormNormDoc.FormGofA, False, False), ParamProt.FormType(2, FormNormDoc.FormGofB, False, False), ParamProt.FormType(2, FormNormDoc.FormGofC, False, False), SrokForOPOP(Convert.ToInt32(InputForm.ndGZF.Value), Convert.ToInt32(InputForm.ndMZF.Value), Nothing, True), True)
                NumberNote &= If(NumberNote = "", "", ", ") & InputForm.chZF.Text
            End If

            ' Unchecked forms are passed as Nothing. The argument order is GoF, GoF1, GoF3, GoF2,
            ' which is not the order the checkboxes are read.
            Dim edu As New clFormEdu(NumberNote, GoF, GoF1, GoF3, GoF2)

            datarep.EduForm.Add(edu)

            ' Data is filled before it is registered and before Prepare, so the prepared report
            ' sees the completed tables.
            datarep.FillDataRep()

            report.EndInit()

            datarep.RegisterData(report)

            report.Prepare()

            ' The file name is the template name plus "_" plus the plan's file name. NumberNote is
            ' then reused to hold the output path without its extension.
            Dim path As String = ZamenaSymbols(System.IO.Path.GetFileNameWithoutExtension(pathTempl)) + "_" + GetStrValueIsDBNull(MyPlanRow!ИмяФайла)
            Dim fd As FolderBrowserDialog
            NumberNote = ""
            fd = New FolderBrowserDialog()

            If fd.ShowDialog() = DialogResult.OK Then
                NumberNote = fd.SelectedPath
                path = ZamenaSymbols(path)
                NumberNote = NumberNote & "\" & path
                Dim exp As Word2007Export = New Word2007Export
                ' WYSIWYG export follows IsCALVOVIO; MatrixBased output places report objects into
                ' Word tables.
                exp.Wysiwyg = IsCALVOVIO
                exp.MatrixBased = True

                ' A failed export shows a message and returns before Word is started.
                Try
                    exp.Export(report, NumberNote & ".docx")
                Catch ex As Exception
                    MsgBox(ExportErrorText(ex))
                    exp = Nothing
                    Exit Sub
                End Try
                ' Word is late-bound through COM, so these calls are resolved only at run time.
                AppWord = CreateObject("Word.Application")
                Try
                    AppWord.Visible = False
                    AppWord.Documents.Open(NumberNote & ".docx")
                    ' Style -1 is Word's Normal style. LanguageID 1049 is Russian. The font size is 10
                    ' when IsCALVOVIO, otherwise 12.
                    AppWord.ActiveDocument.Styles(-1).Font.Name = "Times New Roman"
                    AppWord.ActiveDocument.Styles(-1).Font.Size = If(IsCALVOVIO, 10, 12)
                    AppWord.ActiveDocument.Styles(-1).LanguageID = 1049

                    ' Trace: if numTitleCount is at least 1, only the first table is skipped,
                    ' because j equals 1 only on that pass (with a count of 3, tables two and
                    ' three are formatted). With a count of 0, every table is formatted.
                    Dim j = 0
                    For Each TableFromWord In AppWord.ActiveDocument.Tables
                        If InputForm.numTitleCount.Value > j Then
                            j = j + 1
                            If j = 1 Then
                                Continue For
                            End If
                        End If
                        ' Clears the space before and after paragraphs; LineSpacingRule 0 means
                        ' single line spacing in Word.
                        With TableFromWord.Range.ParagraphFormat
                            .SpaceBefore = 0
                            .SpaceBeforeAuto = False
                            .SpaceAfter = 0
                            .SpaceAfterAuto = False
                            .LineSpacingRule = 0
                        End With
                        ' HeightRule 0 lets Word size each row height to its content.
                        TableFromWord.Rows.HeightRule = 0
                    Next TableFromWord

                    ' SaveAs fails when the file is open elsewhere. The early exit still runs the
                    ' Finally block, which closes Word.
                    Try
                        AppWord.ActiveDocument.SaveAs(NumberNote & ".docx")
                    Catch ex As Exception
                        MsgBox("Файл уже открыт. Операция прервана")
                        Exit Sub
                    End Try
                    ' Setting AppWord to Nothing after Quit stops the Finally block from quitting
                    ' Word a second time.
                    AppWord.ActiveDocument.Close()
                    AppWord.Quit()
                    AppWord = Nothing
                    MsgBox("Дополнительный шаблон успешно создан в папке: " & NumberNote & ".docx", MsgBoxStyle.Information)
                Finally
                    ' 0 closes Word without saving pending changes.
                    If AppWord IsNot Nothing Then AppWord.Quit(0)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the order number and date from each department's first linked RUPDepartments row.
    ''' Departments with no linked rows keep their current values.
    ''' </summary>
    Public Sub FillDataFromRUPDepartmentsForMELRADEX()
        For Each rwDepartment As dsSOLBEFEN.КафедрыRow In PlanDS.Кафедры.Rows
            If rwDepartment.GetRUPDepartmentsRows.Length > 0 Then
                rwDepartment("NumOrder") = rwDepartment.GetRUPDepartmentsRows(0)("NumOrder")
                rwDepartment("DateOrder") = rwDepartment.GetRUPDepartmentsRows(0)("DateOrder")
            End If
        Next
    End Sub
End Class
