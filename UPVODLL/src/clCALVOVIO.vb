' Checks a plan dataset for track coverage and writes the findings as an XML report. CheckTracks
' must run first. It fills a private error table with rows coded 1 (Треки is empty), 2 (a
' qualifying ПланыСтроки row has no track link) and 3 (a linked track has no qualifying child in
' some block), and it clears isGoodCheck on any finding. WriteXMLError then writes a header and a
' result flag, and WriteErrorFromTable writes one group element per error code. Nothing clears the
' error table, so a second CheckTracks call adds its rows again.
imports System.xml
Imports System.Collections.Generic
Imports SOLBEFEN.dsSOLBEFEN
Imports VBReportExtentions
Imports DevExpress.XtraSpreadsheet.Localization
Imports System.Text

Public Class clCALVOVIO

    Private fRUP As CRUP
    Private ds As SOLBEFEN.dsSOLBEFEN
    ''' <summary>
    ''' Holds the findings of CheckTracks. IDError picks the report group, Index and Name hold the
    ''' plan row, and IdTrack and Track are filled only for code 3.
    ''' </summary>
    Private TableError As DataTable
    ''' <summary>
    ''' Starts True and is set False by CheckTracks on any finding; nothing in this class sets it
    ''' back.
    ''' </summary>
    Public isGoodCheck As Boolean = True

    Public Sub New(ByVal vRUP As CRUP, ByVal plds As SOLBEFEN.dsSOLBEFEN)
        fRUP = vRUP
        ds = plds
        ' The table must exist with its columns before CheckTracks adds rows, so the constructor
        ' builds it at once.
        TableError = New DataTable
        CreateTableError()
    End Sub

    Private Sub CreateTableError()
        fRUP.AddColumn(TableError, "ID", Type.GetType("System.Int32"))
        ' ID is numbered automatically as rows are added, so no code here sets it.
        TableError.Columns("ID").AutoIncrement = True
        fRUP.AddColumn(TableError, "IDError", Type.GetType("System.Int32"))
        fRUP.AddColumn(TableError, "Index", Type.GetType("System.String"))
        fRUP.AddColumn(TableError, "Name", Type.GetType("System.String"))
        fRUP.AddColumn(TableError, "IdTrack", Type.GetType("System.Int32"))
        fRUP.AddColumn(TableError, "Track", Type.GetType("System.String"))
    End Sub

    Public Sub CheckTracks()
        Dim drr As DataRow

        ' With no tracks, one code 1 row is recorded and the method returns without running checks
        ' 2 and 3.
        If ds.Треки.Rows.Count = 0 Then
            drr = TableError.NewRow
            drr("IDError") = 1
            TableError.Rows.Add(drr)
            isGoodCheck = False
            Exit Sub
        End If

        ' Takes discipline or module rows that are not БлокДисциплинПоВыбору, not СчитатьБезЗЕТ
        ' and not ПризнакФизкультуры, and that have a non-empty Дисциплина. They are sorted by
        ' Порядок, so errors follow plan order.
        Dim arr As DataRow() = Me.ds.ПланыСтроки.Select("(ТипОбъекта=" & ЭлементПлана.ВидОбъекта.Дисциплина & " or ТипОбъекта=" & ЭлементПлана.ВидОбъекта.Модуль & ") and ВидОбъекта<>" & ЭлементПлана.ВидОбъектаДисциплин.БлокДисциплинПоВыбору & " and СчитатьБезЗЕТ=false and ПризнакФизкультуры=false and Дисциплина<>''", " Порядок ASC")
        For j As Integer = 0 To arr.Length - 1
            Dim drrow As ПланыСтрокиRow
            drrow = arr(j)
            ' A row is unassigned when no ПланыСтроки_Треки link has its Код as КодСтроки. For
            ' example, a row with Код 17 and no link where КодСтроки=17 adds one code 2 row.
            If Me.ds.ПланыСтроки_Треки.Select("КодСтроки=" & drrow.Код).Length = 0 Then
                drr = TableError.NewRow
                drr("IDError") = 2
                drr("Index") = drrow("ДисциплинаКод")
                drr("Name") = drrow("Дисциплина")
                TableError.Rows.Add(drr)
                isGoodCheck = False
            End If
        Next

        For Each drTrack As ТрекиRow In Me.ds.Треки.Select()
            ' Only tracks with at least one link are checked against the blocks, so a track with
            ' no links adds no code 3 rows.
            If Me.ds.ПланыСтроки_Треки.Select("КодТрека=" & drTrack.Код).Length > 0 Then
                For Each drrow As ПланыСтрокиRow In Me.ds.ПланыСтроки.Select("ТипОбъекта=" & ЭлементПлана.ВидОбъекта.Блок, " Порядок ASC")
                    Dim myflag As Boolean = False
                    ' A block passes for this track when one of its direct children (КодРодителя)
                    ' is linked to the track, or is flagged СчитатьБезЗЕТ or ПризнакФизкультуры.
                    ' The first such child ends the scan.
                    For Each drr2 As ПланыСтрокиRow In Me.ds.ПланыСтроки.Select("КодРодителя=" & drrow.Код)
                        If Me.ds.ПланыСтроки_Треки.Select("КодТрека=" & drTrack.Код & " and КодСтроки=" & drr2.Код).Length > 0 OrElse drr2("СчитатьБезЗЕТ") OrElse drr2("ПризнакФизкультуры") Then
                            myflag = True
                            Exit For
                        End If
                    Next
                    ' A block with no children also fails. For example, two linked tracks and one
                    ' empty block give two code 3 rows.
                    If myflag = False Then
                        Dim drrTable As DataRow = TableError.NewRow
                        drrTable("IDError") = 3
                        drrTable("Index") = drrow("ДисциплинаКод")
                        drrTable("Name") = drrow("Дисциплина")
                        drrTable("IdTrack") = drTrack("Код")
                        drrTable("Track") = drTrack("Наименование")
                        TableError.Rows.Add(drrTable)
                        isGoodCheck = False
                    End If
                Next
            End If
        Next
    End Sub

    Public Sub WriteXMLError()

        ' The writer is created before Try, so an error while opening the file never reaches
        ' Close. Once it is open, Finally closes it even if writing throws.
        Dim ErrXml As New XmlTextWriter(IO.Path.Combine(PathForGlCheckResults(), "ErrResult.xml"), System.Text.Encoding.UTF8)
        Try
        ErrXml.Formatting = Formatting.Indented
        ErrXml.WriteStartDocument(False)
        ErrXml.WriteStartElement("Error_xml")

        ErrXml.WriteStartElement("ДляМИСИС")
        ErrXml.WriteAttributeString("Значение", "1")
        ErrXml.WriteEndElement()

        ErrXml.WriteStartElement("Заголовок")
        ErrXml.WriteAttributeString("Строка", "Проверка реализации треков")
        ErrXml.WriteEndElement()

        ErrXml.WriteStartElement("Имя_План")
        ' An empty FileName gets a fixed placeholder title, so the attribute is never blank.
        If fRUP.FileName = "" Then
            ErrXml.WriteAttributeString("Название", "без названия")
        Else
            ErrXml.WriteAttributeString("Название", fRUP.FileName)
        End If
        ErrXml.WriteEndElement()

        ErrXml.WriteStartElement("Дата_Пров")
        ErrXml.WriteAttributeString("Строка", DateTime.Now.ToShortDateString)
        ErrXml.WriteEndElement()

        ErrXml.WriteStartElement("Время_Пров")
        ErrXml.WriteAttributeString("Строка", DateTime.Now.ToShortTimeString)
        ErrXml.WriteEndElement()

        ' Результат_Пров is 0 only when the error table is empty. Detail groups are written only
        ' when the value is 1.
        If TableError.Rows.Count = 0 Then
            ErrXml.WriteStartElement("Результат_Пров")
            ErrXml.WriteAttributeString("Значение", "0")
            ErrXml.WriteEndElement()
        Else
            ErrXml.WriteStartElement("Результат_Пров")
            ErrXml.WriteAttributeString("Значение", "1")
            ErrXml.WriteEndElement()
            WriteErrorFromTable(ErrXml)
        End If

        ErrXml.Flush()
        Finally
            ErrXml.Close()
        End Try
    End Sub

    Private Sub WriteErrorFromTable(ByRef ErrXml As XmlTextWriter)
        ' Code 1 rows carry no detail, so one element is written however many code 1 rows exist.
        Dim arr As DataRow() = TableError.Select("IDError=1")
        If arr.Length > 0 Then
            ErrXml.WriteStartElement("ОшибкаМИСИС_1")
            ErrXml.WriteAttributeString("Отклонение", "1")
            ErrXml.WriteAttributeString("Текст", "В учебном плане отсутствуют треки")
            ErrXml.WriteEndElement()
        End If

        arr = TableError.Select("IDError=2")
        If arr.Length > 0 Then
            ErrXml.WriteStartElement("ОшибкаМИСИС_2")
            ErrXml.WriteAttributeString("Отклонение", "1")
            ErrXml.WriteAttributeString("Текст", "Следующие дисциплины по выбору не закреплены ни за одним треком: ")
            For Each drow In arr
                ErrXml.WriteStartElement("Дисциплина")
                ' Index is read through Main.GetStrValueIsDBNull because a row may store a null
                ' ДисциплинаКод. Name is written directly.
                ErrXml.WriteAttributeString("Индекс", Main.GetStrValueIsDBNull(drow("Index")))
                ErrXml.WriteAttributeString("Название", drow("Name"))
                ErrXml.WriteEndElement()
            Next
            ErrXml.WriteEndElement()
        End If

        arr = TableError.Select("IDError=3")
        If arr.Length > 0 Then
            ErrXml.WriteStartElement("ОшибкаМИСИС_3")
            ErrXml.WriteAttributeString("Отклонение", "1")
            ErrXml.WriteAttributeString("Текст", "Следующие треки реализуются не во всех блоках по выбору: ")
            ' Code 3 rows are grouped by walking Треки in table order. One Трек element is written
            ' for each track that has error rows, and its failing blocks are nested inside it.
            For Each dr As ТрекиRow In Me.ds.Треки.Select
                Dim arr2 As DataRow() = TableError.Select("IdTrack=" & dr.Код)
                If arr2.Length <> 0 Then
                    ErrXml.WriteStartElement("Трек")
                    ErrXml.WriteAttributeString("Название", dr("Наименование"))
                    arr = TableError.Select("IDError=3 and IdTrack=" & dr.Код)
                    If arr.Length > 0 Then
                        For Each drow In arr
                            ErrXml.WriteStartElement("Дисциплина")
                            ErrXml.WriteAttributeString("Индекс", Main.GetStrValueIsDBNull(drow("Index")))
                            ErrXml.WriteAttributeString("Название", drow("Name"))
                            ErrXml.WriteEndElement()
                        Next
                    End If
                    ErrXml.WriteEndElement()
                End If
            Next
            ErrXml.WriteEndElement()

        End If

    End Sub


End Class
