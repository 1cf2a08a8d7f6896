''' <summary>
''' Dialog that shows the two caller-supplied tables in grids, turning official codes into names,
''' positions and ranks through three lookup editors, and reports OK or Cancel through DialogResult.
''' </summary>
Public Class dlgCALVOVIO_OPOP
    Dim fRUP As CRUP
    Sub New(ByVal vRUP As CRUP, ByVal dtCALVOVIO As DataTable, ByVal dtDolgSignM As DataTable)
        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()
        ' Добавьте любую инициализацию после вызова InitializeComponent().
        fRUP = vRUP

        ' One view serves all three lookup editors, so each editor shows a different column of the
        ' same official, matched by Код.
        Dim rls As New DataView(fRUP.PlanDS.ДолжностныеЛица)

        With repLookUpEditDolgSignFIO
            .DataSource = rls
            .DisplayMember = "ФИО"
            .ValueMember = "Код"
        End With

        With repLookUpEditDolgSignD
            .DataSource = rls
            .DisplayMember = "Должность"
            .ValueMember = "Код"
        End With

        With repLookUpEditDolgSignZv
            .DataSource = rls
            .DisplayMember = "Звание"
            .ValueMember = "Код"
        End With

        gcDolgSignM.DataSource = dtDolgSignM
        gcPS.DataSource = dtCALVOVIO
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' DialogResult is set before Close so that the caller's ShowDialog returns this value.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


End Class
