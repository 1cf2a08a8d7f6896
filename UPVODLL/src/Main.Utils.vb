' Shared helpers used across the program's modules. They format dates as text. They turn strings
' of digit and letter codes into per-index counts and code strings: GetImestersFromStrings calls
' GetImestersCountFromString, which maps each character through INumberFromS. They read and write
' XML attributes, skipping zero or blank values and swapping "." for "," before numeric parsing.
' They sum the selected grid cells, find open frnMain windows and split competence codes, where
' ConvSng, GetStep and RemNull share a five-digit fractional scale and SearchParentCmpt uses
' GetSngPartRight, GetStrPart and RemNull. A registry value controls the new-version notice.
Imports System.Windows.Forms
Imports System.Xml

Partial Module Main

#Region "Ut"

    ''' <summary>The message for a failed export of a report to Word: its error text, after the
    ''' open-file hint when it is an I/O error.</summary>
    Public Function ExportErrorText(ByVal ex As Exception) As String
        ' TypeOf also matches subclasses of IOException, such as FileNotFoundException, so those
        ' errors get the hint line too.
        Return If(TypeOf ex Is System.IO.IOException, "Файл уже открыт! Закройте его и повторите попытку выгрузки шаблона" & vbNewLine, "") & ex.Message
    End Function

    Public Function GetTextFromDate(ByVal vDate As Date) As String
        Dim vStr As String = ""
        Try
            ' Day and month are zero-padded to two digits but the year is not, so 5 March 2021
            ' gives "05.03.2021".
            vStr = CStr(IIf(vDate.Day < 10, "0" & CStr(vDate.Day), vDate.Day) & "." & IIf(vDate.Month < 10, "0" & CStr(vDate.Month), vDate.Month) & "." & vDate.Year)
            ' An unset Date (1 January of year 1) formats as "01.01.1" and is returned as an empty
            ' string, so blank dates show nothing.
            If vStr = "00.00.0" Or vStr = "01.01.1" Then
                vStr = ""
            End If
        Catch ex As Exception
            vStr = ""
        End Try
        Return vStr
    End Function

    Public Function GetImestersFromString(ByVal text As String, _
                                     ByVal maxI As Integer, _
                                     ByVal dublicate As Boolean) As String

        ' Wraps the single string in a one-element array so both entry points share the same
        ' counting and encoding.
        Return GetImestersFromStrings(New String() {text}, maxI, dublicate)

    End Function

    Public Function GetImestersFromStrings(ByVal text As String(), _
                                     ByVal maxI As Integer, _
                                     ByVal dublicate As Boolean) As String
        Dim str As String = ""
        Dim res As String = ""
        Dim iKol() As Integer

        For Each st As String In text
            str += st
        Next

        ' All input strings are joined first, so a range or a "10" pair can span the boundary
        ' between two array elements.
        iKol = GetImestersCountFromString(str, maxI)

        For j As Integer = 0 To iKol.Length - 1
            For i As Integer = 1 To iKol(j)
                ' Index j is written as a digit for 0–9 and as a letter from "A" upward for 10 and
                ' above, matching INumberFromS. Index 0 is never counted by
                ' GetImestersCountFromString, so it never appears.
                res &= IIf(j < 10, j, Chr(Asc("A") + j - 10))
                ' Without dublicate each index with a positive count is written once; with it, a
                ' count of 3 at index 2 gives "222".
                If Not dublicate Then Exit For
            Next
        Next
        Return res
    End Function

    ''' <summary>
    ''' Counts how often each index 1..maxI is named in text. A "-" between two codes also counts
    ''' every index strictly between them, e.g. "1-3,5" gives counts of 1 at indices 1, 2, 3 and 5.
    ''' </summary>
    Public Function GetImestersCountFromString(ByVal text As String, _
                                      ByVal maxI As Integer) As Integer()
        Dim str As String
        ' VB arrays declared with an upper bound hold maxI+1 elements, so valid indices are
        ' 0..maxI.
        Dim imesters(maxI) As Integer
        Dim ifDate As Boolean = False
        Dim dateSem As Integer = 0

        ' Spaces are removed and the text is upper-cased so INumberFromS, which only knows
        ' upper-case letters, matches "a" as well as "A".
        text = text.Replace(" ", "")
        str = UCase(text)

        For i As Integer = 1 To Len(str)
            Dim iter As Integer = INumberFromS(str(i - 1))
            If iter > 0 Then
                Try
                    ' A code above maxI makes the increment throw; the empty Catch drops that code
                    ' silently.
                    imesters(iter) += 1
                Catch ex As Exception
                End Try
            End If
            ' проверка 1-0
            If i < Len(str) Then
                ' With maxI at least 10, the pair "1","0" is read as 10: the count already added
                ' for "1" is moved to index 10, and the following "0" adds nothing because its
                ' iter is 0.
                If str(i - 1) = "1" And str(i) = "0" And maxI >= 10 Then
                    imesters(1) -= 1
                    imesters(10) += 1
                    iter = 10
                End If
            End If

            ' When the previous step saw a dash, the indices between the range start in dateSem
            ' and this code are filled in. For "3-6", k runs 4..5, and 3 and 6 are counted by
            ' their own characters. A descending range such as "6-3" adds nothing.
            If ifDate Then
                If dateSem > 0 Then
                    For k As Integer = dateSem + 1 To iter - 1
                        Try
                            imesters(k) += 1
                        Catch ex As Exception
                        End Try
                    Next
                End If
                ifDate = False
                dateSem = 0
            Else
                ' Characters without a code (iter 0), such as commas, keep the last range start,
                ' so only the most recent code can open a range.
                If iter > 0 Then dateSem = iter
            End If
            ifDate = False
            If i < Len(str) Then
                ' The dash flag is set only when the very next character is "-", and it lasts for
                ' just one iteration.
                If str(i) = "-" Then
                    ifDate = True
                    ' Changing the loop variable skips the dash itself, so the next pass reads the
                    ' range's end code.
                    i += 1
                End If
            End If
        Next
        Return imesters
    End Function

    ''' <summary>
    ''' Maps "1"–"9" to 1–9 and "A"–"O" to 10–24. Everything else, including "0" and lower-case
    ''' letters, gives 0, which callers treat as "no code".
    ''' </summary>
    Public Function INumberFromS(ByVal s As String) As Integer
        Select Case s
            Case "1"
                INumberFromS = 1
            Case "2"
                INumberFromS = 2
            Case "3"
                INumberFromS = 3
            Case "4"
                INumberFromS = 4
            Case "5"
                INumberFromS = 5
            Case "6"
                INumberFromS = 6
            Case "7"
                INumberFromS = 7
            Case "8"
                INumberFromS = 8
            Case "9"
                INumberFromS = 9
            Case "A"
                INumberFromS = 10
            Case "B"
                INumberFromS = 11
            Case "C"
                INumberFromS = 12
            Case "D"
                INumberFromS = 13
            Case "E"
                INumberFromS = 14
            Case "F"
                INumberFromS = 15
            Case "G"
                INumberFromS = 16
            Case "H"
                INumberFromS = 17
            Case "I"
                INumberFromS = 18
            Case "J"
                INumberFromS = 19
            Case "K"
                INumberFromS = 20
            Case "L"
                INumberFromS = 21
            Case "M"
                INumberFromS = 22
            Case "N"
                INumberFromS = 23
            Case "O"
                INumberFromS = 24
            Case Else
                INumberFromS = 0
        End Select
    End Function

    ''' <summary>
    ''' Finds the attribute by exact, case-sensitive name and returns an empty string when it is
    ''' absent.
    ''' </summary>
    Public Function GetStrAttrib(ByVal Node As System.Xml.XmlNode, ByVal AttributeName As String) As String
        GetStrAttrib = ""
        For Each A As System.Xml.XmlAttribute In Node.Attributes
            If A.Name = AttributeName Then
                GetStrAttrib = A.Value
                Exit Function
            End If
        Next
    End Function

    Public Function GetDateAttrib(ByVal Node As System.Xml.XmlNode, ByVal AttributeName As String) As Date
        On Error Resume Next
        ' Under On Error Resume Next a missing attribute or an unparseable value leaves the
        ' default Date, which GetTextFromDate then shows as an empty string.
        GetDateAttrib = Node.Attributes.GetNamedItem(AttributeName).Value
    End Function

    Public Function GetValAttrib(ByVal Node As System.Xml.XmlNode, ByVal AttributeName As String) As Single
        GetValAttrib = 0
        For Each A As System.Xml.XmlAttribute In Node.Attributes
            If A.Name = AttributeName Then
                Dim s As String
                Dim r As String = ""
                s = A.Value
                If Len(s) > 0 Then
                    For r1 As Integer = 1 To Len(s)
                        ' Each "." becomes "," before CSng, which parses under the current
                        ' culture; "2.5" becomes "2,5". A missing attribute returns 0.
                        If Mid(s, r1, 1) = "." Then
                            r &= ","
                        Else
                            r &= Mid(s, r1, 1)
                        End If
                    Next
                End If
                GetValAttrib = CSng(r)
                Exit Function
            End If
        Next
    End Function

    ''' <summary>
    ''' Appends the new element under the document's root element, so the document must already have
    ''' one.
    ''' </summary>
    Public Function AddDocNode(ByVal docXml As System.Xml.XmlDocument, ByVal NameNode As String) As System.Xml.XmlNode
        Dim node As System.Xml.XmlNode
        node = docXml.CreateNode(XmlNodeType.Element, NameNode, "")
        docXml.DocumentElement.AppendChild(node)
        AddDocNode = node
    End Function

    Public Function AddNode(ByVal DOM As System.Xml.XmlDocument, ByVal Target As System.Xml.XmlNode, _
                            ByVal NameNode As String) As System.Xml.XmlNode
        AddNode = DOM.CreateNode(XmlNodeType.Element, NameNode, "")
        Target.AppendChild(AddNode)
    End Function

    Public Function CreateAttribute(ByVal DOM As System.Xml.XmlDocument, _
                                    ByVal Node As System.Xml.XmlNode, _
                                    ByVal AttributeName As String, _
                                    ByVal AttributeValue As Object) As System.Xml.XmlNode

        ' Numeric values are tested first, so both 0 and the string "0" skip the attribute and
        ' return Nothing.
        If IsNumeric(AttributeValue) Then
            If AttributeValue = 0 Then
                CreateAttribute = Nothing
                Exit Function
            End If
        ElseIf IsDate(AttributeValue) Then
            ' Empty dates, as judged by DateIsEmpty, are not written either.
            If DateIsEmpty(AttributeValue) Then
                CreateAttribute = Nothing
                Exit Function
            End If
        Else
            ' Blank text, including text made only of null characters, is not written.
            If Trim(Replace(CStr(AttributeValue), vbNullChar, "")) = "" Then
                CreateAttribute = Nothing
                Exit Function
            End If
            ' кодируем значение 
            Dim i As Long, iSymbolCode As Integer
            For i = 1 To AttributeValue.ToString.Length
                iSymbolCode = Asc(AttributeValue.ToString.Chars(i - 1))
                ' Characters below code 32 and the angle brackets "<" (60) and ">" (62) are
                ' replaced by spaces in place; "a<b" is stored as "a b".
                If iSymbolCode < 32 Or iSymbolCode = 60 Or iSymbolCode = 62 Then
                    Mid(AttributeValue, i, 1) = " "
                End If
            Next
        End If
        Dim A As System.Xml.XmlNode
        A = DOM.CreateNode(XmlNodeType.Attribute, AttributeName, "")
        A.Value = CStr(AttributeValue)
        ' SetNamedItem replaces any existing attribute with the same name, so calling again
        ' updates the value.
        Node.Attributes.SetNamedItem(A)
        Return A
    End Function

    'Функция проверки даты
    Public Function DateIsEmpty(ByVal dVal As Object) As Boolean
        DateIsEmpty = True
        On Error Resume Next
        ' True when the value's text is exactly "0:00:00". If CStr throws, On Error Resume Next
        ' skips the assignment and the initial True is returned.
        DateIsEmpty = (CStr(dVal) = "0:00:00")
    End Function

    ''' <summary>
    ''' Adds up the selected cells, skipping hidden rows and columns. A cell that cannot give a
    ''' Single counts as 0, so selecting cells worth 1.5, "abc" and 2 shows "Сумма=3.5".
    ''' </summary>
    Public Sub CalculateSummSel(ByVal fGrid As FlexCell.Grid)
        Dim firstRow As Integer = fGrid.Selection.FirstRow
        Dim lastRow As Integer = fGrid.Selection.LastRow
        Dim firstCol As Integer = fGrid.Selection.FirstCol
        Dim lastCol As Integer = fGrid.Selection.LastCol

        Dim summCell As Single = 0.0
        Dim tmpCell As Single
        For r1 As Integer = firstRow To lastRow
            If fGrid.Row(r1).Visible Then
                For c1 As Integer = firstCol To lastCol
                    If fGrid.Column(c1).Visible Then
                        tmpCell = 0
                        Try
                            tmpCell = fGrid.Cell(r1, c1).SingleValue
                        Catch ex As Exception
                        End Try
                        summCell += tmpCell
                    End If
                Next
            End If
        Next
        ' The cast requires the grid's parent form to be frnMain.
        CType(fGrid.ParentForm, frnMain).bsiMainSumm.Caption = "Сумма=" & summCell
    End Sub

