''' <summary>
''' Extends clTF with a list of child clTF entries. Only the parameterized constructor creates that
''' list, so after New() ДочерниеЭлементы returns Nothing.
''' </summary>
Public Class clOTF
    Inherits clTF

    Private TF As List(Of clTF)

    Public Sub New()
    End Sub
    Public Sub New(ByVal vcode As String, ByVal vName As String, ByVal vCodPS As String, ByVal vnamePS As String, Optional ByVal vTF As clTF = Nothing)
        MyBase.New(vcode, vName, vCodPS, vnamePS)
        TF = New List(Of clTF)
        ' Skips a Nothing vTF, so the list starts with zero or one child.
        If Not vTF Is Nothing Then
            TF.Add(vTF)
        End If
    End Sub

    Public ReadOnly Property ДочерниеЭлементы() As List(Of clTF)
        Get
            Return TF
        End Get
    End Property

End Class
