' Holds teaching work kinds (cVidZan) and the hours recorded against them (cVZH), and cVZHours
' groups an object's hours into a collection keyed by kind ID. cVZHours looks kinds up in its own
' list and creates a cVZH the first time hours are set for a kind it finds there. Hours are stored
' per form: total, interactive, a third form, distance and preparation. Reading with codes
' 1000–1005 sums over the hours collection with different inclusion rules, and any other code
' reads one kind directly.
Imports System.Data.SqlClient

''' <summary>
''' Describes one work kind: its ID and type, its name and abbreviation, and flags that decide which
''' hour totals and hour forms it takes part in.
''' </summary>
Public Class cVidZan

    ''' <summary>
    ''' Work kinds with a fixed code: midH is the hours column that takes the remainder of the total
    ''' ("Часов"), ALL the total hours of an object.
    ''' </summary>
    Public Enum cVZType
        ''' <summary>
        ''' cVZH.Hours keeps negative values only for this ID, even when negatives are otherwise
        ''' disallowed.
        ''' </summary>
        midH = 107
        ''' <summary>
        ''' Same value as the cVZHours.VZhours code that sums every kind except 1004.
        ''' </summary>
        ALL = 1000
    End Enum

    Dim i_ID As Integer = 0
    Dim iType_ID As Integer = 0
    Dim s_name As String = ""
    Dim s_abbr As String = ""
    Dim b_aud As Boolean = True
    Dim b_inter As Boolean = False
    Dim b_disth As Boolean = False
    Dim b_prpreparing As Boolean = False
    Dim b_inAudN As Boolean = True
    ''' <summary>
    ''' The constructor does not set this flag, so it stays True until the InMaxN setter changes it.
    ''' </summary>
    Dim b_inMaxN As Boolean = True
    Dim s_attrH As String = ""

    Public Sub New(ByVal iID As Integer, ByVal iTypeID As Integer, ByVal sName As String, ByVal sAbbr As String, ByVal bIsAud As Boolean, _
                   ByVal bInAudN As Boolean, ByVal sAttrH As String, ByVal bInter As Boolean, ByVal bDist As Boolean, ByVal bPrPreparing As Boolean)
        i_ID = iID
        iType_ID = iTypeID
        s_name = sName
        s_abbr = sAbbr
        b_aud = bIsAud
        ' The inter and distance flags are forced to False for kind 108 when GetIndividualNumber
        ' returns "3498". In every other case they keep the passed value.
        b_inter = bInter And ((iID <> 108) Or (GetIndividualNumber() <> "3498"))
        b_disth = bDist And ((iID <> 108) Or (GetIndividualNumber() <> "3498"))
        b_prpreparing = bPrPreparing
        b_inAudN = bInAudN
        s_attrH = ""
        ' Only characters matching а-я, А-Я, a-z or A-Z are kept, so an input like "Зач." becomes
        ' "Зач".
        For i As Integer = 1 To sAttrH.Length
            If Mid(sAttrH, i, 1) Like "[а-яА-Яa-zA-Z]" Then
                s_attrH &= Mid(sAttrH, i, 1)
            End If
        Next
        ' This runs after the filter, so kind 108 always gets "Экз" whatever sAttrH was.
        If iID = 108 Then
            s_attrH = "Экз"
        End If
    End Sub

    Public ReadOnly Property ID() As Integer
        Get
            Return i_ID
        End Get
    End Property

    Public Property TypeID() As Integer
        Get
            Return iType_ID
        End Get
        Set(ByVal value As Integer)
            iType_ID = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return s_name
        End Get
        Set(ByVal value As String)
            s_name = value
        End Set
    End Property

    Public Property Abbr() As String
        Get
            Return s_abbr
        End Get
        Set(ByVal value As String)
            s_abbr = value
        End Set
    End Property

    Public Property IsAud() As Boolean
        Get
            Return b_aud
        End Get
        Set(ByVal value As Boolean)
            b_aud = value
        End Set
    End Property

    Public Property HasInter() As Boolean
        Get
            Return b_inter
        End Get
        Set(ByVal value As Boolean)
            b_inter = value
        End Set
    End Property

    Public Property HasDistH() As Boolean
        Get
            Return b_disth
        End Get
        Set(ByVal value As Boolean)
            b_disth = value
        End Set
    End Property

    Public Property HasPrPreparing() As Boolean
        Get
            Return b_prpreparing
        End Get
        Set(ByVal value As Boolean)
            b_prpreparing = value
        End Set
    End Property


    Public Property InAudN() As Boolean
        Get
            Return b_inAudN
        End Get
        Set(ByVal value As Boolean)
            b_inAudN = value
        End Set
    End Property

    Public Property InMaxN() As Boolean
        Get
            Return b_inMaxN
        End Get
        Set(ByVal value As Boolean)
            b_inMaxN = value
        End Set
    End Property

    Public Property AttrH() As String
        Get
            Return s_attrH
        End Get
        Set(ByVal value As String)
            s_attrH = value
        End Set
    End Property

