''' <summary>
''' clIndicator stores an index, a text, an integer type code, a group string, four list strings and
''' a list of clDiscOOP rows. clCmpt extends it with one more string and a list of clIndicator
''' objects, which gives a two-level tree. Both classes are read-only from outside. The lists they
''' return are the same objects passed to their constructors, so an edit made through either the
''' caller's variable or the property is visible everywhere that list is referenced.
''' </summary>
Public Class clIndicator
    Private index As String
    Private name As String
    Private type As Integer
    Private group As String
    Private LisfofInd As String 'строка с перечислением индикаторов
    Private SpisokPrStand As String 'строка с перечислением профстандартов
    Private SpisokOTF As String 'строка с перечислением ОТФ
    Private SpisokOTFIndic As String 'строка с перечислением ОТФ
    ''' <summary>
    ''' The field initializer creates a list that both constructors then overwrite; the
    ''' parameterized constructor assigns vDisc directly, so passing Nothing makes ДисциплиныКомпет
    ''' return Nothing.
    ''' </summary>
    Private Disc As List(Of clDiscOOP) = New List(Of clDiscOOP)

    Public Sub New()
        index = ""
        name = ""
        type = 0
        group = ""
        LisfofInd = ""
        SpisokPrStand = ""
        SpisokOTF = ""
        SpisokOTFIndic = ""
        Disc = New List(Of clDiscOOP)
    End Sub
    ''' <summary>
    ''' vDisc is stored by reference, not copied, so one list passed to several instances is shared
    ''' by all of them; an omitted vType gives 0, the same as the parameterless constructor.
    ''' </summary>
    Public Sub New(ByVal vIndex As String, ByVal vName As String, ByVal vDisc As List(Of clDiscOOP), Optional ByVal vType As Integer = 0, Optional ByVal vGroup As String = "", Optional ByVal vLisfofInd As String = "", Optional ByVal vSpisokPrStand As String = "", Optional ByVal vSpisokOTF As String = "", Optional ByVal vSpisokOTFIndic As String = "")
        index = vIndex
        name = vName
        type = vType
        group = vGroup
        LisfofInd = vLisfofInd
        SpisokPrStand = vSpisokPrStand
        SpisokOTF = vSpisokOTF
        Disc = vDisc
        SpisokOTFIndic = vSpisokOTFIndic
    End Sub
    ''' <summary>
    ''' Формируемая компетенция
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property Индекс() As String
        Get
            Return index
        End Get
    End Property
    ''' <summary>
    ''' Наименование формируемой компетенции
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property Содержание() As String
        Get
            Return name
        End Get
    End Property
    ''' <summary>
    ''' Тип формируемой компетенции: 0 - Общекультурная(ОК); 1 - Общепрофессиональная(ОПК); 2 - Профессиональная(ПК)
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property Тип() As Integer
        Get
            Return type
        End Get
    End Property
    ''' <summary>
    ''' Категория профессиональной компетенции
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property Категория() As String
        Get
            Return group
        End Get
    End Property

    ''' <summary>
    ''' Список индикаторов формируемой компетенции
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property ИндикаторыСписок() As String
        Get
            Return LisfofInd
        End Get
    End Property
    Public ReadOnly Property КомпПрофСтандСписок() As String
        Get
            Return SpisokPrStand
        End Get
    End Property
    Public ReadOnly Property КомпОТФиТФСписок() As String
        Get
            Return SpisokOTF
        End Get
    End Property
    Public ReadOnly Property ИндикКомпОТФиТФСписок() As String
        Get
            Return SpisokOTFIndic
        End Get
    End Property

    Public ReadOnly Property ДисциплиныКомпет() As List(Of clDiscOOP)
        Get
            Return Disc
        End Get
    End Property
End Class

''' <summary>
''' clCmpt is itself a clIndicator, so its instances can be used wherever clIndicator is expected,
''' and each one holds child clIndicator items in ИндикаторыКомпет.
''' </summary>
Public Class clCmpt
    Inherits clIndicator
    Private VD As String 'вид деятельности
    Private Comp As List(Of clIndicator) = New List(Of clIndicator)

    ''' <summary>
    ''' The base parameterless constructor runs implicitly first, so the inherited fields get their
    ''' defaults (empty strings, type 0, an empty discipline list) before VD and Comp are set.
    ''' </summary>
    Public Sub New()
        VD = ""
        Comp = New List(Of clIndicator)
    End Sub
    ''' <summary>
    ''' Argument order differs from the base: vComp comes before vDisc, vDisc is forwarded to
    ''' MyBase.New, and vComp is stored by reference; vVidDeyat is the last optional argument.
    ''' </summary>
    Public Sub New(ByVal vIndex As String, ByVal vName As String, ByVal vComp As List(Of clIndicator), ByVal vDisc As List(Of clDiscOOP), Optional ByVal vType As Integer = 0, Optional ByVal vGroup As String = "", Optional ByVal vLisfofInd As String = "", Optional ByVal vSpisokPrStand As String = "", Optional ByVal vSpisokOTF As String = "", Optional ByVal vSpisokOTFIndic As String = "", Optional ByVal vVidDeyat As String = "")
        MyBase.New(vIndex, vName, vDisc, vType, vGroup, vLisfofInd, vSpisokPrStand, vSpisokOTF, vSpisokOTFIndic)
        VD = vVidDeyat
        Comp = vComp
    End Sub

    Public ReadOnly Property ВидДеятельности() As String
        Get
            Return VD
        End Get
    End Property
    Public ReadOnly Property ИндикаторыКомпет() As List(Of clIndicator)
        Get
            Return Comp
        End Get
    End Property
End Class
