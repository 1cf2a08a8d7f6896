''' <summary>
''' Wraps six strings that are fixed once constructed: the six-argument constructor stores them in
''' the order given, and each read-only property returns one of them unchanged. Nothing checks or
''' transforms the text, so the caller decides what each slot holds.
''' </summary>
Public Class clListPadeg
    Dim ImPad As String = ""
    Dim RodPad As String = ""
    Dim DatPad As String = ""
    Dim VinPad As String = ""
    Dim TvorPad As String = ""
    Dim PredPad As String = ""
    ''' <summary>
    ''' With this constructor every property returns an empty string, and no setter exists to fill
    ''' them in later.
    ''' </summary>
    Public Sub New()
    End Sub
    Public Sub New(ByVal vImPad As String,
                  ByVal vRodPad As String,
                  ByVal vDatPad As String,
                  ByVal vVinPad As String,
                  ByVal vTvorPad As String,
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
