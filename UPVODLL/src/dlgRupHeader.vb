''' <summary>
''' Dialog that prefills a textbox with the plan parameter row's RUP header and returns the edited
''' text through STrim.
''' </summary>
Public Class dlgRupHeader
    Private RUP As CRUP

    Public Sub New(ByVal vrup As CRUP)
        InitializeComponent()
        RUP = vrup
        ' A missing RUP, row or header leaves the textbox empty.
        If RUP IsNot Nothing AndAlso RUP.PlanParamRow IsNot Nothing AndAlso Not RUP.PlanParamRow.IsRUPHeaderNull() Then
            txtRupHeader.Text = RUP.PlanParamRow.RUPHeader
        End If
    End Sub

    Public Function RupHeaderText() As String
        Return STrim(txtRupHeader.Text)
    End Function

End Class
