' A control that switches whether rows without hours are shown and which hour forms are visible,
' keeping both choices in the settings of the RUP reached through the CGD_RUP holder. Init must
' run before any handler, because RUP returns Nothing until a holder is stored. The toolbar button
' flips ShowAllPrPrep, asks DPrPreparing to refilter and then refreshes its own caption and icon.
' The checked combo writes each item's state back to the settings and asks DPrPreparing to update
' the visible hour forms.
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraBars
Imports SOLBEFEN.[Global]

Public Class ucPrPrepHours
    Private DesRUP As CGD_RUP = Nothing

    ''' <summary>
    ''' Gives Nothing until Init has stored a holder, so the code below relies on Init having run.
    ''' </summary>
    Private ReadOnly Property RUP() As UPVODLL.CRUP
        Get
            If (DesRUP Is Nothing) Then Return Nothing
            Return DesRUP.RUP
        End Get
    End Property


    Public Sub Init(DesRUP As CGD_RUP)
        Me.DesRUP = DesRUP
        GUI_Tuning()
    End Sub

    ''' <summary>
    ''' SetTextVisiblePrPrep reads the current flag, CreateHoursTypeList rebuilds the three items,
    ''' and FillHoursTypeList then reapplies their check states and sets the edit value.
    ''' </summary>
    Public Sub GUI_Tuning()
        SetTextVisiblePrPrep()
        CreateHoursTypeList()
        FillHoursTypeList()
    End Sub

#Region "Скрытие строк без часов"
    Private Sub bbiHideRowWithoutHours_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bbiHideRowWithoutHours.ItemClick
        ' The flag changes before ChangeDataFilter so the refilter sees the new value.
        RUP.ShowAllPrPrep = Not RUP.ShowAllPrPrep
        DesRUP.DPrPreparing.ChangeDataFilter()
        SetTextVisiblePrPrep()
    End Sub

    Private Sub SetTextVisiblePrPrep()
        ' While all rows are shown the button offers to hide them, otherwise it offers to show
        ' all.
        Dim newText As String = If(RUP.ShowAllPrPrep, "Скрыть строки без часов", "Отобразить все строки")
        Dim newImage As System.Drawing.Image = If(RUP.ShowAllPrPrep, My.Resources.uparrow, My.Resources.downarrow)
        bbiHideRowWithoutHours.Caption = newText
        bbiHideRowWithoutHours.ImageOptions.Image = newImage
    End Sub
#End Region

    Private Sub CreateHoursTypeList()
        ' Clearing first stops repeated GUI_Tuning calls from duplicating the items.
        CType(mchkHours.Edit, RepositoryItemCheckedComboBoxEdit).Items.Clear()
        CType(mchkHours.Edit, RepositoryItemCheckedComboBoxEdit).Items.Add(HoursForm.Interactive, "Интерактивные", If(RUP.Settings.VisibleOnlyHoursForm(HoursForm.Interactive), CheckState.Checked, CheckState.Unchecked), True)
        CType(mchkHours.Edit, RepositoryItemCheckedComboBoxEdit).Items.Add(HoursForm.Electronic, "Электронные", If(RUP.Settings.VisibleOnlyHoursForm(HoursForm.Electronic), CheckState.Checked, CheckState.Unchecked), True)
        CType(mchkHours.Edit, RepositoryItemCheckedComboBoxEdit).Items.Add(HoursForm.PPP, "Практическая подготовка", If(RUP.Settings.VisibleOnlyHoursForm(HoursForm.PPP), CheckState.Checked, CheckState.Unchecked), True)
    End Sub

    Private Sub FillHoursTypeList()
        Dim textListSelected As New List(Of String)
        Dim allTextListSelected As String = ""
        For Each Item As DevExpress.XtraEditors.Controls.CheckedListBoxItem In CType(mchkHours.Edit, RepositoryItemCheckedComboBoxEdit).Items
            Select Case Item.Value
                Case HoursForm.Interactive
                    Item.CheckState = If(RUP.Settings.VisibleOnlyHoursForm(HoursForm.Interactive), CheckState.Checked, CheckState.Unchecked)
                Case HoursForm.Electronic
                    Item.CheckState = If(RUP.Settings.VisibleOnlyHoursForm(HoursForm.Electronic), CheckState.Checked, CheckState.Unchecked)
                Case HoursForm.PPP
                    Item.CheckState = If(RUP.Settings.VisibleOnlyHoursForm(HoursForm.PPP), CheckState.Checked, CheckState.Unchecked)
            End Select
            ' Any state other than Unchecked counts as selected, so an indeterminate item would
            ' also be included.
            If (Item.CheckState <> CheckState.Unchecked) Then
                allTextListSelected &= If(allTextListSelected = "", "", "; ") & Item.Description
                textListSelected.Add(Item.Description)
            End If
        Next
        mchkHours.EditValue = textListSelected
    End Sub

    Private Sub mchkHours_EditValueChanged(sender As Object, e As EventArgs) Handles mchkHours.EditValueChanged
        Dim allTextListSelected As String = ""
        For Each Item As DevExpress.XtraEditors.Controls.CheckedListBoxItem In CType(mchkHours.Edit, RepositoryItemCheckedComboBoxEdit).Items
            ' Only Checked stores True; the item value is the HoursForm cast to Integer.
            RUP.Settings.VisibleOnlyHoursForm(CInt(Item.Value)) = Item.CheckState = CheckState.Checked
            If (Item.CheckState <> CheckState.Unchecked) Then
                allTextListSelected &= If(allTextListSelected = "", "", "; ") & Item.Description
            End If
        Next
        ' Descriptions are joined with "; ", for example checking Interactive and PPP gives
        ' "Интерактивные; Практическая подготовка".
        mchkHours.Hint = allTextListSelected
        ' Runs after every item's setting has been written, so the new flags are in place when the
        ' view updates.
        DesRUP.DPrPreparing.ChangeVisibleHoursForm()
    End Sub

End Class