End Class

''' <summary>
''' Hours of one work kind, one value per form. The ID is copied from the kind when the object is
''' built.
''' </summary>
Public Class cVZH

    Dim i_ID As Integer = 0
    Dim o_VZ As cVidZan = Nothing
    Dim f_hoursnew As Single = 0
    Dim f_hours As Single = 0
    Dim f_int_hours As Single = 0
    Dim f_pj_hours As Single = 0
    Dim f_dist_hours As Single = 0
    Dim f_prpreparing_hours As Single = 0

    Public Sub New(ByRef oVZ As cVidZan)
        i_ID = oVZ.ID
        o_VZ = oVZ
    End Sub

    Public ReadOnly Property ID() As Integer
        Get
            Return i_ID
        End Get
    End Property

    Public ReadOnly Property parentVZ() As cVidZan
        Get
            Return o_VZ
        End Get

    End Property

    ''' <summary>
    ''' hForm picks the form: 1 total, 2 interactive, 3 the third form, 4 distance, 5 preparation.
    ''' The getter ignores check and allow_negative and returns 0 for any other hForm. The setter
    ''' silently drops values for other hForm values.
    ''' </summary>
    Public Property Hours(ByVal hForm As Integer, ByVal check As Boolean, ByVal allow_negative As Boolean) As Single
        Get
            Select Case hForm
                Case 1 ' общие часы (нагрузка)
                    Return f_hours
                Case 2 ' из них интерактивные
                    Return f_int_hours
                Case 3 ' час.часы
                    Return f_pj_hours
                Case 4 ' дистанционно
                    Return f_dist_hours
                Case 5 ' подготовка к учебным занятиям
                    Return f_prpreparing_hours
            End Select
        End Get
        Set(ByVal value As Single)
            ' Without allow_negative, a negative value is set to 0 except on kind 107. For
            ' example, -5 written to kind 101 stores 0.
            If (allow_negative = False) And (ID <> 107) And value < 0 Then
                value = 0
            End If

            Select Case hForm
                Case 1
                    f_hours = value
                    If check = True Then
                        ' Lowering the total trims only the interactive hours. With interactive
                        ' 10, setting the total to 6 trims it to 6, but setting the total to 0
                        ' leaves it at 10. Distance and preparation hours are not trimmed here.
                        If f_int_hours > f_hours And f_hours > 0 Then f_int_hours = f_hours
                    End If
                Case 2
                    If check = True Then
                        ' The cap uses the total already stored, so the total should be set before
                        ' its parts. With a total of 6, writing 8 stores 6.
                        If value > f_hours Then value = f_hours
                    End If
                    f_int_hours = value
                Case 4
                    If check = True Then
                        If value > f_hours Then value = f_hours
                    End If
                    f_dist_hours = value
                Case 5
                    If check = True Then
                        If value > f_hours Then value = f_hours
                    End If
                    f_prpreparing_hours = value
                ' The third form is never capped by the total.
                Case 3
                    f_pj_hours = value
            End Select
        End Set
    End Property
End Class

''' <summary>
''' Hours of all work kinds for one parent object. VZHcoll holds the cVZH entries, keyed by ID as
''' text, and VZcoll holds the cVidZan kinds allowed for new entries.
''' </summary>
Public Class cVZHours

    Dim VZHcoll As New Collection
    Dim VZcoll As Collection = Nothing
    Dim oParent As Object = Nothing
    Dim b_allow_negative As Boolean = False

    Public Sub New(ByRef parent_object As Object, Optional ByVal allow_negative As Boolean = False)
        If (TypeOf (parent_object) Is cDiscImestr) Then
            VZcoll = New Collection()
        ElseIf (TypeOf (parent_object) Is cDiscCourse) Then
            VZcoll = New Collection()
        Else
            VZcoll = New Collection()
        End If
        oParent = parent_object
        b_allow_negative = allow_negative
    End Sub

    ''' <summary>
    ''' This constructor keeps the given kind list and leaves Parent as Nothing and negatives
    ''' disallowed.
    ''' </summary>
    Public Sub New(ByVal collVZ As Collection)
        VZcoll = collVZ
    End Sub

    Public ReadOnly Property Parent() As Object
        Get
            Return oParent
        End Get
    End Property

    Public ReadOnly Property AllowNegative() As Boolean
        Get
            Return b_allow_negative
        End Get
    End Property

    ''' <summary>
    ''' Returns the hours collection (cVZH entries), not the kind list.
    ''' </summary>
    Public ReadOnly Property CollVZ() As Collection
        Get
            Return VZHcoll
        End Get
    End Property

    ''' <summary>
    ''' Linear search by ID. Returns Nothing when the kind has no hours yet.
    ''' </summary>
    Public ReadOnly Property GetVZH_item(ByVal VZtype As Integer) As cVZH
        Get
            For Each oVZ As cVZH In VZHcoll
                If oVZ.ID = VZtype Then Return oVZ
            Next
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property GetVZ_item(ByVal VZtype As Integer) As cVidZan
        Get
            For Each oVZ As cVidZan In VZcoll
                If oVZ.ID = VZtype Then Return oVZ
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Codes 1001–1005 and 1000 are totals; any other code is read as a kind ID. The check flag
    ''' passed to Hours does not affect reading.
    ''' </summary>
    Public Property VZhours(ByVal hType As Integer, ByVal hForm As Integer) As Single
        Get
            Dim result As Single = 0
            Select Case hType
                Case 1002 'аудиторная нагрузка
                    For Each oVZH As cVZH In VZHcoll
                        If (oVZH.parentVZ IsNot Nothing) AndAlso oVZH.parentVZ.IsAud Then
                            result += oVZH.Hours(hForm, True, b_allow_negative)
                        End If
                    Next
                    Return result
                Case 1003 'аудиторная нагрузка в объеме ФН
                    For Each oVZH As cVZH In VZHcoll
                        If (oVZH.parentVZ IsNot Nothing) AndAlso (oVZH.parentVZ.IsAud And oVZH.parentVZ.InAudN) Then
                            result += oVZH.Hours(hForm, True, b_allow_negative)
                        End If
                    Next
                    Return result
                Case 1001 'общая нагрузка
                    For Each oVZH As cVZH In VZHcoll
                        ' Code 1001 leaves out kinds 108 and 1004. With 101 = 20, 108 = 10 and
                        ' 1004 = 4, it gives 20, code 1000 gives 30 and code 1005 gives 34.
                        If (oVZH.ID <> 108) And (oVZH.ID <> 1004) Then
                            result += oVZH.Hours(hForm, True, b_allow_negative)
                        End If
                    Next
                    Return result
                Case 1000, 1005 'всего часов, общая с использованием часов на согласование.перезачтено
                    For Each oVZH As cVZH In VZHcoll
                        ' For 1005 the condition is always true, so every entry counts. For 1000
                        ' only kind 1004 is skipped.
                        If (hType <> 1000) Or (oVZH.ID <> 1004) Then
                            result += oVZH.Hours(hForm, True, b_allow_negative)
                        End If
                    Next
                    Return result


                ' A kind with no entry reads as 0 rather than Nothing.
                Case Else 'Если число задано явно
                    Dim voVZH As cVZH = Me.GetVZH_item(hType)
                    If Not (voVZH Is Nothing) Then
                        Return voVZH.Hours(hForm, True, b_allow_negative)
                    Else
                        Return 0
                    End If
            End Select

        End Get
        Set(ByVal value As Single)
            ' Writing goes to a single kind. When no entry exists, one is created only if the kind
            ' is in VZcoll, or if the code is 1004. Otherwise the value is dropped without an
            ' error.
            Dim voVZH As cVZH = Me.GetVZH_item(hType)
            If Not (voVZH Is Nothing) Then
                voVZH.Hours(hForm, True, b_allow_negative) = value
            Else
                Dim oVZ As cVidZan = Me.GetVZ_item(hType)
                If (oVZ Is Nothing) Then
                    If hType = 1004 Then ' если "перезачтено" не включено в список видов занятий - включаем по умолчанию
                        oVZ = Main.PerezachtenoVZ
                    Else
                        Exit Property
                    End If
                End If

                voVZH = New cVZH(oVZ)
                voVZH.Hours(hForm, True, b_allow_negative) = value
                ' The integer ID becomes the text key that Clean uses to remove the entry. The
                ' lookup above stops a second entry with the same key from being added.
                VZHcoll.Add(voVZH, voVZH.ID)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Removes entries whose kind is no longer in VZcoll, but always keeps kind 1004, which may
    ''' have been added from Main.PerezachtenoVZ.
    ''' </summary>
    Public Sub Clean()
        For Each oVZH As cVZH In VZHcoll
            If (oVZH.ID <> 1004) AndAlso Me.GetVZ_item(oVZH.ID) Is Nothing Then VZHcoll.Remove(oVZH.ID.ToString)
        Next
    End Sub

End Class
