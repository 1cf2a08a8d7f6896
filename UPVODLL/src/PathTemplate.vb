Imports System.Xml.Serialization

''' <summary>
''' Serialised under the root PathTemplates. New instances have an empty path, type 0 and isUsed
''' False.
''' </summary>
<XmlRoot(ElementName:="PathTemplates")>
Public Class PathTemplate
    Public Property path As String = ""
    Public Property type As Integer = 0
    Public Property isUsed As Boolean = False

    ''' <summary>
    ''' Values of type: the general OPOP template, the general transfer-credit protocol, the extra
    ''' template and the SPO OPOP template (their defaults in CRUP.DeserializeFilePathTemplates).
    ''' </summary>
    Public Enum TypeTemplate
        OOP = 1
        TitleTitle = 2
        Addadd = 3
        OOPSPO = 4
    End Enum

    ''' <summary>
    ''' The document a template makes: УП is the transfer-credit protocol of the plan.
    ''' </summary>
    Public Enum KindDocument
        УП = 2
    End Enum
End Class

''' <summary>
''' PathTemplate.type of the FastReport templates, as the OPOP builders name them.
''' </summary>
Public Enum eTypeFRPath
    GeneralOPOP = 1
    OPOP_SPO = 4
End Enum

''' <summary>
''' PathTemplate.type of the protocol template.
''' </summary>
Public Enum FileType
    Protocol = 2
End Enum
