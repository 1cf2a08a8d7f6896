''' <summary>
''' Bundles four percentage values and one flag into a read-only record: fields are set only by a
''' constructor and exposed through getters with no setters. The percentages stay strings, so a
''' value such as "60" or "60%" is kept verbatim and any numeric comparison needs parsing by the
''' caller.
''' </summary>
Public Class clDopParamOOP
    Private PercBasePart As String 'Процент обязательной части
    Private PercRabot As String 'Процент работодателей
    Private PercProfPPS As String 'Процент ППС с профильным образованием
    Private PercUchStepPPs As String 'Процент ППС с учеными степеннями
    Private IsSetForm As Boolean 'Сетевая форма

    ''' <summary>
    ''' The defaults mean no data: four empty strings and a False flag.
    ''' </summary>
    Public Sub New()
        PercBasePart = ""
        PercRabot = ""
        PercProfPPS = ""
        PercUchStepPPs = ""
        IsSetForm = False
    End Sub
    Public Sub New(ByVal vPercBasePart As String, ByVal vPercRabot As String, ByVal vPercProfPPS As String, ByVal vPercUchStepPPs As String, ByVal vIsSetForm As Boolean)
        PercBasePart = vPercBasePart
        PercRabot = vPercRabot
        PercProfPPS = vPercProfPPS
        PercUchStepPPs = vPercUchStepPPs
        IsSetForm = vIsSetForm
    End Sub

    Public ReadOnly Property ПроцентОбязЧасти() As String
        Get
            Return PercBasePart
        End Get
    End Property
    Public ReadOnly Property ПроцентРаботод() As String
        Get
            Return PercRabot
        End Get
    End Property
    Public ReadOnly Property ПроцентПрофОбразППС() As String
        Get
            Return PercProfPPS
        End Get
    End Property
    Public ReadOnly Property ПроцентУченСтепППС() As String
        Get
            Return PercUchStepPPs
        End Get
    End Property
    Public ReadOnly Property ЕстьСетеваяФорма() As Boolean
        Get
            Return IsSetForm
        End Get
    End Property
End Class
