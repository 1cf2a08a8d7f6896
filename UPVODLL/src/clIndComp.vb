''' <summary>
''' Pairs an indicator index and text with an optional competence index and text; all four values
''' are read-only after construction.
''' </summary>
Public Class clIndComp
    Private index As String
    Private name As String
    Private indexComp As String
    Private nameComp As String

    ''' <summary>
    ''' With only two arguments, both competence fields become empty strings, so ИндексКомпетенции =
    ''' "" marks an instance built without those values. There is no parameterless constructor.
    ''' </summary>
    Public Sub New(ByVal vIndex As String, ByVal vName As String, Optional ByVal vindexComp As String = "", Optional ByVal vnameComp As String = "")
        index = vIndex
        name = vName
        indexComp = vindexComp
        nameComp = vnameComp

    End Sub
    ''' <summary>
    ''' Формируемая компетенция
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property ИндексИндикатора() As String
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
    ''' Индекс формируемой компетенции
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property ИндексКомпетенции() As String
        Get
            Return indexComp
        End Get
    End Property
    ''' <summary>
    ''' Наименование формируемой компетенции
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property СодержаниеКомпетенции() As String
        Get
            Return nameComp
        End Get
    End Property

End Class
