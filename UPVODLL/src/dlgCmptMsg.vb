''' <summary>
''' Reports the checked radio button as a code: 1 for rbTWork_2, 2 for rbTWork_3, otherwise 0.
''' </summary>
Public Class dlgCmptMsg

    Public ReadOnly Property SelectedType() As Integer
        Get
            If (rbTWork_2.Checked = True) Then
                Return 1
            ElseIf (rbTWork_3.Checked = True) Then
                Return 2
            End If
            Return 0
        End Get
    End Property
End Class
