''' <summary>
''' Empty user control whose constructor only builds its designer components.
''' </summary>
Public Class ucDiagramm
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
