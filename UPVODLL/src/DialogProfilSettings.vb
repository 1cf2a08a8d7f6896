''' <summary>
''' Edits plan settings held in the row of the CRUP given to the constructor. On load, each stored
''' flag is copied into a pair of radio buttons or a check box. OK writes them back and raises one
''' public change flag per setting among four whose stored value differs, for the caller to read
''' after the dialog closes.
''' </summary>
Public Class DialogProfilSettings
    Dim fRup As CRUP
    Public isChangeEqualsCmpt As Boolean = False
    Public isChangeSingsEquals As Boolean = False
    Public isChangeGIAEquals As Boolean = False
    Public isChangePSEquals As Boolean = False

    Public Sub New(ByVal vRUP As CRUP)
        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        fRup = vRUP
    End Sub

    Private Sub DialogProfilSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With fRup.PlanParamRow
            rbtEqual.Checked = .IsEqualsCmpt
            rbtNotEqual.Checked = Not .IsEqualsCmpt
            ' GIAforProfil is inverted against the other pairs: True selects the "not equal"
            ' button.
            rbtEqualGIA.Checked = Not .GIAforProfil
            rbtNotEqualGIA.Checked = .GIAforProfil
            rbtEqualSings.Checked = .IsEqualsPersons
            rbtNotEqualSings.Checked = Not .IsEqualsPersons
            rbEqualPS.Checked = .IsEqualsProfSt
            rbNotEqualPS.Checked = Not .IsEqualsProfSt
            ' Only the value 1 checks the box; any other stored number leaves it clear.
            chkUpdIndex.Checked = .UpdIndex = 1
            chkRandomOrderInProfil.Checked = .FlagRandomOrderInProfil
        End With
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        With fRup.PlanParamRow
            ' Each change flag is only ever set to True here, never reset.
            If .IsEqualsCmpt <> rbtEqual.Checked Then isChangeEqualsCmpt = True
            .IsEqualsCmpt = rbtEqual.Checked

            If .IsEqualsPersons <> rbtEqualSings.Checked Then isChangeSingsEquals = True
            .IsEqualsPersons = rbtEqualSings.Checked

            If .IsEqualsProfSt <> rbEqualPS.Checked Then isChangePSEquals = True
            .IsEqualsProfSt = rbEqualPS.Checked

            If .GIAforProfil <> rbtNotEqualGIA.Checked Then isChangeGIAEquals = True
            .GIAforProfil = rbtNotEqualGIA.Checked

            ' No change flag exists for this or the random-order setting.
            .UpdIndex = If(chkUpdIndex.Checked, 1, 0)

            .FlagRandomOrderInProfil = chkRandomOrderInProfil.Checked
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End With
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel writes nothing back, so the row keeps its loaded values.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
