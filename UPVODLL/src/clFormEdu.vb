''' <summary>
''' clFormEdu groups one text list with four lists of clFormPrivate, and each clFormPrivate carries
''' six text variants, a duration string and a Boolean. The lists in clFormEdu are read-only
''' references whose contents callers may still change, while clFormPrivate cannot change at all
''' once constructed. The five-argument constructor seeds each list with exactly one clFormPrivate,
''' so reading ФормаИзПлана(0) or Очная(0) depends on that constructor having been used. After the
''' parameterless constructor, all four lists are empty and index 0 throws
''' ArgumentOutOfRangeException.
''' </summary>
Public Class clFormEdu
    Private ListForm As String 'Список форм обучения
    Private FormFromPlan As List(Of clFormPrivate) 'Форма обучения полученная из УП
    Private FormOF As List(Of clFormPrivate) 'Очная форма обучения
    Private FormOZF As List(Of clFormPrivate) 'Очно-заочная форма обучения
    Private FormZF As List(Of clFormPrivate) 'Заочная форма обучения

    Public Sub New()
        ListForm = ""
        FormFromPlan = New List(Of clFormPrivate)
        FormOF = New List(Of clFormPrivate)
        FormOZF = New List(Of clFormPrivate)
        FormZF = New List(Of clFormPrivate)
    End Sub
    ''' <summary>
    ''' A Nothing argument is still added, so the matching list has Count 1 with a Nothing element
    ''' rather than Count 0.
    ''' </summary>
    Public Sub New(ByVal vListForm As String, ByVal vFormFromPlan As clFormPrivate, ByVal vFormOF As clFormPrivate, ByVal vFormOZF As clFormPrivate, ByVal vFormZF As clFormPrivate)
        ListForm = vListForm
        FormFromPlan = New List(Of clFormPrivate)
        FormFromPlan.Add(vFormFromPlan)
        FormOF = New List(Of clFormPrivate)
        FormOF.Add(vFormOF)
        FormOZF = New List(Of clFormPrivate)
        FormOZF.Add(vFormOZF)
        FormZF = New List(Of clFormPrivate)
        FormZF.Add(vFormZF)
    End Sub

    Public ReadOnly Property СписокВсехФорм() As String
        Get
            Return ListForm
        End Get
    End Property
    ''' <summary>
    ''' Returns the live list, so adding to it alters this object; it never yields Nothing because
    ''' both constructors create every list.
    ''' </summary>
    Public ReadOnly Property ФормаИзПлана() As List(Of clFormPrivate)
        Get
            Return FormFromPlan
        End Get
    End Property
    Public ReadOnly Property Очная() As List(Of clFormPrivate)
        Get
            Return FormOF
        End Get
    End Property
    Public ReadOnly Property ОчноЗаочная() As List(Of clFormPrivate)
        Get
            Return FormOZF
        End Get
    End Property
    Public ReadOnly Property Заочная() As List(Of clFormPrivate)
        Get
            Return FormZF
        End Get
    End Property
End Class

''' <summary>
''' Has no parameterless constructor, so every instance is created with all eight values, and none
''' of them can be changed later.
''' </summary>
Public Class clFormPrivate
    Private ImPad As String
    Private RodPad As String
    Private DatPad As String
    Private VinPad As String
    Private TvorPad As String
    Private PredPad As String
    Private Srok As String 'Срок обучения
    Private isForm As Boolean

    Public Sub New(ByVal vImPad As String, ByVal vRodPad As String, ByVal vDatPad As String, ByVal vVinPad As String, ByVal vTvorPad As String, ByVal vPredPad As String, ByVal vSrok As String, ByVal visForm As Boolean)
        ImPad = vImPad
        RodPad = vRodPad
        DatPad = vDatPad
        VinPad = vVinPad
        TvorPad = vTvorPad
        PredPad = vPredPad
        Srok = vSrok
        isForm = visForm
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
    Public ReadOnly Property Срок() As String
        Get
            Return Srok
        End Get
    End Property
    Public ReadOnly Property ЕстьФорма() As Boolean
        Get
            Return isForm
        End Get
    End Property
End Class
