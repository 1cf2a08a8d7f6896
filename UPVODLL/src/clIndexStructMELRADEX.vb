''' <summary>
''' Holds one index entry as public fields, all set once by the constructor, and offers a default
''' indexed property that compares it with another entry.
''' </summary>
Public Class clIndexStructMELRADEX
    Public index As Integer
    Public fileName As String
    Public code As String
    Public typeForm As String
    Public beginYear As Integer
    Public category As String
    Public name As String
    Public dateSave As String

    Public Sub New(ByVal vIndex As Integer, ByVal vFileName As String, ByVal vCode As String, ByVal vTypeForm As String, ByVal vBeginYear As Integer, ByVal vCategory As String, ByVal vName As String, ByVal vDateSave As String)
        index = vIndex
        fileName = vFileName
        code = vCode
        typeForm = vTypeForm
        beginYear = vBeginYear
        category = vCategory
        name = vName
        dateSave = vDateSave
    End Sub

    ''' <summary>
    ''' Compares only index, fileName, code, typeForm and beginYear, so two entries that differ only
    ''' in category, name or dateSave count as equal. A Nothing argument throws as soon as its
    ''' fields are read.
    ''' </summary>
    Default Public ReadOnly Property EqualsElements(ByVal vElement As clIndexStructMELRADEX) As Boolean
        Get
            If index = vElement.index AndAlso fileName = vElement.fileName AndAlso code = vElement.code AndAlso typeForm = vElement.typeForm AndAlso beginYear = vElement.beginYear Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
End Class
