''' <summary>
''' Holds two sets of six case forms. The first six fields back ИменПадеж through ПредлПадеж, and
''' the Dip-prefixed six back the matching Диплом properties. All twelve are read-only and set only
''' by the single constructor, so both sets must be supplied together.
''' </summary>
Public Class clUrovEdu
    Private ImPad As String
    Private RodPad As String
    Private DatPad As String
    Private VinPad As String
    Private TvorPad As String
    Private PredPad As String
    ''' <summary>
    ''' The second set runs parallel to the first in the same order and is stored separately, so a
    ''' Диплом form can differ from the plain one.
    ''' </summary>
    Private DipImPad As String
    Private DipRodPad As String
    Private DipDatPad As String
    Private DipVinPad As String
    Private DipTvorPad As String
    Private DipPredPad As String

    ''' <summary>
    ''' Takes twelve positional strings: the six plain forms first, then the six Dip forms, each
    ''' group in property order. There is no parameterless constructor.
    ''' </summary>
    Public Sub New(ByVal vImPad As String, ByVal vRodPad As String, ByVal vDatPad As String, ByVal vVinPad As String, ByVal vTvorPad As String, _
                   ByVal vPredPad As String, ByVal vDipImPad As String, ByVal vDipRodPad As String, ByVal vDipDatPad As String, _
                   ByVal vDipVinPad As String, ByVal vDipTvorPad As String, ByVal vDipPredPad As String)
        ImPad = vImPad
        RodPad = vRodPad
        DatPad = vDatPad
        VinPad = vVinPad
        TvorPad = vTvorPad
        PredPad = vPredPad

        DipImPad = vDipImPad
        DipRodPad = vDipRodPad
        DipDatPad = vDipDatPad
        DipVinPad = vDipVinPad
        DipTvorPad = vDipTvorPad
        DipPredPad = vDipPredPad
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

    ''' <summary>
    ''' Returns DipImPad, the Dip counterpart of ИменПадеж.
    ''' </summary>
    Public ReadOnly Property ДипломИменПадеж() As String
        Get
            Return DipImPad
        End Get
    End Property

    Public ReadOnly Property ДипломРодПадеж() As String
        Get
            Return DipRodPad
        End Get
    End Property

    Public ReadOnly Property ДипломДатПадеж() As String
        Get
            Return DipDatPad
        End Get
    End Property

    Public ReadOnly Property ДипломВинПадеж() As String
        Get
            Return DipVinPad
        End Get
    End Property

    Public ReadOnly Property ДипломТворПадеж() As String
        Get
            Return DipTvorPad
        End Get
    End Property

    Public ReadOnly Property ДипломПредлПадеж() As String
        Get
            Return DipPredPad
        End Get
    End Property
End Class
