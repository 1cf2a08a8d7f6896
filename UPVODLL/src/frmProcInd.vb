''' <summary>
''' Class whose constructor does nothing beyond calling InitializeComponent.
''' </summary>
Public Class frmProcInd
    Sub New()
        InitializeComponent()
    End Sub
End Class
