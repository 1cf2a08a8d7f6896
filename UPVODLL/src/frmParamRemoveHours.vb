''' <summary>
''' Dialog over a CRUP whose constructor adapts radio button captions to the plan's hours type,
''' while OK and Cancel close it with the matching DialogResult for the caller.
''' </summary>
Public Class frmParamRemoveHours
    Public myRup As CRUP
    Public Sub New(ByVal vRUP As CRUP)
        InitializeComponent()
        myRup = vRUP
        ' When TypeHours is 1, both captions swap the Russian word for astronomical hours for
        ' academic; a missing row keeps the designer text.
        If myRup.PlanParamRow IsNot Nothing AndAlso GetValueIsDBNull(myRup.PlanParamRow("TypeHours")) = 1 Then
            rbAll.Text = Replace(rbAll.Text, "астрономические", "академические")
            rbNotAll.Text = Replace(rbNotAll.Text, "астрономические", "академические")
        End If
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' ChKontAtt is enabled only while rbAll is checked; its Checked value is never changed here.
    ''' </summary>
    Private Sub rbAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAll.CheckedChanged
        If rbAll.Checked Then
            ChKontAtt.Enabled = True
        Else
            ChKontAtt.Enabled = False
        End If
    End Sub
End Class
