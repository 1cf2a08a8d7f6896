''' <summary>
''' Dialog that maps a period chosen in a combo box to the integer code CoundDays; a value set
''' before the form loads preselects the matching entry, and the caller reads the code after it
''' closes.
''' </summary>
Public Class DialogCWE

    ''' <summary>
    ''' Holds 1, 2, 3 or 6 for a recognised choice, and 0 after Cancel or for unrecognised text.
    ''' </summary>
    Public CoundDays As Integer
    Private Sub New_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles New_Button.Click

        ' Reset first so text matching none of the four cases leaves 0, the same result as Cancel.
        CoundDays = 0
        Select Case ComboBoxItemsCount.Text
            Case "неделя"
                CoundDays = 1
            Case "полунеделя"
                CoundDays = 2
            Case "день"
                CoundDays = 6
            Case "2 дня"
                CoundDays = 3

        End Select

        Me.Close()


    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        CoundDays = 0
        Me.Close()


    End Sub

    Private Sub DialogCWE_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Default entry: a CoundDays outside 1, 2, 3 and 6, such as 0, keeps "полунеделя"
        ' selected.
        ComboBoxItemsCount.Text = "полунеделя"
        Select Case CoundDays
            Case 1
                ComboBoxItemsCount.Text = "неделя"
            Case 2
                ComboBoxItemsCount.Text = "полунеделя"
            Case 6
                ComboBoxItemsCount.Text = "день"
            Case 3
                ComboBoxItemsCount.Text = "2 дня"
        End Select

    End Sub

End Class
