' A toolbar user control switches the summary view and toggles extra columns of the pivot table
' reached through a CGD_RUP object. Init stores that object and calls GUI_Tuning, which loads the
' saved view and flags from RUP.PlanParamRow into the bar items and sets which items are visible.
' Each click handler writes the new choice back to PlanParamRow or Settings, then asks
' DRUP.DPivotTbl to refresh.
Imports DevExpress
Imports DevExpress.XtraBars

Public Class ucPivotTbl

    Private DRUP As CGD_RUP = Nothing
    ''' <summary>
    ''' Returns Nothing until Init has supplied a non-null DRUP, so each handler's guard on RUP also
    ''' covers an uninitialised control.
    ''' </summary>
    Private ReadOnly Property RUP As CRUP
        Get
            Return If(DRUP Is Nothing, Nothing, DRUP.RUP)
        End Get
    End Property

    Public Sub Init(DesRUP As CGD_RUP)
        DRUP = DesRUP
        GUI_Tuning()
    End Sub

    Public Sub GUI_Tuning()
        If RUP Is Nothing OrElse RUP.PlanParamRow Is Nothing OrElse DRUP Is Nothing Then Exit Sub
        bsiTypeViewSvod.Glyph = SetImageSvod(RUP.PlanParamRow.TypeViewSvod)
        SetVisibleOptions()

        ' Setting Checked raises the CheckedChanged handlers, which call DPivotTbl.FillData, so
        ' the flags are loaded only when a pivot table exists.
        If DRUP.DPivotTbl IsNot Nothing Then
            bchkVisibleMaxGIA.Checked = RUP.PlanParamRow.FlagVisibleMaxGIA
            bchkVisibleMaxFacul.Checked = RUP.PlanParamRow.FlagVisibleMaxFacul
        End If
        ' Below 3.75 all three items are hidden, overriding what SetVisibleOptions just set.
        If RUP.OST < 3.75 Then
            bsiTypeViewSvod.Visibility = BarItemVisibility.Never
            bchkVisibleMaxGIA.Visibility = BarItemVisibility.Never
            bchkVisibleMaxFacul.Visibility = BarItemVisibility.Never
        End If

    End Sub

    ''' <summary>
    ''' View 0 and view 1 each get their own glyph; any other value clears it.
    ''' </summary>
    Public Function SetImageSvod(vTypeView As Integer) As Bitmap
        Select Case vTypeView
            Case 0
                Return My.Resources.Свод_Вид_1
            Case 1
                Return My.Resources.Свод_Вид_3
            Case Else
                Return Nothing
        End Select
    End Function

    Public Sub SetVisibleOptions()
        If RUP Is Nothing OrElse RUP.PlanParamRow Is Nothing Then Exit Sub
        ' Example: with TypeViewSvod 1 and EduSPO3p True, the GIA option is hidden, while the
        ' Facul option still shows if EduSPO_NPO is False.
        bchkVisibleMaxGIA.Visibility = If(RUP.PlanParamRow.TypeViewSvod = 1 AndAlso
                                          Not (RUP.EduSPO3p OrElse RUP.EduSPO3pp),
                                          BarItemVisibility.Always, BarItemVisibility.Never)
        bchkVisibleMaxFacul.Visibility = If(RUP.PlanParamRow.TypeViewSvod = 1 AndAlso
                                           Not RUP.EduSPO_NPO,
                                           BarItemVisibility.Always, BarItemVisibility.Never)
    End Sub

    Private Sub bbiViewBlocks_ItemClick(sender As Object, e As XtraBars.ItemClickEventArgs) Handles bbiViewOnlyMinBlocks.ItemClick, bbiViewMinMaxBlocks.ItemClick
        If RUP Is Nothing OrElse RUP.PlanParamRow Is Nothing Then Exit Sub
        ' Each button's Tag holds its view number, which lets both buttons share this handler.
        RUP.PlanParamRow.TypeViewSvod = CInt(e.Item.Tag)
        bsiTypeViewSvod.Glyph = SetImageSvod(RUP.PlanParamRow.TypeViewSvod)
        SetVisibleOptions()
        ' Runs only for the only-min button, before FillData rebuilds the table.
        If Not e.Item.Equals(bbiViewMinMaxBlocks) Then RUP.UpdateMaxValueBlocks()
        DRUP.DPivotTbl.FillData()
    End Sub

    Private Sub SetImage(ByVal bbi As DevExpress.XtraBars.BarCheckItem)
        bbi.Glyph = If(bbi.Checked, My.Resources.green_r, My.Resources.grayR)
    End Sub

    Private Sub bchkVisibleMaxGIA_CheckedChanged(ByVal sender As System.Object, ByVal e As XtraBars.ItemClickEventArgs) Handles bchkVisibleMaxGIA.CheckedChanged
        ' The glyph is updated before the guard, so it follows the check state even with no plan
        ' loaded.
        SetImage(bchkVisibleMaxGIA)
        If RUP Is Nothing OrElse RUP.PlanParamRow Is Nothing Then Exit Sub
        RUP.PlanParamRow.FlagVisibleMaxGIA = bchkVisibleMaxGIA.Checked
        DRUP.DPivotTbl.FillData()
    End Sub

    Private Sub bchkVisibleMaxFacul_CheckedChanged(ByVal sender As System.Object, ByVal e As XtraBars.ItemClickEventArgs) Handles bchkVisibleMaxFacul.CheckedChanged
        SetImage(bchkVisibleMaxFacul)
        If RUP Is Nothing OrElse RUP.PlanParamRow Is Nothing Then Exit Sub
        RUP.PlanParamRow.FlagVisibleMaxFacul = bchkVisibleMaxFacul.Checked
        DRUP.DPivotTbl.FillData()
    End Sub
    
    Private Sub bchkShowPrPrepPercent_CheckedChanged(ByVal sender As System.Object, ByVal e As XtraBars.ItemClickEventArgs) Handles bchkShowPrPrepPercent.CheckedChanged
        ' This guard comes first, so with no plan the glyph and caption stay unchanged.
        If RUP Is Nothing Then Exit Sub
        SetImage(bchkShowPrPrepPercent)
        bchkShowPrPrepPercent.Caption = If(bchkShowPrPrepPercent.Checked, "Скрыть объём практической подготовки", "Показать объём практической подготовки")
        RUP.Settings.VisiblePrPrepPercent = bchkShowPrPrepPercent.Checked
        DRUP.DPivotTbl.ChangeVisiblePrPrepPercent()
    End Sub

End Class
