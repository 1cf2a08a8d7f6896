' Builds rows of a FastReport table from study-plan discipline rows and turns numeric grade codes
' into Russian grade words. Each call of CreateRowTable_FENDELIO appends one row with a number,
' the discipline, and its credit units or hours. The last cell is either a second amount (for the
' table named tbDiscPereatt) or a grade word produced by strOcenka. strOcenkaGeneral prefers names
' from dtPzOcenka and falls back to fixed words, while ChangeFIO moves the first word of a name to
' the end.
Imports FastReport
Imports FastReport.Table
Imports SOLBEFEN

Partial Public Class CRUP

    ''' <summary>
    ''' Appends a new row to dt and fills its cells left to right, so the order of cells below must
    ''' match the table's columns; index is shown as the row number.
    ''' </summary>
    Public Sub CreateRowTable_FENDELIO(ByRef dt As TableObject, dis As dsSOLBEFEN.ПланыСтрокиRow, index As Integer, FK As dsSOLBEFEN.СправочникВидыРаботDataTable, font As Font)
        Dim tblRow As New TableRow
        dt.Rows.Add(tblRow)
        tblRow.AutoSize = True

        Dim cel0 As New TableCell()
        tblRow.AddChild(cel0)
        cel0.WordWrap = True
        cel0.Font = font
        cel0.Text = index
        cel0.VertAlign = VertAlign.Center
        cel0.Border.Lines = FastReport.BorderLines.All

        Dim cel1 As New TableCell()
        tblRow.AddChild(cel1)
        cel1.WordWrap = True
        cel1.Font = font
        cel1.Text = dis.Дисциплина
        cel1.VertAlign = VertAlign.Center
        cel1.Border.Lines = FastReport.BorderLines.All

        Dim cel3 As New TableCell()
        tblRow.AddChild(cel3)
        cel3.Font = font
        ' Rows flagged as physical education or counted without credit units show hours with the
        ' "ч." suffix, and other rows show credit units. In tbDiscPereatt this cell holds the
        ' planned amount; in other tables it holds the studied amount.
        If dis("ПризнакФизкультуры") Or dis("СчитатьБезЗЕТ") Then
            cel3.Text = If(dt.Name = "tbDiscPereatt", GetValueIsDBNull(dis("ЧасовПоПлану")) & "ч.", GetValueIsDBNull(dis("ЧасовИзучено")) & "ч.")
        Else
            cel3.Text = If(dt.Name = "tbDiscPereatt", GetValueIsDBNull(dis("ЗЕТфакт")), GetValueIsDBNull(dis("ЗЕТизучено")))
        End If

        cel3.Border.Lines = FastReport.BorderLines.All
        cel3.HorzAlign = HorzAlign.Center
        cel3.VertAlign = VertAlign.Center

        ' Table tbDiscPereatt gets a fourth cell with the studied amount and returns here, so its
        ' rows never get a grade cell.
        If dt.Name = "tbDiscPereatt" Then
            Dim cel4 As New TableCell
            tblRow.AddChild(cel4)
            cel4.Font = font
            If dis("ПризнакФизкультуры") Or dis("СчитатьБезЗЕТ") Then
                cel4.Text = GetValueIsDBNull(dis("ЧасовИзучено")) & "ч."
            Else
                cel4.Text = GetValueIsDBNull(dis("ЗЕТизучено"))
            End If
            cel4.Border.Lines = FastReport.BorderLines.All
            cel4.HorzAlign = HorzAlign.Center
            cel4.VertAlign = VertAlign.Center
            Exit Sub
        End If

        Dim cel2 As New TableCell()
        tblRow.AddChild(cel2)
        cel2.Font = font
        ' Re-credit type 1 shows the grade word for the stored code, so code 5 gives "Отлично";
        ' any other type shows "Переаттестовано".
        cel2.Text = If(GetValueIsDBNull(dis("ТипПерезачета")) = 1, Me.strOcenka(CStr(GetValueIsDBNull(dis("Оценка")))), "Переаттестовано")
        cel2.Border.Lines = FastReport.BorderLines.All
        cel2.HorzAlign = HorzAlign.Center
        cel2.VertAlign = VertAlign.Center
    End Sub
    ''' <summary>
    ''' Codes outside 0 and 3–6 return an empty string. The short flag only shortens grade 3;
    ''' bGARDARIX changes the words for 6 and 0.
    ''' </summary>
    Public Function strOcenka(iOcenca As Integer, Optional iSokr As Boolean = False, Optional bGARDARIX As Boolean = False) As String
        Dim str As String = ""
        '' 0 - нет оценки
        '' 6 - зачет
        '' 3,4,5 - сами оценки
        Try
            Select Case iOcenca
                Case 5
                    str = "Отлично"
                Case 4
                    str = "Хорошо"
                Case 3
                    If Not iSokr Then
                        str = "Удовлетворительно"
                    Else
                        str = "Удовлетв."
                    End If
                Case 6
                    If Not bGARDARIX Then
                        str = "Зачет"
                    Else
                        str = "Зачтено"
                    End If
                Case 0
                    If Not bGARDARIX Then
                        str = ""
                    Else
                        str = "–"
                    End If
            End Select
        Catch exp As Exception
            str = ""
        End Try
        Return str
    End Function
    Public Function strOcenkaGeneral(iOcenca As Integer, Optional iSokr As Boolean = False) As String
        Dim str As String = ""
        ' '' 0 - нет оценки
        ' '' 6 - зачет
        ' '' 3,4,5 - сами оценки
        If Not dtPzOcenka Is Nothing AndAlso Not dtPzOcenka.Rows.Find(iOcenca) Is Nothing Then
            Dim drOc As DataRow = dtPzOcenka.Rows.Find(iOcenca)
            If iSokr = False Then
                str = GetStrValueIsDBNull(drOc("Name"))
            Else
                str = GetStrValueIsDBNull(drOc("Abbr"))
            End If
        Else
            Try

                ' Fallback when no lookup row exists: code 4 with iSokr True gives "Хор". Code 0
                ' gives "-" whatever the flag, and unlisted codes leave "".
                Select Case iOcenca
                    Case 5
                        str = If(iSokr = False, "Отлично", "Отл")
                    Case 4
                        str = If(iSokr = False, "Хорошо", "Хор")
                    Case 3
                        str = If(iSokr = False, "Удовлетворительно", "Удов")
                    Case 6
                        str = If(iSokr = False, "Зачтено", "Зач")
                    Case 0
                        str = "-"
                End Select
            Catch exp As Exception
                str = ""
            End Try

        End If

        Return str
    End Function

    Public Function ChangeFIO(str As String) As String
        Dim strres As String = ""
        Try
            str = Trim(str)
            ' Splits the trimmed text at the first space only, then puts the first word last, so
            ' "Smith John Paul" becomes "John Paul Smith".
            Dim mstr() As String = Split(str, " ", 2)
            strres = mstr(1) & " " & mstr(0)
        Catch excp As Exception
            ' Text with no space has no second part, so indexing it fails and the trimmed input is
            ' returned unchanged.
            Return str
        End Try
        Return strres
    End Function

End Class