#End Region
    'проверяет на существование открытникков форм c файлами
    Public Function FileAlreadyOpen(ByVal fName As String) As Boolean
        FileAlreadyOpen = False
        For Each frm As System.Windows.Forms.Form In Application.OpenForms
            ' Windows are matched by their Name, and the file path is compared as an exact,
            ' case-sensitive string.
            If frm.Name = "frnMain" Then
                If CType(frm, frnMain).myRUP.FullFileName = fName Then
                    FileAlreadyOpen = True
                    Exit For
                End If
            End If
        Next
    End Function

    Public Function OpenForms() As List(Of Form)
        Dim ret As New List(Of Form)
        For Each f As Object In Application.OpenForms
            ' Unlike FileAlreadyOpen, this selects windows by their type rather than by their
            ' Name.
            If TypeOf f Is frnMain Then
                ret.Add(CType(f, Form))
            End If
        Next
        Return ret
    End Function
    ''' <summary>
    ''' Fixed about-box text built from literal lines joined with CRLF; nothing in it is computed.
    ''' </summary>
    Public Function GetAboutText() As String
        GetAboutText = "Макет учебного плана" + vbCrLf + "высшего образования" + vbCrLf + _
                        "Разработчики:" + vbCrLf + _
                        vbCrLf + _
                        "Иванов Пётр" + vbCrLf + _
                        "Петрова Анна" + vbCrLf + _
                        "Сидоров Олег" + vbCrLf + _
                        vbCrLf + _
                        "ООО 'Лаборатория Образец'" + vbCrLf + _
                        vbCrLf + _
                        "Контактная информация:" + vbCrLf + _
                        "г. Примерный, ул. Условная, 1, оф. 1" + vbCrLf + _
                        vbCrLf + _
                        "Единый телефон Лаборатории:" + vbCrLf + _
                        "(000) 00-00-00" + vbCrLf + _
                        vbCrLf + _
                        "Информационный сайт:" + vbCrLf + _
                        "www.lab.example" + vbCrLf + _
                        vbCrLf + _
                        "Техническая поддержка:" + vbCrLf + _
                        "support@lab.example (Петрова Анна)" + vbCrLf + _
                        "dev@lab.example, p.ivanov@mail.example  (Иванов Пётр)" + vbCrLf + _
                        "plan@lab.example (Сидоров Олег)" + vbCrLf + _
                        vbCrLf + _
                        "номер ICQ (Петрова Анна):" + vbCrLf + _
                        "000000001" + vbCrLf + _
                        vbCrLf + _
                        "номер ICQ (Сидоров Олег):" + vbCrLf + _
                        "000000002" + vbCrLf + _
                        vbCrLf + _
                        "Skype (Петрова Анна):" + vbCrLf + _
                        "petrova_anna" + vbCrLf + _
                        vbCrLf + _
                        "Skype (Иванов Пётр):" + vbCrLf + _
                        "ivanov_petr" + vbCrLf + _
                        vbCrLf + _
                        "Skype (Сидоров Олег):" + vbCrLf + _
                        "sidorov_oleg" + vbCrLf + _
                        vbCrLf + _
                        "Наши менеджеры:" + vbCrLf + _
                        "manager@lab.example" + vbCrLf + _
                        vbCrLf + vbCrLf + _
                        "* * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * *" + vbCrLf + _
                        "Для проверки орфографии используются" + vbCrLf + _
                        "свободные программные продукты" + vbCrLf + _
                        "Hunspell и NHunspell," + vbCrLf + _
                        "распространяемые под лицензиями" + vbCrLf + _
                        "GPL, LGPL, MPL." + vbCrLf + _
                        "Исходный код продуктов и другие данные:" + vbCrLf + _
                        vbCrLf + _
                        "http://nhunspell.sourceforge.net/" + vbCrLf + _
                        "http://hunspell.sourceforge.net/" + vbCrLf + vbCrLf + _
                        "Информация по лицензиям:" + vbCrLf + _
                        "= = = = = = = GPL = = = = = = =" + vbCrLf + _
                        "http://www.gnu.org/copyleft/gpl.html" + vbCrLf + _
                        "= = = = = = = LGPL = = = = = = =" + vbCrLf + _
                        "http://www.gnu.org/licenses/lgpl.html" + vbCrLf + _
                        "= = = = = = = MPL = = = = = = =" + vbCrLf + _
                        "http://www.mozilla.org/MPL/2.0/" + vbCrLf + _
                        vbCrLf + _
                        "* * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * * *"
    End Function

#Region "Компетенции"

    ''' <summary>
    ''' Returns the characters before the first digit, so "ОК1" gives "ОК".
    ''' </summary>
    Public Function GetStrPart(ByVal str As String) As String
        GetStrPart = ""
        Dim ival As Integer = 0
        For i1 As Integer = 0 To Len(str) - 1
            If Integer.TryParse(str.Substring(i1, 1), ival) Then Exit For
            GetStrPart &= str.Substring(i1, 1)
        Next
        ' When the text starts with a digit or is empty, it falls back to every Latin and Cyrillic
        ' letter in the whole string, so "1ПК" gives "ПК".
        If GetStrPart = "" Then
            GetStrPart = System.Text.RegularExpressions.Regex.Replace(str, "[^A-Za-zА-Яа-я]", System.String.Empty)
        End If
    End Function

    ''' <summary>
    ''' Reads the run of digits and dots from the start of the text and returns -1 when nothing
    ''' parses; "1.2abc" gives "1,2" for the current culture.
    ''' </summary>
    Private Function GetSngPartLeft(ByVal str As String) As Single
        GetSngPartLeft = -1.0F
        Dim flNum As String = ""
        Dim num As String = ""
        Dim i As Integer = 0
        For r As Integer = 0 To Len(str) - 1
            num = str.Substring(r, 1)
            If num <> "." Then
                If Integer.TryParse(num, i) Then
                    flNum &= i.ToString
                Else
                    Exit For
                End If
            Else
                flNum &= num
            End If
        Next
        Try
            GetSngPartLeft = Convert.ToSingle(flNum.Replace(".", ","))
        Catch
        End Try
    End Function
    ''' <summary>
    ''' Mirror of GetSngPartLeft that reads the trailing run of digits and dots; "ПК-3.1" yields
    ''' "3.1".
    ''' </summary>
    Private Function GetSngPartRight(ByVal str As String) As Single
        GetSngPartRight = -1.0F
        Dim flNum As String = ""
        Dim num As String = ""
        Dim i As Integer = 0

        For r As Integer = Len(str) - 1 To 0 Step -1
            num = str.Substring(r, 1)
            If num <> "." Then
                If Integer.TryParse(num, i) Then
                    flNum = i.ToString & flNum
                Else
                    Exit For
                End If
            Else
                flNum = num & flNum
            End If
        Next
        Try
            GetSngPartRight = Convert.ToSingle(flNum.Replace(".", ","))
        Catch
        End Try
    End Function
    Private Function ConvSng(ByVal str As String) As Single
        Try
            Dim r As String = ""
            Dim tmp As String = ""
            If str.Contains(".") Then
                ' The fraction is left-padded to five digits by inserting zeros after the dot, so
                ' "3.12" becomes "3.00012". A fraction then counts in steps of 0.00001, not as a
                ' decimal value.
                tmp = Mid(str, 1, str.IndexOf(".") + 1)
                r = Mid(str, str.IndexOf(".") + 2)
                For i As Integer = 1 To 5 - Len(r)
                    tmp &= "0"
                Next
                str = tmp & r
            End If

            Dim res As Single = Convert.ToSingle(str.Replace(".", ","))
            Fix(res)

            Return res
        Catch
            ' Any parse failure returns -1, the same sentinel as the GetSngPart functions.
            ConvSng = -1.0F
        End Try
    End Function
    ''' <summary>
    ''' The step matches ConvSng's scale: 0.00001 for dotted codes, 1 otherwise.
    ''' </summary>
    Private Function GetStep(ByVal str As String) As Single
        If str.Contains(".") Then
            GetStep = 0.00001
        Else
            GetStep = 1
        End If
    End Function
    ''' <summary>
    ''' Reverses ConvSng's padding: the fraction is right-padded to five digits and its leading
    ''' zeros are stripped, so "1.00012" gives "1.12". An all-zero fraction stays "00000", and text
    ''' without a dot is returned unchanged.
    ''' </summary>
    Private Function RemNull(ByVal str As String) As String
        RemNull = ""
        Dim r As String = ""
        Dim tmp As String = ""
        If str.Contains(".") Then
            tmp = Mid(str, 1, str.IndexOf(".") + 1)
            r = Mid(str, str.IndexOf(".") + 2)
            If Len(r) < 5 Then
                'добиваем до 5 знаков
                For i As Integer = 1 To 5 - Len(r)
                    r &= "0"
                Next
            End If
            'удаляем начальные нули
            For i As Integer = 1 To Len(r)
                If Mid(r, i, 1) <> "0" Then
                    r = Mid(r, i)
                    Exit For
                End If
            Next
            str = tmp & r
        End If
        Return str
    End Function

    ''' <summary>
    ''' Walks back from arr(i) to the nearest earlier entry that carries a letter prefix, and adds
    ''' that prefix plus "-" plus value to lst_cmpt. For arr {"ОК-1","2","3"} with i=2 and value=3,
    ''' "2" is purely numeric and is skipped, and "ОК-1" gives "ОК-3".
    ''' </summary>
    Private Sub SearchParentCmpt(ByVal i As Integer, ByVal arr() As String, _
                                 ByVal lst_cmpt As List(Of String), _
                                 ByVal value As Integer, _
                                 ByVal name As String)
        Dim tmp As String = ""
        Try
            If i <> 0 Then
                ' An entry counts as purely numeric only when its trailing number reprints to the
                ' same length as the whole entry; "2" passes, "ОК-1" does not.
                If GetSngPartRight(arr(i - 1)) <> -1.0F And Len(GetSngPartRight(arr(i - 1)).ToString) = Len(arr(i - 1)) Then
                    SearchParentCmpt(i - 1, arr, lst_cmpt, value, name)
                Else
                    ' Entries with no letters after dashes are removed are skipped in the same
                    ' way.
                    If GetStrPart(arr(i - 1).Replace("-", "")) = "" Then
                        SearchParentCmpt(i - 1, arr, lst_cmpt, value, name)
                    Else
                        tmp = GetStrPart(arr(i - 1).Replace("-", "")) & "-" & value.ToString
                        tmp = tmp.Replace(",", ".")
                        lst_cmpt.Add(RemNull(tmp))
                    End If
                End If
            Else
                ' At index 0 no prefix can be found, so the user decides whether the entry is
                ' added as written, with commas turned into dots.
                If MessageBox.Show("Найдена некорректная компетенция с именем: " & _
                                   arr(i) & vbCrLf & _
                                   "Хотите добавить в список данную компетенцию?", _
                                   "Запрос", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    lst_cmpt.Add(arr(i).Replace(",", "."))
                End If
            End If
        Catch
            ' On an exception, the non-numeric branch is repeated for the previous entry.
            If GetStrPart(arr(i - 1).Replace("-", "")) = "" Then
                SearchParentCmpt(i - 1, arr, lst_cmpt, value, name)
            Else
                tmp = GetStrPart(arr(i - 1).Replace("-", "")) & "-" & value.ToString
                tmp = tmp.Replace(",", ".")
                lst_cmpt.Add(RemNull(tmp))
            End If
        End Try
    End Sub

#End Region 'Компетенции.

    ''' <summary>
    ''' Reads a flag under the machine-wide Setup\Common key. Missing keys or values, or any error,
    ''' give False; the stored string "1" converts to True through CBool.
    ''' </summary>
    Public Property DisableUpdateURL() As Boolean
        Get
            Dim res As Boolean = False
            Try
                Dim r As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\MM&IS Laboratory\\Setup")
                If Not r Is Nothing Then
                    Dim r1 As Microsoft.Win32.RegistryKey = r.OpenSubKey("Common")
                    If Not r1 Is Nothing Then
                        res = CBool(r1.GetValue("DisableNoticeOfNewVersion", 0))
                        r1.Close()
                    End If
                    r.Close()
                End If
            Catch ex As Exception
            End Try
            Return res
        End Get
        Set(ByVal value As Boolean)
            Try
                Dim r As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\MM&IS Laboratory\\Setup")
                If Not r Is Nothing Then
                    ' The Common key is opened writable. If either key is missing, nothing is
                    ' stored and no message is shown.
                    Dim r1 As Microsoft.Win32.RegistryKey = r.OpenSubKey("Common", True)
                    If Not r1 Is Nothing Then
                        ' The in-memory flag is updated together with the stored value, so the
                        ' running program sees the change without rereading the registry.
                        UPVODLL.Constants.DisableUpdURL = value
                        ' The flag is stored as the string "1" or "0", which the getter reads back
                        ' through CBool.
                        r1.SetValue("DisableNoticeOfNewVersion", IIf(value, 1, 0), Microsoft.Win32.RegistryValueKind.String)
                        r1.Close()
                    End If
                    r.Close()
                End If
            Catch ex As Exception
                ' Writing under LocalMachine usually needs administrative rights; any failure here
                ' is reported to the user, not raised.
                MessageBox.Show("Не удалось изменить параметры обновления. " & _
                                "Вероятно Вы не обладаете необходимыми правами, обратитесь к системному администратору.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Set
    End Property
End Module
