''' <summary>
''' Extends clDiscOOP with a list of competences. The full constructor passes the descriptive values
''' to the base and seeds the list with one competence, while the parameterless constructor starts
''' with an empty list.
''' </summary>
Public Class clDiscOOPFull
    Inherits clDiscOOP
    Private Comp As List(Of clCmpt) = New List(Of clCmpt)
    Public Sub New()
        Comp = New List(Of clCmpt)
    End Sub

    ''' <summary>
    ''' The single competence becomes a one-item list. Passing Nothing still gives Count 1.
    ''' </summary>
    Public Sub New(ByVal vcode As String, ByVal vName As String, ByVal vzeAll As String, ByVal vhAll As String, ByVal vComp As clCmpt, ByVal vtype As Integer, ByVal vspSem As String, ByVal vspFK As String, ByVal vIsTrack As Boolean)
        MyBase.New(vcode, vName, vzeAll, vhAll, vtype, vspSem, vspFK, vIsTrack)
        Comp = New List(Of clCmpt)
        Comp.Add(vComp)
    End Sub

    ''' <summary>
    ''' Returns the live list, so callers add further competences through it.
    ''' </summary>
    Public ReadOnly Property Компетенции() As List(Of clCmpt)
        Get
            Return Comp
        End Get
    End Property
End Class
