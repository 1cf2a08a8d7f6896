' Shows one cNews item as a shortened title, info text and two hover-highlighted links that open
' the item's URL or hide it. Init must run before any link is clicked, since the handlers read the
' stored news. The hide link calls news.Hide, hides the control, then passes this control to the
' HID callback.
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors

Public Class ucNews
    Delegate Sub Hidden(ByVal ucN As ucNews)
    Public HID As Hidden = Nothing
    Private news As cNews = Nothing
    Private linkColor As Color
    Public Sub New()
        InitializeComponent()
        linkHide.Cursor = Cursors.Hand
        linkMore.Cursor = Cursors.Hand
        linkColor = linkHide.ForeColor
        ' Pinning each panel's minimum size to its designed height keeps the splitter from
        ' shrinking either panel below its initial layout.
        SplitContainerControl1.Panel1.MinSize = SplitContainerControl1.Panel1.Height
        SplitContainerControl1.Panel2.MinSize = SplitContainerControl1.Panel2.Height
    End Sub

    Public Sub Init(ByVal news As cNews)
        Me.news = news
        If news.URL = "" Then
            linkMore.Visible = False
        End If
        ' A 60-character title shows as its first 50 characters plus "...".
        If news.Title.Length > 50 Then
            Me.lblNewsTitle.Text = news.Title.Substring(0, 50) & "..."
        Else
            Me.lblNewsTitle.Text = news.Title
        End If
        mNewsInfo.Text = news.Info
    End Sub

    Private Sub linkMore_OpenLink(sender As Object, e As DevExpress.XtraEditors.Controls.OpenLinkEventArgs) Handles linkMore.OpenLink
        Try
            ' Any exception from starting the URL is ignored, so the control stays unchanged.
            If Not news.URL = "" Then
                System.Diagnostics.Process.Start(news.URL)
            End If
        Catch
        End Try
    End Sub

    Private Sub linkHide_MouseLeave(sender As Object, e As EventArgs) Handles linkHide.MouseLeave, linkMore.MouseLeave
        ' Serves both links, restoring the color captured in the constructor.
        Dim link As DevExpress.XtraEditors.HyperLinkEdit = sender
        link.ForeColor = linkColor
        link.Refresh()
    End Sub

    Private Sub linkHide_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles linkHide.MouseMove, linkMore.MouseMove
        Dim link As DevExpress.XtraEditors.HyperLinkEdit = sender
        link.ForeColor = Color.Magenta
        link.Refresh()
    End Sub

    Private Sub linkHide_OpenLink(sender As Object, e As DevExpress.XtraEditors.Controls.OpenLinkEventArgs) Handles linkHide.OpenLink
        ' An empty ID hides nothing and fires no callback.
        If Not news.ID = "" Then
            news.Hide()
            Me.Hide()
            If Me.HID IsNot Nothing Then
                HID.Invoke(Me)
            End If
        End If
    End Sub

    Private Sub bNewsClose_Click(sender As Object, e As EventArgs) Handles bNewsClose.Click
        ' Only hides the control; news.Hide and HID are not called.
        Me.Hide()
    End Sub
End Class
