' Fills the competence-type checklist chkTypeCmpt and handles the option controls of the checks
' form. FillTypeCmpt reads the types either from the plan's in-memory competence rows or, in
' offline mode, from a local Access database found through the plan's program code (Шифр) and
' study form. NumberTypeCmpt and TypeCmptFromNumber translate between type numbers and
' abbreviations. The other handlers turn dependent controls on or off and keep paired minimum and
' maximum spinners ordered. They also pick the Russian word form for year, month and week counts
' and blank out zero values in grid and tree displays.
Imports SOLBEFEN
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DRANOLOR
Imports System.Linq
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraEditors
Imports DevExpress.Utils

Partial Public Class frmParamGlobalCheck
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each early Exit Sub leaves chkTypeCmpt without new items. Err_SF is a local and only records
    ''' which step stopped the load.
    ''' </summary>
    Private Sub FillTypeCmpt()
        Dim Shif As String = ""
        Dim EF As Integer = 0
        Dim Err_SF As Integer = 0
        Dim dtCmpt As DataTable = Nothing
        Dim lstTypeCmpt As New List(Of String)
        Dim drTypeCmpt As DataRow, drTemp() As DataRow
        Dim myCmptRow As dsSOLBEFEN.КомпетенцииRow

        If Constants.OfflineDB = False Then
            dtCmpt = New dsSOLBEFEN.КомпетенцииDataTable

            ' The filter treats a null КодООП as 0 and compares it with the plan's own КодООП as
            ' returned by Main.GetValueIsDBNull.
            drTemp = fRup.PlanDS.Компетенции.Select("IsNull(КодООП,0)=" & Main.GetValueIsDBNull(fRup.MyPlanRow.Item("КодООП")))
            For Each myCmptRow In drTemp
                dtCmpt.ImportRow(myCmptRow)
            Next

            ' Collects distinct non-null Тип values in first-seen order. Each is added checked,
            ' with the value itself as the item value and its abbreviation from TypeCmptFromNumber
            ' as the caption.
            For Each drTypeCmpt In dtCmpt.Rows
                If IsDBNull(drTypeCmpt("Тип")) = False Then
                    If Not lstTypeCmpt.Contains(drTypeCmpt("Тип")) Then
                        lstTypeCmpt.Add(drTypeCmpt("Тип"))
                    End If
                End If
            Next
            For Each Itm In lstTypeCmpt
                chkTypeCmpt.Properties.Items.Add(Itm, TypeCmptFromNumber(CInt(Itm)), CheckState.Checked, True)
            Next
        Else
            Try
                ' A missing ООП row or a null Шифр throws here and is treated as an empty code,
                ' which ends the load below.
                Shif = fRup.PlanDS.ООП.FindByКод(fRup.MyPlanRow.КодООП).Шифр
            Catch ex As Exception
                Shif = ""
            End Try

            ' Maps the plan's study form to the ТипГОС value used in the query: 1 and 2 swap and 3
            ' stays. Any other form leaves EF at 0.
            Select Case fRup.EduForm
                Case 1 : EF = 2
                Case 2 : EF = 1
                Case 3 : EF = 3
            End Select
            ' In a single-line If, both statements after Then run only when the condition holds,
            ' so the method returns only for an empty code.
            If Shif = "" Then Err_SF = 1 : Exit Sub

            Dim Path As String = Main.CorPath("Dat\CompetenceTbl.mdb")

            If Err_SF = 0 AndAlso Not IO.File.Exists(Path) Then Err_SF = 2 : Exit Sub
            If Err_SF = 0 Then


                Dim KodGos As String = ""
                Dim Path1 As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source='" + Path + "'"

                ' The Using block disposes the connection on every way out, including the Exit Sub
                ' statements inside it.
                Using Connect As New OleDb.OleDbConnection(Path1)
                    Try
                        Connect.Open()
                    Catch ex As Exception
                        Err_SF = 3
                        Connect.Dispose()
                        Exit Sub
                    End Try

                    Try
                        Dim txt As String = ""
                        Dim ds As DataSet

                        Dim Shif1 As String = Shif
                        ' From OST 3.5 on, a positive КодООП is used directly as КодГОС and the
                        ' metrics lookup is skipped. Unlike AndAlso, And evaluates both sides.
                        If fRup.OST >= 3.5 And Main.GetValueIsDBNull(fRup.MyPlanRow.КодООП) > 0 Then
                            KodGos = fRup.MyPlanRow.КодООП
                        Else
                            ' Codes longer than six characters also match three variants: the code
                            ' with separators stripped, and that stripped code with "." or "_"
                            ' inserted at position 6. For example, "12.34.56_7" yields "1234567",
                            ' "123456.7" and "123456_7". If stripping leaves fewer than six
                            ' characters, Insert throws and the Catch below ends the load.
                            If Shif.Length > 6 Then
                                Shif1 = Shif.Replace(".", "").Replace("_", "")
                                txt = " OR госМетрики.ШифрСпец = ?" &
                                " OR госМетрики.ШифрСпец = ?" &
                                " OR госМетрики.ШифрСпец = ?"
                            End If
                            Dim dataAdapter As New OleDb.OleDbDataAdapter("SELECT госМетрики.КодГОС, госМетрики.СрокОсвоения FROM госМетрики WHERE((госМетрики.ШифрСпец = ?" & txt & ") " &
                                     "AND госМетрики.ТипГОС = " & EF & ");", Connect)
                            ' OleDb parameters bind by position, not by name. They must be added
                            ' in the order of the ? placeholders: the original code first, then
                            ' the three variants.
                            dataAdapter.SelectCommand.Parameters.AddWithValue("?", Shif)
                            If txt <> "" Then
                                dataAdapter.SelectCommand.Parameters.AddWithValue("?", Shif1.Insert(6, "."))
                                dataAdapter.SelectCommand.Parameters.AddWithValue("?", Shif1.Insert(6, "_"))
                                dataAdapter.SelectCommand.Parameters.AddWithValue("?", Shif1)
                            End If
                            ds = New DataSet()
                            ds.Clear()
                            dataAdapter.Fill(ds, "госМетрики")
                            If ds.Tables("госМетрики").Rows.Count > 0 Then
                                For Each row As DataRow In ds.Tables("госМетрики").Rows
                                    ' With several matches, only the row whose СрокОсвоения text
                                    ' equals the plan's years plus months/12 is taken; 3 years and
                                    ' 6 months give 3.5. With a single match, that row is taken as
                                    ' is. The loop stops at the first row that yields a code.
                                    If ds.Tables("госМетрики").Rows.Count > 1 Then
                                        Dim tmpSrok As Double = 0
                                        tmpSrok = (GetValueIsDBNull(fRup.MyPlanRow("СрокОбучения")) + (GetValueIsDBNull(fRup.MyPlanRow("СрокОбученияМесяцев")) / 12))
                                        If row("СрокОсвоения").ToString = tmpSrok.ToString Then
                                            KodGos = row("КодГОС").ToString
                                        End If
                                    Else
                                        KodGos = row("КодГОС").ToString
                                    End If

                                    If Not KodGos = "" Then Exit For
                                Next
                            End If
                        End If

                        If KodGos = "" Then Err_SF = 4 : Exit Sub
                        ' KodGos is concatenated without quotes, so a non-numeric value makes the
                        ' query fail and the Catch below ends the load.
                        Dim dataAdapter2 As New OleDb.OleDbDataAdapter("SELECT госКомпетенции.КодКомпетенции, госКомпетенции.Код, госКомпетенции.НовыйТипКомпетенции FROM госКомпетенции WHERE госКомпетенции.КодГОС = " & KodGos & ";", Connect)
                        ds = New DataSet()
                        ds.Clear()
                        dataAdapter2.Fill(ds, "госКомпетенции")
                        dtCmpt = ds.Tables("госКомпетенции")

                        ' Here the stored type is already an abbreviation. In both branches the
                        ' item value is the type number and the caption its abbreviation, but here
                        ' the number is an Integer from NumberTypeCmpt rather than the stored
                        ' text.
                        For Each drTypeCmpt In dtCmpt.Rows
                            If IsDBNull(drTypeCmpt("НовыйТипКомпетенции")) = False Then
                                If Not lstTypeCmpt.Contains(drTypeCmpt("НовыйТипКомпетенции")) Then
                                    lstTypeCmpt.Add(drTypeCmpt("НовыйТипКомпетенции"))
                                End If
                            End If
                        Next

                        For Each Itm In lstTypeCmpt
                            chkTypeCmpt.Properties.Items.Add(NumberTypeCmpt(Itm), Itm, CheckState.Checked, True)
                        Next

                    Catch ex As Exception
                        Exit Sub
                    End Try
                    Connect.Close()
                    Connect.Dispose()
                End Using

            End If
        End If


    End Sub

    ''' <summary>
    ''' Inverse of TypeCmptFromNumber, so the two tables must stay in step. An unknown abbreviation
    ''' falls through and returns the Integer default 0.
    ''' </summary>
    Private Function NumberTypeCmpt(ByVal CmptCode As String) As Integer
        Select Case CmptCode
            Case "ОК" : Return 1
            Case "УК" : Return 2
            Case "ОПК" : Return 3
            Case "ПК" : Return 4
            Case "ПСК" : Return 5
        End Select
    End Function

    ''' <summary>
    ''' An unknown number falls through and returns Nothing, which then becomes the item caption.
    ''' </summary>
    Private Function TypeCmptFromNumber(ByVal CodeType As Integer) As String
        Select Case CodeType
            Case 1 : Return "ОК"
            Case 2 : Return "УК"
            Case 3 : Return "ОПК"
            Case 4 : Return "ПК"
            Case 5 : Return "ПСК"
        End Select
    End Function

    Private Sub chkHasFacult_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHasFacult.CheckedChanged
        If chkHasFacult.Checked Then
            chkCountFacult.Enabled = True
        Else : chkCountFacult.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The maximum spinner also depends on chkMaxDayGYPLastAtt, so it is enabled only when both
    ''' boxes are checked.
    ''' </summary>
    Private Sub chkGYPLastAtt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGYPLastAtt.CheckedChanged
        If chkGYPLastAtt.Checked Then
            CcbSymGYP.Enabled = True
            numGYPLastAttMin.Enabled = True
            chkMaxDayGYPLastAtt.Enabled = True
            If chkMaxDayGYPLastAtt.Checked Then
                numGYPLastAttMax.Enabled = True
            Else
                numGYPLastAttMax.Enabled = False
            End If
        Else
            CcbSymGYP.Enabled = False
            numGYPLastAttMin.Enabled = False
            chkMaxDayGYPLastAtt.Enabled = False
            numGYPLastAttMax.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' When the maximum drops below the minimum, the minimum is pulled down to match. Its Minimum
    ''' is lowered first so the new Value stays within range.
    ''' </summary>
    Private Sub numCntrlExMax_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numCntrlExMax.ValueChanged
        If numCntrlExMax.Value < numCntrlExMin.Value Then
            If numCntrlExMin.Minimum > numCntrlExMax.Value Then numCntrlExMin.Minimum = numCntrlExMax.Value
            numCntrlExMin.Value = numCntrlExMax.Value
        End If
    End Sub


    ''' <summary>
    ''' This handler and the next keep min ≤ max by moving the other spinner. Raising min to 5 while
    ''' max is 3 sets max to 5, whose own handler then finds them equal and does nothing.
    ''' </summary>
    Private Sub numGYPLastAttMin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numGYPLastAttMin.ValueChanged
        If numGYPLastAttMin.Value > numGYPLastAttMax.Value Then
            numGYPLastAttMax.Value = numGYPLastAttMin.Value
        End If
    End Sub

    Private Sub numGYPLastAttMax_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numGYPLastAttMax.ValueChanged
        If numGYPLastAttMin.Value > numGYPLastAttMax.Value Then
            numGYPLastAttMin.Value = numGYPLastAttMax.Value
        End If
    End Sub

    Private Sub chkMaxDayGYPLastAtt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMaxDayGYPLastAtt.CheckedChanged
        If chkMaxDayGYPLastAtt.Checked Then
            numGYPLastAttMax.Enabled = True
        Else
            numGYPLastAttMax.Enabled = False
        End If
    End Sub

    Private Sub chkCntrlZachHours_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCntrlZachHours.CheckedChanged
        If chkCntrlZachHours.Checked Then
            numCntrlZHoursMin.Enabled = True
            numCntrlZHoursMax.Enabled = True
            lblCntrlZHoursMin.Enabled = True
            lblCntrlZHoursMax.Enabled = True
        Else
            numCntrlZHoursMin.Enabled = False
            numCntrlZHoursMax.Enabled = False
            lblCntrlZHoursMin.Enabled = False
            lblCntrlZHoursMax.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Checking this box turns off the separate practice option and its count.
    ''' </summary>
    Private Sub chkYPrWithPr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkYPrWithPr.CheckedChanged
        chkPr.Enabled = Not chkYPrWithPr.Checked
        numPr.Enabled = Not chkYPrWithPr.Checked
    End Sub

    Private Sub chkDiscSPO_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDiscSPO.CheckedChanged
        gcDiscSPO.Enabled = chkDiscSPO.Checked
    End Sub

    ''' <summary>
    ''' The discipline list is fetched from myGlobalCheck only on the first click. Later clicks just
    ''' toggle the grid and swap the arrow image to match.
    ''' </summary>
    Private Sub picHideFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picHideFilter.Click
        If gcDiscSPO.DataSource Is Nothing Then gcDiscSPO.DataSource = myGlobalCheck.GetDisc
        gcDiscSPO.Visible = Not gcDiscSPO.Visible
        picHideFilter.Image = If(gcDiscSPO.Visible, My.Resources.uparrow, My.Resources.downarrow)
    End Sub

    ''' <summary>
    ''' Only the shown text changes; the cell value stays 0.
    ''' </summary>
    Private Sub gvDiscSPO_CustomColumnDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles gvDiscSPO.CustomColumnDisplayText
        If e.Column.FieldName = "МаксЧасов" OrElse e.Column.FieldName = "Мин" OrElse e.Column.FieldName = "Макс" Then
            If e.DisplayText = "0" Then
                e.DisplayText = "-"
            End If
        End If
    End Sub

    ''' <summary>
    ''' The null-conditional leaves a missing value alone; only a value whose text is "0" is shown
    ''' blank.
    ''' </summary>
    Private Sub tlBlocks_GetNodeDisplayValue(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.GetNodeDisplayValueEventArgs) Handles tlBlocks.GetNodeDisplayValue
        If e.Column.FieldName = "ЗЕТмин" OrElse e.Column.FieldName = "ЗЕТмакс" OrElse e.Column.FieldName = "АудМин" OrElse e.Column.FieldName = "АудМакс" Then
            If e.Value?.ToString = "0" Then e.Value = ""
        End If

    End Sub

    ''' <summary>
    ''' Loading runs only when fRup.EduSPO_NPO is True, and nothing happens while myGlobalCheck is
    ''' Nothing.
    ''' </summary>
    Private Sub bLoadFromLocalDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bLoadFromLocalDB.Click
        If fRup.EduSPO_NPO = False Then Exit Sub
        myGlobalCheck?.LoadSettingsFromDB()
    End Sub


    ''' <summary>
    ''' Convert.ToInt32 rounds the decimal to the nearest integer, with ties going to even. 1 takes
    ''' the first word form, 2 to 4 the second, and any other value, such as 0 or 5, the third. The
    ''' month and week handlers below follow the same scheme.
    ''' </summary>
    Private Sub numSrokOYear_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numSrokOYear.ValueChanged
        Select Case Convert.ToInt32(numSrokOYear.Value)
            Case 1 : lblSrokOYear.Text = "год"
            Case 2, 3, 4 : lblSrokOYear.Text = "года"
            Case Else : lblSrokOYear.Text = "лет"
        End Select
    End Sub

    Private Sub numSrokOMonth_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numSrokOMonth.ValueChanged

        Select Case Convert.ToInt32(numSrokOMonth.Value)
            Case 1 : lblSrokOMonth.Text = "месяц"
            Case 2, 3, 4 : lblSrokOMonth.Text = "месяца"
            Case Else : lblSrokOMonth.Text = "месяцев"
        End Select
    End Sub

    Private Sub numSrokOWeeks_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numSrokOWeeks.ValueChanged
        Select Case Convert.ToInt32(numSrokOWeeks.Value)
            Case 1 : lblSrokOWeeks.Text = "неделя"
            Case 2, 3, 4 : lblSrokOWeeks.Text = "недели"
            Case Else : lblSrokOWeeks.Text = "недель"
        End Select
    End Sub

    ''' <summary>
    ''' The two captions differ only in that История is listed when the box is unchecked.
    ''' </summary>
    Private Sub chkRusHistory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRusHistory.CheckedChanged
        If chkRusHistory.Checked Then
            chkDiscMust.Text = "Проверять изучение обязательных дисциплин : Философия, Иностранный язык, Безопасность жизнедеятельности и Физическая культура (и спорт) в базовой части"
        Else
            chkDiscMust.Text = "Проверять изучение обязательных дисциплин : История, Философия, Иностранный язык, Безопасность жизнедеятельности и Физическая культура (и спорт) в базовой части"
        End If
    End Sub

    ''' <summary>
    ''' Items 1, 2 and 3 are paired with ВидПрактики 6, 7 and 72 among dispersed rows with
    ''' ТипОбъекта 3, and item 0 is not consulted. OrElse runs each Select only for a checked item.
    ''' The option stays visible only if a checked item has such a row; otherwise it is cleared and
    ''' hidden. The guard only rules out an empty list while Items(3) is read, so the list must hold
    ''' at least four items.
    ''' </summary>
    Private Sub CcbSymGYPinSession_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CcbSymGYPinSession.EditValueChanged
        If CcbSymGYPinSession.Properties.Items.Count <> 0 Then
            If (CcbSymGYPinSession.Properties.Items(1).CheckState = CheckState.Checked AndAlso fRup.PlanDS.ПланыСтроки.Select("ТипОбъекта=3 and ВидПрактики=6 and РассредПрактика").Length > 0) _
                OrElse (CcbSymGYPinSession.Properties.Items(2).CheckState = CheckState.Checked AndAlso fRup.PlanDS.ПланыСтроки.Select("ТипОбъекта=3 and ВидПрактики=7 and РассредПрактика").Length > 0) _
                OrElse (CcbSymGYPinSession.Properties.Items(3).CheckState = CheckState.Checked AndAlso fRup.PlanDS.ПланыСтроки.Select("ТипОбъекта=3 and ВидПрактики=72 and РассредПрактика").Length > 0) Then
                chkIncludeDiffPr.Visible = True
            Else
                chkIncludeDiffPr.Checked = False
                chkIncludeDiffPr.Visible = False
            End If
        End If
    End Sub

    Private Sub chkKontRH_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKontRH.CheckedChanged
        chkKontRHYear.Enabled = chkKontRH.Checked
        chkKontRHObj.Enabled = chkKontRH.Checked
        numKontRHYearMax.Enabled = chkKontRH.Checked
        numKontRHObjMax.Enabled = chkKontRH.Checked
    End Sub

''' <summary>
''' Unchecking clears the dependent box before turning it off, so it is never left checked while
''' unavailable.
''' </summary>
Private Sub chkVDProfMod_CheckedChanged(sender As Object, e As EventArgs) Handles chkVDProfMod.CheckedChanged
        If chkVDProfMod.Checked = False Then chkOneVDOneProfMod.Checked = False
        chkOneVDOneProfMod.Enabled = chkVDProfMod.Checked
End Sub


    ''' <summary>
    ''' Callback type that takes a DialogResult.
    ''' </summary>
    Public Delegate Sub FrmClose(ByVal dlgres As System.Windows.Forms.DialogResult)

End Class
