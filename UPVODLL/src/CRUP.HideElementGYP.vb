' Deletes rows from the plan dataset's HideElementGYP table whose linked schedule cell has no
' ПланыНовыеЧасы rows.
Imports SOLBEFEN
Imports FastReport
Imports FastReport.Data
Imports FastReport.Utils
Imports FastReport.PreviewControl
Imports FastReport.Design
Imports DRANOLOR

Partial Public Class CRUP

#Region "Методы"

    Public Sub ClearExtraHideElementGYP()
        ' Select() returns an array snapshot, so deleting rows inside the loop does not disturb
        ' enumeration.
        Dim readerHT As dsSOLBEFEN.HideElementGYPRow() = PlanDS.HideElementGYP.Select()
        For Each rowHT As dsSOLBEFEN.HideElementGYPRow In readerHT
            Dim rowCT = rowHT.ПланыГрафикиЯчейкиRow
            ' Rows with no parent cell are kept.
            If rowCT IsNot Nothing Then
                Dim readerNewTime = (From newTime In PlanDS.ПланыНовыеЧасы Where newTime.ID_ПланыГрафикиЯчейки = rowCT.Код)
                ' Zero distinct codes means no new-hours row references this cell.
                If readerNewTime.Select(Function(r) r.Код).Distinct.Count = 0 Then
                    rowHT.Delete()
                End If
            End If
        Next
    End Sub

#End Region

End Class
