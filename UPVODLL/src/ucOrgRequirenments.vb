' Shows employer requirements in a grid governed by the RUP object's HideAllOrgRequirenments flag.
' Init must run first, since the button handler reads DesRUP. Each click flips the flag, toggles
' the IsSelect column, updates the button and reloads data.
Imports SOLBEFEN

Public Class ucOrgRequirenments

    Dim DesRUP As CGD_RUP = Nothing
    Dim RUP As CRUP = Nothing

    Public Sub Init(ByVal vDesRUP As CGD_RUP)
        DesRUP = vDesRUP
        RUP = DesRUP.RUP
        ' VisibleIndex -1 hides IsSelect; 0 shows it first.
        gvRequirenments.Columns.Item("IsSelect").VisibleIndex = If((Not DesRUP.RUP.HideAllOrgRequirenments), 0, -1)
    End Sub

    Private Sub bbiSelectRequirenments_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiSelectRequirenments.ItemClick
        DesRUP.RUP.HideAllOrgRequirenments = Not DesRUP.RUP.HideAllOrgRequirenments
        gvRequirenments.Columns.Item("IsSelect").VisibleIndex = If((Not RUP.HideAllOrgRequirenments), 0, -1)

        SetTextSelectRequirenments()
        DesRUP.DCmpt.FillDataOrgRequirenments(Not DesRUP.RUP.HideAllOrgRequirenments)
    End Sub


    Public Sub SetTextSelectRequirenments()
        ' Caption and image name the next action for the current flag.
        Dim vCaption = If(RUP.HideAllOrgRequirenments, "Выбрать требования работодателей", "Скрыть невыбранные требования работодателей")
        Dim vImage = If(RUP.HideAllOrgRequirenments, My.Resources.grayR, My.Resources.green_r)

        bbiSelectRequirenments.Caption = vCaption
        bbiSelectRequirenments.ImageOptions.Image = vImage
    End Sub

End Class
