Partial Public Class CGDPlanCourse

#Region "Events Grid"

    Private Sub fGrid_MouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fGrid.MouseMove
        ' Only while the left button is held, i.e. during a drag selection.
        If e.Button = MouseButtons.Left Then
            Main.CalculateSummSel(fGrid)
        End If
    End Sub
    Private Sub fGrid_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fGrid.MouseUp
        Main.CalculateSummSel(fGrid)
    End Sub
    Private Sub fGrid_MouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fGrid.MouseDown
        Main.CalculateSummSel(fGrid)
    End Sub
    Private Sub fGrid_KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles fGrid.KeyPress
        Main.CalculateSummSel(fGrid)
    End Sub

#End Region

End Class
