''' <summary>
''' A toolbar control that works on a CGD_RUP holder, reaching its RUP settings, plan parameter row
''' and DOPStruct object through read-only properties. Init must run before any button handler,
''' since every property reads the DesRUP it stores. The view items write OPStructView (1 for
''' min-max, 0 for min only) and ask DOPStruct to SetView. The sum item flips OOHoursInStructSum,
''' updates its icon and asks DOPStruct to FillData; each DOPStruct call is skipped when it is
''' Nothing.
''' </summary>
Public Class ucOPStruct
    Private DesRUP As CGD_RUP
    Private ReadOnly Property RUP As CRUP
        Get
            Return DesRUP.RUP
        End Get
    End Property
    Private ReadOnly Property DOPStruct As CGDOPStructure
        Get
            Return DesRUP.DOPStruct
        End Get
    End Property
    Public Sub Init(ByVal DesRUP As CGD_RUP)
        Me.DesRUP = DesRUP
        ' Any stored OPStructView other than 1 shows the min-only icon.
        ttddbView.Image = If(RUP.Settings.OPStructView = 1, tsmiMinMax.Image, tsmiOnlyMin.Image)
        OOHrsInSumText()
    End Sub
    Private Sub tsbLoadFromDB_Click(sender As System.Object, e As System.EventArgs) Handles tsbLoadFromDB.Click
        If DOPStruct IsNot Nothing Then

            DOPStruct.LoadDataFromDB()

        End If
    End Sub

    Private Sub tsmiMinMax_Click(sender As Object, e As EventArgs) Handles tsmiMinMax.Click
        RUP.Settings.OPStructView = 1
        ttddbView.Image = tsmiMinMax.Image
        If DOPStruct IsNot Nothing Then DOPStruct.SetView()

    End Sub

    Private Sub tsmiOnlyMin_Click(sender As Object, e As EventArgs) Handles tsmiOnlyMin.Click
        RUP.Settings.OPStructView = 0
        ttddbView.Image = tsmiOnlyMin.Image
        If DOPStruct IsNot Nothing Then DOPStruct.SetView()

    End Sub

    Private Sub tsmiAddOOHrsInSum_Click(sender As Object, e As EventArgs) Handles tsmiAddOOHrsInSum.Click
        ' A null flag is first stored as False, so the toggle below makes it True on the first
        ' click.
        If RUP.PlanParamRow.IsOOHoursInStructSumNull Then RUP.PlanParamRow.OOHoursInStructSum = False
        RUP.PlanParamRow.OOHoursInStructSum = Not RUP.PlanParamRow.OOHoursInStructSum
        OOHrsInSumText()
        If DOPStruct IsNot Nothing Then DOPStruct.FillData()
    End Sub
    Private Sub OOHrsInSumText()
        ' Writes False into a null flag, so the row holds a real value before the icon is chosen.
        If RUP.PlanParamRow.IsOOHoursInStructSumNull Then RUP.PlanParamRow.OOHoursInStructSum = False
        tsmiAddOOHrsInSum.Image =
            If(RUP.PlanParamRow.OOHoursInStructSum, My.Resources.green_r, My.Resources.grayR)
    End Sub
End Class
