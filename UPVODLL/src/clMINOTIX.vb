' Holds references to the CGD_RUP and CRUP objects passed at construction, and offers lookup
' properties that turn numeric codes into Russian text. NameObj returns the noun for an object
' kind (1 module, 2 discipline, 3 practice) in a grammatical case numbered 1 to 6. TypeObj
' forwards its arguments to NameObj unchanged, and NameCheck maps a check index to a numbered
' check title. Unknown codes give an empty string, and these properties read no instance state.
Imports System.Collections.Generic
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports SOLBEFEN.DB
Imports System.Xml.Serialization
Imports FastReport
Imports FastReport.Utils

Partial Public Class clMINOTIX
    ''' <summary>
    ''' Only the single-argument constructor creates this table, empty. The two-argument constructor
    ''' leaves it Nothing, so code built that way must assign it before use.
    ''' </summary>
    Public tblCheck As DataTable
    Private DRUP As CGD_RUP
    Private fRUP As CRUP
    Public lstFileName As New List(Of String)
    Private lstObjIUPs As New List(Of SortedDictionary(Of Integer, Integer))
    Private lstObjByIndIUPs As New List(Of SortedDictionary(Of Integer, Integer))
    Private lstBlockIUPs As New List(Of SortedDictionary(Of Integer, Integer))
    Private lstCmptIUPs As New List(Of SortedDictionary(Of Integer, Integer))
    Private fImestr As Integer = 1

    ''' <summary>
    ''' Sets DRUP and fRUP but leaves tblCheck unset.
    ''' </summary>
    Public Sub New(ByVal DesRUP As CGD_RUP, vRUP As CRUP)
        DRUP = DesRUP
        fRUP = vRUP
    End Sub
    ''' <summary>
    ''' DRUP stays Nothing when the object is built through this constructor.
    ''' </summary>
    Public Sub New(vRUP As CRUP)
        fRUP = vRUP
        tblCheck = New DataTable()
    End Sub

    ''' <summary>
    ''' Default property, so an instance can be indexed directly as (type, case) to get a
    ''' capitalised Russian noun form.
    ''' </summary>
    ''' <summary>NameObj under the name the department check uses (TypeObj(type, cls.Obj)).</summary>
    Public ReadOnly Property TypeObj(ByVal vTypeObj As Integer, ByVal vCase As Integer) As String
        Get
            Return NameObj(vTypeObj, vCase)
        End Get
    End Property

    Default Public ReadOnly Property NameObj(ByVal vTypeObj As Integer, ByVal vCase As Integer) As String
        Get
            ' Only kinds 1, 2 and 3 match here, and each accepts only cases 1 to 6. For example,
            ' NameObj(3, 2) returns "Практики", while NameObj(4, 1) or NameObj(2, 7) falls through
            ' to the empty string below.
            Select Case vTypeObj
                Case Is = 2
                    Select Case vCase
                        Case 1
                            Return "Дисциплина"
                        Case 2
                            Return "Дисциплины"
                        Case 3
                            Return "Дисциплине"
                        Case 4
                            Return "Дисциплину"
                        Case 5
                            Return "Дисциплиной"
                        Case 6
                            Return "Дисциплине"
                    End Select
                Case Is = 3
                    Select Case vCase
                        Case 1
                            Return "Практика"
                        Case 2
                            Return "Практики"
                        Case 3
                            Return "Практике"
                        Case 4
                            Return "Практику"
                        Case 5
                            Return "Практикой"
                        Case 6
                            Return "Практике"
                    End Select
                Case Is = 1
                    Select Case vCase
                        Case 1
                            Return "Модуль"
                        Case 2
                            Return "Модуля"
                        Case 3
                            Return "Модулю"
                        ' Case 4 repeats case 1 because the accusative of this noun equals its
                        ' nominative.
                        Case 4
                            Return "Модуль"
                        Case 5
                            Return "Модулем"
                        Case 6
                            Return "Модуле"
                    End Select
            End Select
            ' Reached for any kind or case not matched above.
            Return ""
        End Get
    End Property

    Public ReadOnly Property NameCheck(ByVal index As Integer)
        Get
            ' The number in each title does not follow the index. Index 9 gives title 5, index 8
            ' gives title 6, and indices 5, 6 and 7 share title 7. Any other index returns "".
            Select Case index
                Case 1
                    Return "1 Несоотвествие дисциплин/модулей/практик (добавление/переименование/удаление)"
                Case 2
                    Return "2 Несоответствие местоположения дисциплин/модулей/практик"
                Case 3
                    Return "3 Несоответствие формулировок компетенций/индикаторов"
                Case 4
                    Return "4 Несоответствие проф. стандартов"
                Case 9
                    Return "5 Несоответствие сведений титульного листа"
                Case 8
                    Return "6 Несоответствие читаемых дисциплин по выбору"
                Case 5, 6, 7
                    Return "7 Несоответствие по"
            End Select
            Return ""
        End Get
    End Property


End Class
