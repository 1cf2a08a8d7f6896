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
End Class
