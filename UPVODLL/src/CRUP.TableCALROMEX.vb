' Builds a flat DataTable that shows which parts of the plan's professional standards are tied to
' its professional competences, with one row per element at the most specific linked level.
' CreateTableCALROMEX defines the columns and gathers the relevant competence codes into a comma
' list. It then passes each plan standard down through FindOTFInd, FindTFInd and FindXFInd, which
' walk generalized function, function and characteristic in turn. Each level asks the level below
' first and adds its own row only if nothing deeper was added, so every row carries the full path
' of ids and labels down to the linked element. All four methods share that comma list and the
' table being filled.
Imports FlexCell
Imports SOLBEFEN.TableAdapters
Imports SOLBEFEN.dsSOLBEFEN
Imports DRANOLOR
Imports devexpress.utils
Imports devexpress.utils.drawing
Imports System.Windows.Forms
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraPrinting
Imports FastReport
Imports FastReport.Export.Html
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports NHunspell
Imports System.Linq


Partial Public Class CRUP


    ''' <summary>
    ''' The caller's table should have no columns yet, because Columns.Add throws on a duplicate
    ''' column name.
    ''' </summary>
    Public Sub CreateTableCALROMEX(ByRef dtElemPS As DataTable)
        Dim colPS As DataColumn
        Dim newrow As DataRow = Nothing
        dtElemPS.BeginInit()
        ' ID is an auto-increment primary key (seed 0, step 1 by default), so each added row is
        ' numbered without the code setting it.
        colPS = dtElemPS.Columns.Add("ID", Type.GetType("System.Int32"))
        colPS.AutoIncrement = True
        dtElemPS.Columns.Add("IdPS", Type.GetType("System.Int32"))
        dtElemPS.Columns.Add("IdOTF", Type.GetType("System.Int32"))
        dtElemPS.Columns.Add("IdTF", Type.GetType("System.Int32"))
        ' IdTD and TD hold a characteristic's code and label, and only FindXFInd fills them.
        dtElemPS.Columns.Add("IdTD", Type.GetType("System.Int32"))
        dtElemPS.Columns.Add("Oblast", Type.GetType("System.String"))
        dtElemPS.Columns.Add("TypeZad", Type.GetType("System.String"))
        dtElemPS.Columns.Add("Zad", Type.GetType("System.String"))
        dtElemPS.Columns.Add("Object", Type.GetType("System.String"))
        dtElemPS.Columns.Add("TD", Type.GetType("System.String"))
        dtElemPS.Columns.Add("TF", Type.GetType("System.String"))
        dtElemPS.Columns.Add("OTF", Type.GetType("System.String"))
        dtElemPS.Columns.Add("PS", Type.GetType("System.String"))
        dtElemPS.PrimaryKey = New DataColumn() {dtElemPS.Columns("ID")}
        dtElemPS.EndInit()
        ' s becomes the comma list inside every IN (...) filter below, for example "12, 15, 17".
        ' If no competence qualifies, s stays empty and every standard takes the bare-row branch.
        Dim s As String = ""
        ' Selects top-level competences of the current program whose code contains ПК or whose
        ' type is 4.
        For Each rowComp As ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select(DefFilterOOPCode("КодООП", 0) & " and КодРодителя is null and (ШифрКомпетенции Like'%ПК%' or Тип=4)")
            If rowComp.RowState <> DataRowState.Detached AndAlso rowComp.RowState <> DataRowState.Deleted Then
                ' A parent joins the list only if it has links of its own, but its children are
                ' added below unconditionally, in Номер order.
                If PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодКомпетенции = " & rowComp.Код).Length > 0 Then
                    s = s & If(s = "", "", ", ") & rowComp.Код
                End If
                For Each rowSubComp As ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select("КодРодителя=" & rowComp.Код, "Номер ASC")
                    s = s & If(s = "", "", ", ") & rowSubComp.Код
                Next
            End If
        Next
        AddColumnSortPS()
        ' Only standards with a non-zero КодПС are taken, because IsNull turns a missing code into
        ' 0.
        For Each rowPS As ПланыПрофСтандартыRow In PlanDS.ПланыПрофСтандарты.Select(DefFilterOOPCode("КодООП", 0) & " and IsNull(КодПС,0)<>0")
            If rowPS.RowState <> DataRowState.Detached AndAlso rowPS.RowState <> DataRowState.Deleted Then
                ' Links may point at the standard itself or at its group. When none of them
                ' reaches a listed competence, the else branch still adds a row naming just the
                ' standard.
                If s <> "" AndAlso PlanDS.ПланыКомпетенцииПрофСтандарты.Select("(КодПС=" & rowPS.КодПС & " OR КодГруппыПС=" & rowPS.КодГруппыПС & ") AND КодКомпетенции IN (" & s & ")").Length > 0 Then
                    For Each row3 As ПланыКомпетенцииПрофСтандартыRow In PlanDS.ПланыКомпетенцииПрофСтандарты.Select("(КодПС=" & rowPS.КодПС & " OR КодГруппыПС=" & rowPS.КодГруппыПС & ") AND КодКомпетенции IN (" & s & ")", "НомерВГруппе ASC, ШифрОТФ ASC, ШифрТФ ASC, ТипХФ ASC")
                        ' The loop body does not read row3. Once any row with this IdPS exists,
                        ' the check short-circuits and later passes add nothing. Otherwise
                        ' FindOTFInd runs first, and the standard gets its own row only if that
                        ' call added no deeper rows.
                        If dtElemPS.Select("IdPS=" & rowPS.КодПС).Length = 0 AndAlso Not FindOTFInd(dtElemPS, rowPS.КодПС, s) Then
                            newrow = dtElemPS.NewRow
                            newrow.Item("IdPS") = rowPS.КодПС
                            newrow.Item("PS") = rowPS.псСтандартыRow.НомерВГруппе & " " & rowPS.псСтандартыRow.НаименованиеСтандарта
                            newrow.Item("Oblast") = rowPS.псГруппыRow.КодГруппы
                            dtElemPS.Rows.Add(newrow)
                        End If
                    Next
                Else
                    newrow = dtElemPS.NewRow
                    newrow.Item("IdPS") = rowPS.КодПС
                    newrow.Item("PS") = rowPS.псСтандартыRow.НомерВГруппе & " " & rowPS.псСтандартыRow.НаименованиеСтандарта
                    newrow.Item("Oblast") = rowPS.псГруппыRow.КодГруппы
                    dtElemPS.Rows.Add(newrow)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns True when it or a deeper call added at least one row for standard vIdPS. Generalized
    ''' functions are visited in Шифр order.
    ''' </summary>
    Private Function FindOTFInd(ByRef dt As DataTable, vIdPS As Integer, sIN As String) As Boolean
        FindOTFInd = False
        For Each rowOTF As псОбобщенныеФункцииRow In PlanDS.псОбобщенныеФункции.Select("КодСтандарта=" & vIdPS, "Шифр ASC")
            ' Generalized functions that no link mentions, for any competence, are skipped along
            ' with their whole subtree.
            If PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодОТФ = " & rowOTF.Код).Length <> 0 Then
                Dim bTF As Boolean = FindTFInd(dt, rowOTF.Код, sIN)
                If bTF Then FindOTFInd = True
                ' Adds an OTF-level row only when three conditions hold: no row for this OTF
                ' exists yet, a link ties it to a listed competence, and FindTFInd added nothing
                ' beneath it.
                If dt.Select("IdOTF=" & rowOTF.Код).Length = 0 AndAlso PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодОТФ = " & rowOTF.Код & " AND КодКомпетенции IN (" & sIN & ")").Length > 0 AndAlso Not bTF Then
                    Dim newRow As DataRow = dt.NewRow
                    newRow.Item("IdPS") = vIdPS
                    newRow.Item("IdOTF") = rowOTF.Код
                    newRow.Item("Oblast") = rowOTF.псСтандартыRow.псГруппыRow.КодГруппы
                    newRow.Item("PS") = rowOTF.псСтандартыRow.НомерВГруппе & " " & rowOTF.псСтандартыRow.НаименованиеСтандарта
                    newRow.Item("OTF") = rowOTF.Шифр & " " & rowOTF.ОбобщеннаяФункция
                    dt.Rows.Add(newRow)
                    FindOTFInd = True
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Works like FindOTFInd one level down. It returns True exactly when it or FindXFInd added a
    ''' row for generalized function vIdOTF.
    ''' </summary>
    Private Function FindTFInd(ByRef dt As DataTable, vIdOTF As Integer, sIN As String) As Boolean
        FindTFInd = False
        For Each rowTF As псФункцииRow In PlanDS.псФункции.Select("КодОбщФункции=" & vIdOTF, "Шифр ASC")
            If PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодТФ = " & rowTF.Код).Length <> 0 Then
                Dim bXF As Boolean = FindXFInd(dt, rowTF.Код, sIN)
                If bXF Then FindTFInd = True
                ' The function row is a fallback for links that sit on the function itself rather
                ' than on one of its characteristics.
                If dt.Select("IdTF=" & rowTF.Код).Length = 0 AndAlso PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодТФ = " & rowTF.Код & " AND КодКомпетенции IN (" & sIN & ")").Length > 0 AndAlso Not bXF Then
                    Dim newRow As DataRow = dt.NewRow
                    newRow.Item("IdPS") = rowTF.псОбобщенныеФункцииRow.КодСтандарта
                    newRow.Item("IdOTF") = vIdOTF
                    newRow.Item("IdTF") = rowTF.Код
                    newRow.Item("Oblast") = rowTF.псОбобщенныеФункцииRow.псСтандартыRow.псГруппыRow.КодГруппы
                    newRow.Item("PS") = rowTF.псОбобщенныеФункцииRow.псСтандартыRow.НомерВГруппе & " " & rowTF.псОбобщенныеФункцииRow.псСтандартыRow.НаименованиеСтандарта
                    newRow.Item("OTF") = rowTF.псОбобщенныеФункцииRow.Шифр & " " & rowTF.псОбобщенныеФункцииRow.ОбобщеннаяФункция
                    newRow.Item("TF") = rowTF.Шифр & " " & rowTF.Функция
                    dt.Rows.Add(newRow)
                    FindTFInd = True
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' This is the deepest level, so it descends no further. Characteristics are visited in Тип
    ''' order.
    ''' </summary>
    Private Function FindXFInd(ByRef dt As DataTable, vIdTF As Integer, sIN As String) As Boolean
        FindXFInd = False
        For Each rowXF As псХарактеристикиФункцийRow In PlanDS.псХарактеристикиФункций.Select("КодФункции=" & vIdTF, "Тип ASC")
            ' Example: with s = "12" and characteristic 40 of function 7 linked to competence 12,
            ' this adds one row with IdTD 40 and IdTF 7 and returns True. As a result, no rows are
            ' added for function 7, its OTF or its standard. The IdTD check keeps a characteristic
            ' from being added twice across calls.
            If dt.Select("IdTD=" & rowXF.Код).Length = 0 AndAlso PlanDS.ПланыКомпетенцииПрофСтандарты.Select("КодХФ = " & rowXF.Код & " AND КодКомпетенции IN (" & sIN & ")").Length > 0 Then
                Dim newRow As DataRow = dt.NewRow
                ' Ancestor ids and labels are read through parent relations, so each row is
                ' complete on its own without joins.
                newRow.Item("IdPS") = rowXF.псФункцииRow.псОбобщенныеФункцииRow.КодСтандарта
                newRow.Item("IdOTF") = rowXF.псФункцииRow.КодОбщФункции
                newRow.Item("IdTF") = vIdTF
                newRow.Item("IdTD") = rowXF.Код
                newRow.Item("Oblast") = rowXF.псФункцииRow.псОбобщенныеФункцииRow.псСтандартыRow.псГруппыRow.КодГруппы
                newRow.Item("PS") = rowXF.псФункцииRow.псОбобщенныеФункцииRow.псСтандартыRow.НомерВГруппе & " " & rowXF.псФункцииRow.псОбобщенныеФункцииRow.псСтандартыRow.НаименованиеСтандарта
                newRow.Item("OTF") = rowXF.псФункцииRow.псОбобщенныеФункцииRow.Шифр & " " & rowXF.псФункцииRow.псОбобщенныеФункцииRow.ОбобщеннаяФункция
                newRow.Item("TF") = rowXF.псФункцииRow.Шифр & " " & rowXF.псФункцииRow.Функция
                newRow.Item("TD") = rowXF.Шифр & " " & rowXF.Название
                dt.Rows.Add(newRow)
                FindXFInd = True
            End If
        Next
    End Function


End Class
