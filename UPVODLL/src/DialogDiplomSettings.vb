''' <summary>
''' Modal dialog that reads three commission counts from numeric controls into public fields when OK
''' is pressed, while Cancel only sets the cancel result and closes. Callers should read the fields
''' after the dialog returns OK.
''' </summary>
Public Class DialogDiplomSettings
    Public GAK_Comis As Integer
    Public GEK_Comis As Integer
    Public Vex_Comis As Integer
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = Windows.Forms.DialogResult.OK
        GAK_Comis = Convert.ToInt32(numGEK_VKR.Value)
        ' A zero from the control is stored as 1, and any other value passes through unchanged, so
        ' 0 becomes 1 and 3 stays 3.
        If GAK_Comis = 0 Then
            GAK_Comis = 1
        End If
        GEK_Comis = Convert.ToInt32(numGEK_GOS.Value)
        If GEK_Comis = 0 Then
            GEK_Comis = 1
        End If
        Me.Close()
        Vex_Comis = Convert.ToInt32(numGEK_VEx.Value)
        If Vex_Comis = 0 Then
            Vex_Comis = 1
        End If
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub New()

        InitializeComponent()


    End Sub
End Class
