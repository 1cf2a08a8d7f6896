''' <summary>
''' Modal dialog that gathers plan-conversion options: the constructor titles it by standard version
''' and can hide the physical-education option, and after closing the caller reads Param and checks
''' DialogResult (Yes, No or Cancel).
''' </summary>
Public Class DialogConverPlan

    Private o_param As New CParamConvertGOS_3_plus

    Private GOS As Single = 3.5

    Public Sub New(GOS As Single, Optional pname As String = "", Optional hide_fk As Boolean = False)

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()

        ' Добавьте все действия инициализации после вызова InitializeComponent().
        If pname = "" Then pname = "Физическая культура"
        Me.GOS = GOS
        ' A GOS of exactly 3.75 appends "ФГОС-3++"; any other value, such as the default 3.5,
        ' appends "ФГОС-3+".
        Text = Text + If(Me.GOS = 3.75, "ФГОС-3++", "ФГОС-3+")
        ' A hidden checkbox is also unchecked, so Param then reports ConvertPhiz as False.
        Me.chkConvPhiz.Checked = Not hide_fk
        chkConvPhiz.Visible = Not hide_fk
        Label2.Visible = Not hide_fk
        Label3.Visible = Not hide_fk
        chkConvPhiz.Text = chkConvPhiz.Text.Replace("[pname]", pname)
    End Sub

    ''' <summary>
    ''' Each read copies the current checkbox states into the same o_param instance and returns it.
    ''' </summary>
    Public ReadOnly Property Param() As CParamConvertGOS_3_plus
        Get
            o_param.ClearSpec = chkClearSpec.Checked
            o_param.ClearCmpt = chkClearCmpt.Checked
            o_param.ClearFGOSInfo = chkClearFGOS.Checked
            o_param.ClearPivot = chkClearPivot.Checked
            o_param.ConvertPhiz = chkConvPhiz.Checked
            o_param.RenameCycle = chkRenameCycle.Checked
            Return o_param
        End Get
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnSaveContinue_Click(sender As Object, e As EventArgs) Handles btnSaveContinue.Click
        ' No marks save-and-continue, distinct from Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub
End Class
