''' <summary>
''' Shows two radio-button pairs loaded from the CRUP's DinIGA and GinIGA flags. OK writes the
''' choices back to those flags and passes them to ModulPlan.SetIGASettings, while Cancel changes
''' nothing.
''' </summary>
Public Class DialogIGA
  Dim fRup As CRUP

  Public Sub New(ByVal vRUP As CRUP)

    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    Me.fRup = vRUP
    ' Each pair mirrors one flag, so one button per pair starts checked.
    rbD_inIGA.Checked = fRup.DinIGA(False)
    rbD_inPr.Checked = Not fRup.DinIGA(False)

    rbG_inIGA.Checked = fRup.GinIGA(False)
    rbG_inPr.Checked = Not fRup.GinIGA(False)
  End Sub

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
    fRup.DinIGA(False) = rbD_inIGA.Checked
    fRup.GinIGA(False) = rbG_inIGA.Checked
    fRup.ModulPlan.SetIGASettings(rbD_inIGA.Checked, rbG_inIGA.Checked)
  End Sub
  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

End Class
