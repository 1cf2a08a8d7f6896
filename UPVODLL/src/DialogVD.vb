''' <summary>
''' Shows the plan dataset's ПланыВидыДеятельности rows in a grid, after an optional ImportVD call
''' on the given CRUP object, and closes with OK or Cancel as its dialog result.
''' </summary>
Public Class DialogVD
    Private fRup As CRUP

    Public Sub New(ByVal vRUP As CRUP, Optional flagImportVD As Boolean = False)
        InitializeComponent()
        fRup = vRUP
        If flagImportVD Then fRup.ImportVD(True)
        Dim planVD As DataView = New DataView(fRup.PlanDS.ПланыВидыДеятельности)
        If fRup.MyPlanRow IsNot Nothing Then
            ' Filters rows to КодАктивногоООП, falling back to КодООП when that is DBNull; with no
            ' MyPlanRow the grid shows every row.
            planVD.RowFilter = "([КодООП]=" & If(IsDBNull(fRup.MyPlanRow("КодАктивногоООП")), GetValueIsDBNull(fRup.MyPlanRow("КодООП")), fRup.MyPlanRow("КодАктивногоООП")) & ")"
        End If
        GridControlVD.DataSource = planVD
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ' Handle Cancel button being clicked.
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
