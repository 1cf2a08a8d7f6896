''' <summary>
''' Holds one wording in six case forms, from ИменПадеж to ПредлПадеж, all read-only. Only the
''' six-argument constructor exists, so every form must be supplied at once.
''' </summary>
Public Class clTypeProg

    Private ImPad As String
    Private RodPad As String
    Private DatPad As String
    Private VinPad As String
    Private TvorPad As String
    Private PredPad As String

    ''' <summary>
    ''' Stores each argument in the field at the matching position, in the same order as the
    ''' properties; none is checked for Nothing or empty.
    ''' </summary>
    Public Sub New(ByVal vImPad As String, ByVal vRodPad As String, ByVal vDatPad As String, ByVal vVinPad As String, ByVal vTvorPad As String, _
                   ByVal vPredPad As String)
        ImPad = vImPad
        RodPad = vRodPad
        DatPad = vDatPad
        VinPad = vVinPad
        TvorPad = vTvorPad
        PredPad = vPredPad
    End Sub

    Public ReadOnly Property ИменПадеж() As String
        Get
            Return ImPad
        End Get
    End Property
    Public ReadOnly Property РодПадеж() As String
        Get
            Return RodPad
        End Get
    End Property
    Public ReadOnly Property ДатПадеж() As String
        Get
            Return DatPad
        End Get
    End Property
    Public ReadOnly Property ВинПадеж() As String
        Get
            Return VinPad
        End Get
    End Property
    Public ReadOnly Property ТворПадеж() As String
        Get
            Return TvorPad
        End Get
    End Property
    Public ReadOnly Property ПредлПадеж() As String
        Get
            Return PredPad
        End Get
    End Property

End Class
