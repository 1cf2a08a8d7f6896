''' <summary>
''' Wraps a single name string that is read-only after construction; New() leaves it empty.
''' </summary>
Public Class clTypeZad

    Private name As String

    Public Sub New()
        name = ""
    End Sub

    Public Sub New(ByVal vName As String)
        name = vName
    End Sub

    Public ReadOnly Property Наименование() As String
        Get
            Return name
        End Get
    End Property
End Class
