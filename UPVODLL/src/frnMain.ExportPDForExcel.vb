' Exports the current plan as an Excel copy when CopyT is 1, or as a PDF copy for any other value.
' It checks legality, shows progress, settles the print options and target folder, and then hands
' the work to a seven-argument ExportPDForExcel overload. With several profiles and AllProfil set,
' that overload runs once per profile; otherwise it runs once, or twice when flagMELRADEX is set.
' The returned strings are joined with newlines. The per-profile loop temporarily rewrites the
' active programme and department codes on MyPlanRow and restores them afterwards.
Imports UPVODLL.Main
Imports SOLBEFEN.SOLBEFEN.Константы
Imports System.Data.OleDb
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Office.Utils
Imports FlexCell
Imports DevExpress.XtraCharts
Imports Microsoft.Office.Interop
Imports UPVODLL.CGD_RUP
Imports System.Runtime.Serialization.Formatters.Binary

Imports DevExpress.XtraBars
Imports DevExpress.XtraSplashScreen
Imports DevExpress.XtraTreeList

Partial Public Class frnMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Common part for PDF or Excel
    ''' </summary>
    ''' <param name="CopyT">0 or 1 - Type of Doc</param>
    ''' <param name="copy_path">Path for save</param>
    ''' <param name="options">Данные для печати</param>
    Friend Function ExportPDForExcel(ByVal CopyT As Integer, Optional ByVal copy_path As String = "", Optional ByVal options As CElementsForPrint = Nothing) As String
        EndEdit()


        ' When the plan is not legal, the message text itself is returned, before any progress
        ' status or dialog is shown.
        If NotLegalMsg(myRUP.IsLegal, "Создание копии недоступно.") Then
            Return "Создание копии недоступно."
        End If


        Dim str As String = "Создание " & If(CopyT = 1, "Excel", "PDF") & "-копии..."
        StatusProgress(1, str, 1)


        Dim spath As String = copy_path
        Dim ext As String = ""
        ' Without supplied options, everything is printed; the dialog below may still replace
        ' these options.
        If options Is Nothing Then
            options = New CElementsForPrint
            options.PrintAll = True
        End If


        'Запросить файл для сохранения
        If Not IO.Directory.Exists(spath) Then
            ' The dialog appears whenever copy_path is not an existing directory, including the
            ' empty default. A result other than OK or Cancel keeps the incoming path and options.
            Dim frm = New DialogPrint(Designer, "", CopyT, "")
            Select Case (frm.ShowDialog)
                Case System.Windows.Forms.DialogResult.OK
                    options = frm.Options
                    spath = frm.CopyPath
                    ext = frm.FileTitle
                Case System.Windows.Forms.DialogResult.Cancel
                    StatusProgress(100, "", 2)
                    Return ""
            End Select
        End If
        ' An empty path at this point falls back to CopiesPath.
        If spath = "" Then spath = CopiesPath
        Dim TitleName As String = myRUP.FileName
        If TitleName = "" Then TitleName = "Новый"
        Dim Res As String = ""
        ' cntCut is wrapped back to zero once it exceeds 90.
        If cntCut > 90 Then cntCut = 0
        ' The original codes are saved so MyPlanRow can be restored after the loop switches it
        ' through each profile.
        If myRUP.PlanDS.ПланыПрофили.Count > 1 AndAlso options.AllProfil Then
            Dim TmpOOP As Integer = GetValueIsDBNull(myRUP.MyPlanRow.Item("КодАктивногоООП"))
            Dim TmpPodrazd As Integer = GetValueIsDBNull(myRUP.MyPlanRow.Item("КодПрофКафедры"))
            Dim cnt As Integer = 1
            For Each pl In myRUP.PlanDS.ПланыПрофили
                myRUP.MyPlanRow.Item("КодАктивногоООП") = SetValueIsDBNull(pl.ООПRow.Item("Код"))
                myRUP.MyPlanRow.Item("КодПрофКафедры") = pl.Item("КодПодразделения")


                If options.PrintAll Or options.PrintPlan Or options.PrintCmptDistr Then
                    myRUP.ModulPlan.UpdateAllCmptList(False)
                End If
                ' Each profile passes its 1-based counter as a suffix argument, and results
                ' accumulate one per line.
                Res &= If(Res <> "", vbNewLine, "") & ExportPDForExcel(CopyT, spath, TitleName, cnt.ToString, "", options, 0)
                cnt += 1
            Next
            ' Restoring the saved codes and refilling the title data returns the form to the
            ' active profile.
            myRUP.MyPlanRow.Item("КодАктивногоООП") = SetValueIsDBNull(TmpOOP)
            myRUP.MyPlanRow.Item("КодПрофКафедры") = SetValueIsDBNull(TmpPodrazd)
            DesRUP.DTitle.FillDataGlobal()

        Else
            ' Two exports are made here: first under a "КУГ" title, then the normal call under a
            ' "УП" title. For FormType 3 and start year "2021", the title ends in SpecCode
            ' followed by "оз21".
            If myRUP.flagMELRADEX Then
                Dim postfix As String = ""
                Select Case myRUP.FormType
                    Case 1
                        postfix = "о"
                    Case 3
                        postfix = "оз"
                    Case 2
                        postfix = "з"
                End Select
                TitleName = "КУГ " & myRUP.Title.SpecCode & postfix & If(GetValueIsDBNull(myRUP.MyPlanRow.Item("ГодНачалаПодготовки")).ToString <> "", GetValueIsDBNull(myRUP.MyPlanRow.Item("ГодНачалаПодготовки")).ToString.Substring(2, 2), "")


                ' hidemode is true only around the first call and is reset before the second.
                hidemode = True
                Res = ExportPDForExcel(CopyT, spath, TitleName, "", ext, options, 1)
                hidemode = False
                TitleName = "УП " & myRUP.Title.SpecCode & postfix & If(GetValueIsDBNull(myRUP.MyPlanRow.Item("ГодНачалаПодготовки")).ToString <> "", GetValueIsDBNull(myRUP.MyPlanRow.Item("ГодНачалаПодготовки")).ToString.Substring(2, 2), "")
            End If


            Res &= If(Res <> "", vbNewLine, "") & ExportPDForExcel(CopyT, spath, TitleName, "", ext, options, 0)
        End If


        ' Cancel has already returned an empty string; this is the newline-joined output of every
        ' delegated call.
        Return Res
    End Function
 
End Class
