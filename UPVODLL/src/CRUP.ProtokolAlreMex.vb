' Builds the CreateProtokol_AlreMex protocol from a FastReport template, fills it from the current
' plan's data set, and saves it as a Word document in a folder the user picks. The template's
' dialog controls and parameters are set first: dates, names, the commission text and the
' speciality name. Next come the commission data source and the two grade tables, filled row by
' row through CreateRow_AlreMex, and then the report is prepared. After export to .docx the file
' is reopened through Word automation to remove manual page breaks and tighten fonts and table
' spacing, then saved over itself. All input comes from CRUP members such as PlanDS, MyPlanRow,
' Title, EduSpec and TypeReduce.
Imports DevExpress.XtraEditors
Imports System.Drawing.Drawing2D
Imports FastReport
Imports FastReport.Utils
Imports FastReport.Design
Imports FastReport.Dialog
Imports FastReport.Table
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraRichEdit.Commands.Internal
Imports DevExpress.XtraRichEdit.Utils
Imports DevExpress.XtraRichEdit.Services.Implementation
Imports DevExpress.XtraWordProcessing
Imports DevExpress.XtraSpreadsheet
Imports System.IO
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraRichEdit.Layout
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports SOLBEFEN
Partial Public Class CRUP

    ''' <summary>
    ''' If the template file is missing, a message is shown and nothing is built; no file is written
    ''' unless the user confirms a folder.
    ''' </summary>
    Sub CreateProtokol_AlreMex()
        Dim FilePath As String
        FilePath = CorPath("Dat\ProtokolReport_AlreMex.frx")

        If Not File.Exists(FilePath) Then
            MsgBox(Convert.ToString("Не найден шаблон протокола! Путь: ") & FilePath, MsgBoxStyle.Critical)
            Return
        End If

        Dim MyRep As New Report
        MyRep.Load(FilePath)

        If MyRep Is Nothing Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical)
            Return
        End If

        MyRep.BeginInit()

        ' dtDate gets today's date, while dtDateComs gets a fixed literal rather than a value from
        ' the plan.
        Dim dt As Date = Now.Date
        DirectCast(MyRep.FindObject("dtDate"), DateTimePickerControl).Value = dt
        dt = #1/9/2019#
        DirectCast(MyRep.FindObject("dtDateComs"), DateTimePickerControl).Value = dt
        Dim TTextBox As TextBoxControl = DirectCast(MyRep.FindObject("txbNameFile"), TextBoxControl)
        ' Split with a limit of 2 puts only the first word of ФИО into pAte(0), so a three-word
        ' name yields "Протокол" joined directly to that first word with no space; this text later
        ' becomes the file name.
        Dim pAte() As String = Split(Trim(CStr(GetStrValueIsDBNull(MyPlanRow("ФИО")))), " ", 2)
        TTextBox.Text = "Протокол" & pAte(0)
        DirectCast(MyRep.FindObject("txbFIOIm"), TextBoxControl).Text = CStr(GetStrValueIsDBNull(MyPlanRow("ФИО")))
        DirectCast(MyRep.FindObject("txbFIODat"), TextBoxControl).Text = CStr(GetStrValueIsDBNull(MyPlanRow("ФИО")))
        Dim SL As String = ""
        SL = ""

        ' TblFio feeds the "Commis" band with one row for the chairman and one for the secretary,
        ' Left holding the role and FIO the name; ordinary members appear only in the SL text.
        Dim TblFio As New DataTable
        Dim DRNewFio As DataRow = Nothing
        TblFio.Columns.Add("Left", Type.GetType("System.String"))
        TblFio.Columns.Add("FIO", Type.GetType("System.String"))

        ' Only the first row with Тип=1 and Утвердил=True is taken as chairman, and Exit For
        ' ignores any others; with none, SL stays empty and the text starts at the members
        ' heading.
        For Each R As dsSOLBEFEN.ДолжЛица_ПланыRow In PlanDS.ДолжЛица_Планы.Select("Тип=" & 1 & " and Утвердил=True")
            'председатель

            SL = "Председатель:" & vbNewLine
            SL += "       " & GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(R("КодДолжЛица")))("ФИО"))
            SL += If(SL = "", "", ", ") & GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetStrValueIsDBNull(R("КодДолжЛица")))("Должность"))
            ' The rank gets a leading comma only when the post is non-empty, and the chairman line
            ' ends with a period and a newline.
            SL += If(GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetStrValueIsDBNull(R("КодДолжЛица")))("Должность")) = "", "", ", ") & GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetStrValueIsDBNull(R("КодДолжЛица")))("Звание")) & "." & vbNewLine
            DRNewFio = TblFio.NewRow
            DRNewFio("Left") = "Председатель"
            DRNewFio("FIO") = GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(R("КодДолжЛица")))("ФИО"))
            TblFio.Rows.Add(DRNewFio)
            Exit For
        Next

        SL += "Члены комиссии:" & vbNewLine
        Dim V() As dsSOLBEFEN.ДолжЛица_ПланыRow
        Dim i As Integer = 0
        ' Rows with Утвердил=False are the members, and the last of them in Select's order is
        ' treated as the secretary.
        V = PlanDS.ДолжЛица_Планы.Select("Тип=" & 1 & " and Утвердил=False")
        For Each R As dsSOLBEFEN.ДолжЛица_ПланыRow In V
            i += 1
            ' Example with three rows: i=1 ends with ";", i=2 equals Length-1 and ends with ".",
            ' and i=3 becomes the secretary. With one row there is only a secretary; with none,
            ' the heading stands alone.
            If i = V.Length Then
                'секретарь
                SL += "Секретарь:" & vbNewLine
                SL += "       " & GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(R("КодДолжЛица")))("ФИО"))
                SL += If(SL = "", "", ", ") & GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetStrValueIsDBNull(R("КодДолжЛица")))("Должность"))
                ' The secretary text gets no trailing newline, since it closes the block.
                SL += If(GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetStrValueIsDBNull(R("КодДолжЛица")))("Должность")) = "", "", ", ") & GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetStrValueIsDBNull(R("КодДолжЛица")))("Звание")) & "."

                DRNewFio = TblFio.NewRow
                DRNewFio("Left") = "Секретарь"
                DRNewFio("FIO") = GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(R("КодДолжЛица")))("ФИО"))
                TblFio.Rows.Add(DRNewFio)
                Exit For
            Else
                SL += "       " & GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(R("КодДолжЛица")))("ФИО"))
                SL += If(SL = "", "", ", ") & GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetStrValueIsDBNull(R("КодДолжЛица")))("Должность"))
                SL += If(GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetStrValueIsDBNull(R("КодДолжЛица")))("Должность")) = "", "", ", ") & GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetStrValueIsDBNull(R("КодДолжЛица")))("Звание")) & If(i = V.Length - 1, ".", ";") & vbNewLine
            End If
        Next


        MyRep.SetParameterValue("sLongComs", SL)

        ' The table is registered, its data source enabled, and then assigned to dtCommis so the
        ' band prints one line per TblFio row.
        MyRep.RegisterData(TblFio.DefaultView, "Commis")
        DirectCast(MyRep.GetDataSource("Commis"), FastReport.Data.DataComponentBase).Enabled = True
        TryCast(MyRep.Report.FindObject("dtCommis"), DataBand).DataSource = MyRep.Report.GetDataSource("Commis")
        SL = ""
        MyRep.SetParameterValue("sZachAtt", SL)

        ' The speciality code comes first, then the ООП name; the active ООП name is added after a
        ' comma only when ПланыПрофили has any rows.
        SL = GetValueIsDBNull(Title.SpecCode)
        SL += " " & GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Название"))
        If PlanDS.ПланыПрофили.Rows.Count > 0 Then
            SL += ", " & GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодАктивногоООП")))("Название"))
        End If
        MyRep.SetParameterValue("sSpecName", SL)

        If EduSpec Then
            MyRep.SetParameterValue("sSpecIm", "Специальность")
        Else
            MyRep.SetParameterValue("sSpecIm", "Направление подготовки")
        End If

        Dim HaventPerez As Boolean = False
        Dim HaventPereatt As Boolean = False


        ' A table is shown if either plan rows (other than ТипОбъекта 5 and 1) or
        ' ПереаттестацияДетали rows carry its types: 1 or 4 for re-credit, 2 or 5 for
        ' re-attestation.
        If PlanDS.ПланыСтроки.Select("ТипОбъекта<>" & 5 & " and ТипОбъекта<>" & 1 & " and (ТипПерезачета=1 or ТипПерезачета=4)").Length > 0 Or PlanDS.ПереаттестацияДетали.Select("ТипЗачета=1 or ТипЗачета=4").Length > 0 Then
            HaventPerez = True
        Else
            HaventPerez = False
        End If

        If PlanDS.ПланыСтроки.Select("ТипОбъекта<>" & 5 & " and ТипОбъекта<>" & 1 & " and (ТипПерезачета=2 or ТипПерезачета=5)").Length > 0 Or PlanDS.ПереаттестацияДетали.Select("ТипЗачета=2 or ТипЗачета=5").Length > 0 Then
            HaventPereatt = True
        Else
            HaventPereatt = False
        End If

        Dim IsReduce As Boolean = False
        If TypeReduce = 2 Then
            IsReduce = True
        End If

        If HaventPerez = True Then
            Dim V6() As dsSOLBEFEN.ПланыСтрокиRow = Nothing
            ' Normal mode selects plan rows by their own ТипПерезачета. Reduced mode
            ' (TypeReduce=2) takes every row with a nonzero ТипПерезачета, ordered by Порядок, and
            ' keeps only those with a detail row of a matching ТипЗачета for their Код.
            If IsReduce = False Then
                V6 = PlanDS.ПланыСтроки.Select("ТипОбъекта<>" & 5 & " and ТипОбъекта<>" & 1 & " and (ТипПерезачета=1 or ТипПерезачета=4)", "Порядок ASC")
            Else
                V6 = PlanDS.ПланыСтроки.Select("ТипОбъекта<>" & 5 & " and ТипОбъекта<>" & 1 & " and IsNull(ТипПерезачета,0)<>0", "Порядок ASC")
            End If
            Dim TblPerez As TableObject = DirectCast(MyRep.FindObject("TablePerez"), TableObject)
            ' Numbering starts at 1 and advances only for rows actually added, so numbers stay
            ' consecutive after filtering.
            Dim IndexPerez As Integer = 1
            For Each R4 As dsSOLBEFEN.ПланыСтрокиRow In V6
                If IsReduce = False OrElse PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & R4.Код & " and (ТипЗачета=1 or ТипЗачета=4)").Length Then
                    CreateRow_AlreMex(TblPerez, R4, IndexPerez, IsReduce)
                    IndexPerez += 1
                End If
            Next

        Else
            ' When there are no matching rows, the band is hidden instead of printing an empty
            ' table.
            TryCast(MyRep.Report.FindObject("DataPerez"), DataBand).Visible = False
        End If

        ' Same scheme as the re-credit table, using types 2 and 5 and filling TablePereAtt.
        If HaventPereatt = True Then
            Dim V6() As dsSOLBEFEN.ПланыСтрокиRow = Nothing
            If IsReduce = False Then
                V6 = PlanDS.ПланыСтроки.Select("ТипОбъекта<>" & 5 & " and ТипОбъекта<>" & 1 & " and (ТипПерезачета=2 or ТипПерезачета=5)", "Порядок ASC")
            Else
                V6 = PlanDS.ПланыСтроки.Select("ТипОбъекта<>" & 5 & " and ТипОбъекта<>" & 1 & " and IsNull(ТипПерезачета,0)<>0", "Порядок ASC")
            End If
            Dim TblPereAtt As TableObject = DirectCast(MyRep.FindObject("TablePereAtt"), TableObject)
            Dim IndexPereAtt As Integer = 1
            For Each R4 As dsSOLBEFEN.ПланыСтрокиRow In V6
                If IsReduce = False OrElse PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & R4.Код & " and (ТипЗачета=2 or ТипЗачета=5)").Length Then
                    CreateRow_AlreMex(TblPereAtt, R4, IndexPereAtt, IsReduce)
                    IndexPereAtt += 1
                End If
            Next

        Else
            TryCast(MyRep.Report.FindObject("DataPereAtt"), DataBand).Visible = False
        End If

        ' Prepare builds the pages from the parameters and tables set above, so it must run before
        ' the export.
        MyRep.Prepare()
        MyRep.EndInit()

        Dim sName As String = ""

        ' Falls back to "Протокол" when ZamenaSymbols returns empty text for the name box.
        If ZamenaSymbols(TTextBox.Text) = "" Then
            sName = "Протокол"
        Else
            sName = ZamenaSymbols(TTextBox.Text)
        End If

        SL = ""
        Dim fbdXmlFr As New FolderBrowserDialog
        If fbdXmlFr.ShowDialog = DialogResult.OK Then
            SL = fbdXmlFr.SelectedPath
            sName = ZamenaSymbols(sName)
            SL += "\" & sName

            Dim export As New FastReport.Export.OoXML.Word2007Export()
            export.Wysiwyg = True
            export.MatrixBased = True
            export.Export(MyRep, SL & ".docx")

            ' Word is started late-bound through COM and kept hidden, only to post-process the
            ' exported file.
            Dim wordApplication As Object = CreateObject("Word.Application")
            wordApplication.Visible = False
            wordApplication.Documents.Open(SL & ".docx")

            Dim wrdRang As Object = wordApplication.Documents(1).Content
            wrdRang.Find.ClearFormatting()

            wrdRang.Find.Forward = True
            ' "^m" is Word's search code for a manual page break. Each match is blanked and the
            ' search repeats until nothing more is found, so the pages run together.
            wrdRang.Find.Text = "^m"

            wrdRang.Find.Execute()
            Dim ii As Integer = 0
            While wrdRang.Find.Found = True
                ii += 1
                If ii > 0 Then
                    wrdRang.Text = ""
                End If
                wrdRang.Find.Execute
            End While
            ' Style index -1 is Word's Normal style, so text based on it switches to Times New
            ' Roman 9.
            wordApplication.ActiveDocument.Styles(-1).Font.Name = "Times New Roman"
            wordApplication.ActiveDocument.Styles(-1).Font.Size = 9

            ' In each table, zero spacing, single line spacing (rule 0) and automatic row height
            ' (HeightRule 0) let rows shrink to their content.
            For Each TTableWord As Object In wordApplication.ActiveDocument.Tables
                With TTableWord.Range.ParagraphFormat
                    .SpaceBefore = 0
                    .SpaceBeforeAuto = False
                    .SpaceAfter = 0
                    .SpaceAfterAuto = False
                    .LineSpacingRule = 0
                End With
                TTableWord.Rows.HeightRule = 0
            Next
            ' The document is saved over the exported file before Word is closed and quit.
            wordApplication.ActiveDocument.SaveAs(SL & ".docx")
            wordApplication.ActiveDocument.Close()
            wordApplication.Quit()
            wordApplication = Nothing
            MsgBox("Протокол успешно создан в папке: " & SL & ".docx", MsgBoxStyle.Information)
        End If

    End Sub
    ''' <summary>
    ''' One row of the re-credit or re-attestation table, with the columns of the MIPA protocol
    ''' (CreateRow_MIPA); IsReduce takes the grades from ПереаттестацияДетали.
    ''' </summary>
    Private Sub CreateRow_AlreMex(ByRef tb As FastReport.Table.TableObject, ByVal disc As dsSOLBEFEN.ПланыСтрокиRow, ByRef ind As Integer, ByVal IsReduce As Boolean)
        ' ind is passed ByRef straight through, yet both callers still increment their own counter
        ' after each call.
        CreateRow_MIPA(tb, disc, ind, IsReduce)
    End Sub

End Class
