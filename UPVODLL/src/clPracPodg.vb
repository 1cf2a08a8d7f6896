''' <summary>
''' Wraps one list of clDisc. The list is created empty and exposed as the same live list for
''' callers to fill.
''' </summary>
Public Class clPracPodg

    Private Disc As List(Of clDisc)

    Public Sub New()
        Disc = New List(Of clDisc)
    End Sub

    Public ReadOnly Property Дисциплина() As List(Of clDisc)
        Get
            Return Disc
        End Get
    End Property

End Class
