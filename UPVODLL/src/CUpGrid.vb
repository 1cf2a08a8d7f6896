''' <summary>
''' Cell colours of the editing grids (CGDReduceNew): cEmpty for a cell with nothing to enter (the
''' grid's own background), cPaleGreen for a cell the user fills in.
''' </summary>
Public NotInheritable Class CUpGrid
    Public Shared ReadOnly cEmpty As Color = Color.Empty
    Public Shared ReadOnly cPaleGreen As Color = Constants.cPaleGreen
End Class
