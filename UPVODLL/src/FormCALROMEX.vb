''' <summary>
''' Shows the DataTable passed to the constructor in a grid, and lets three checkboxes each switch a
''' pair of numeric inputs on or off.
''' </summary>
Public Class FormCALROMEX

    ''' <summary>
    ''' Holds the same DataTable instance that the constructor binds to the grid.
    ''' </summary>
    Dim dtElemPS As DataTable
    Private WithEvents grCALROMEX As DevExpress.XtraGrid.Views.Grid.GridView
    Public Sub New(dt As DataTable)

        ' Этот вызов является обязательным для конструктора форм Windows Form Designer.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        dtElemPS = dt
        ' This must follow InitializeComponent, because the grid control is created there.
        gcCALROMEX.DataSource = dt

    End Sub
    Private Sub chOF_CheckedChanged(sender As Object, e As EventArgs) Handles chOF.CheckedChanged
        ' Enabled simply mirrors Checked, so both inputs are off whenever the box is cleared; the
        ' other two handlers repeat this for their own pairs.
        If chOF.Checked Then
            ndGOF.Enabled = True
            ndMOF.Enabled = True
        Else
            ndGOF.Enabled = False
            ndMOF.Enabled = False
        End If
    End Sub

    Private Sub chOZF_CheckedChanged(sender As Object, e As EventArgs) Handles chOZF.CheckedChanged
        If chOZF.Checked Then
            ndGOZF.Enabled = True
            ndMOZF.Enabled = True
        Else
            ndGOZF.Enabled = False
            ndMOZF.Enabled = False
        End If
    End Sub

    Private Sub chZF_CheckedChanged(sender As Object, e As EventArgs) Handles chZF.CheckedChanged
        If chZF.Checked Then
            ndGZF.Enabled = True
            ndMZF.Enabled = True
        Else
            ndGZF.Enabled = False
            ndMZF.Enabled = False
        End If
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

    End Sub
End Class
