''' <summary>
''' Dialog that collects a direction and a count capped at rup.CountC, which Delta combines into a
''' signed shift for moving plan items.
''' </summary>
Public Class dlgMovePlanItems

    Public Sub New(ByVal rup As CRUP)
        InitializeComponent()
        cmbDirect.SelectedIndex = 0
        ' The scheduler checkbox is disabled whenever rup.IsNewGYP is true.
        chkMoveScheduler.Enabled = Not rup.IsNewGYP
        numCrs.Maximum = CType(rup.CountC, Decimal)
    End Sub

    Public ReadOnly Property Delta As Integer
        Get
            ' Index 0 is forward, so choosing back with 2 courses yields -2.
            Return CType(numCrs.Value * (If(cmbDirect.SelectedIndex = 0, 1, -1)), Integer)
        End Get
    End Property

End Class
