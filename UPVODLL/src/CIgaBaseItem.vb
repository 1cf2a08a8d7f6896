' Wraps one ПланыНовыеЧасыRow parent and an array of ПланыРазбиенияRow slots, with one slot for
' each unit of the parent's Количество. Every per-slot property takes a 1-based index and reads
' through the default ПланыРазбиения indexer. An out-of-range index, an empty slot, or a deleted
' or detached row gives a neutral value (0, "0", "" or DBNull) instead of an error. The
' constructor sizes the array from Len, and SetNewComisCount later resizes it, deleting surplus
' rows first. Department rows are looked up in the dataset reached through fRUP.
#Region " Intermediate Class "
Public Class CIgaBaseItem

    Private fRUP As CRUP
    Private arrПланыРазбиения As SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow()
    Private oParent As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
    Private fCode As Integer

    Public Sub New(ByVal vRUP As CRUP, _
            ByVal oParent As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow)

        Me.oParent = oParent
        fRUP = vRUP
        ' Len reads oParent, so oParent must be assigned before this line. Len turns a null or
        ' zero Количество into 1, so the array starts with at least one slot.
        ReDim arrПланыРазбиения(0 To Me.Len - 1)

    End Sub

    Public ReadOnly Property Parent() As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow
        Get
            Parent = oParent
        End Get
    End Property

    ''' <summary>
    ''' Reading Len has a side effect: a null or zero Количество is written back to the parent row
    ''' as 1.
    ''' </summary>
    Public ReadOnly Property Len() As Integer
        Get
            If oParent.IsКоличествоNull Then
                oParent.Количество = 1
            End If
            If oParent.Количество = 0 Then
                oParent.Количество = 1
            End If
            Len = oParent.Количество
        End Get
    End Property

    Public ReadOnly Property ArrayLen() As Integer
        Get
            ' Counts the slots actually allocated. This can differ from Len if Количество is
            ' changed without going through SetNewComisCount.
            ArrayLen = arrПланыРазбиения.GetUpperBound(0) + 1
        End Get
    End Property

    'Ísтîяíий óçåë ìàññèâó ïiäãðóï
    Default Public Property ПланыРазбиения(ByVal ind As Integer) As SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow
        Get
            ' Indexes are 1-based: ind 1 maps to element 0. With three slots, ind 0 or ind 4
            ' returns Nothing rather than throwing.
            If Ind - 1 > arrПланыРазбиения.GetUpperBound(0) Or Ind - 1 < arrПланыРазбиения.GetLowerBound(0) Then
                ПланыРазбиения = Nothing
            ElseIf (Not arrПланыРазбиения(ind - 1) Is Nothing AndAlso (arrПланыРазбиения(ind - 1).RowState = DataRowState.Deleted _
                   Or arrПланыРазбиения(ind - 1).RowState = DataRowState.Detached)) Then
                ПланыРазбиения = Nothing
            Else
                ПланыРазбиения = arrПланыРазбиения(ind - 1)
            End If
        End Get
        Set(ByVal value As SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow)
            ' An out-of-range index is ignored silently. Any value is stored as given, including
            ' Nothing.
            If Not (Ind - 1 > arrПланыРазбиения.GetUpperBound(0) Or Ind - 1 < arrПланыРазбиения.GetLowerBound(0)) Then
                arrПланыРазбиения(ind - 1) = value
            End If
        End Set
    End Property

    Public Property Code() As Integer
        Get
            Code = fCode
        End Get
        Set(ByVal Value As Integer)
            fCode = Value
        End Set
    End Property

    Public ReadOnly Property TypeComis() As Integer
        Get
            ' Gives 0 both when there is no parent and when ТипКомиссии is null.
            If oParent Is Nothing Then
                TypeComis = 0
            ElseIf Me.oParent.IsТипКомиссииNull Then
                TypeComis = 0
            Else
                TypeComis = Me.oParent.ТипКомиссии
            End If
        End Get
    End Property

    Public Property Name(ByVal ind As Integer) As String
        Get
            Dim x As SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow = ПланыРазбиения(ind)
            If x Is Nothing Then
                ' A missing or deleted slot yields the string "0", not an empty string.
                Name = CStr(0)
            Else
                Name = x("Наименование").ToString
            End If
        End Get
        Set(ByVal Value As String)
            Dim x As SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow = ПланыРазбиения(ind)
            If Not (x Is Nothing) Then
                x.Наименование = Value
            End If
        End Set
    End Property

    Public ReadOnly Property KafNum(ind As Integer) As Integer
        Get
            ' Falls back to the department's Код when Номер is null. Gives 0 when the slot has no
            ' department.
            Dim k As SOLBEFEN.dsSOLBEFEN.КафедрыRow = Kaf(ind)
            If k Is Nothing Then
                KafNum = 0
            ElseIf k.IsNull("Номер") Then
                KafNum = k.Код
            Else
                KafNum = k.Номер
            End If
        End Get
    End Property

    ' ! ! ! зíà÷éòè íà÷åëî (0) èëè (1) ! ! !
    Public ReadOnly Property KafID(ind As Integer) As Object
        Get
            Dim k = Kaf(ind)
            If k Is Nothing Then
                ' With no department this returns DBNull.Value, while KafNum returns 0 and KafName
                ' returns "".
                Return DBNull.Value
            Else
                Return k.Код
            End If
        End Get
    End Property

    Public ReadOnly Property KafName(ind As Integer) As String
        Get
            Dim k As SOLBEFEN.dsSOLBEFEN.КафедрыRow = Kaf(ind)
            If k Is Nothing Then
                KafName = ""
            Else
                KafName = k.Название
            End If
        End Get
    End Property

    Private Function Kaf(ind As Integer) As SOLBEFEN.dsSOLBEFEN.КафедрыRow
        Dim currPlanDisc = Me.ПланыРазбиения(ind)
        ' Gives Nothing for an empty or deleted slot, or when КодКафедры is null. A typed
        ' FindByКод also gives Nothing when no Кафедры row has that key.
        If currPlanDisc Is Nothing OrElse currPlanDisc.IsКодКафедрыNull Then
            Kaf = Nothing
        Else
            Kaf = fRUP.MyWS.plds.Кафедры.FindByКод(currPlanDisc.КодКафедры)
        End If

    End Function

    Public Property Stud(ByVal ind As Integer) As Integer
        Get
            Dim p As SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow = ПланыРазбиения(ind)
            If p Is Nothing Then
                Stud = 0
            ElseIf p.IsКоличествоСтудентовNull Then
                Stud = 0
            Else
                Stud = p.КоличествоСтудентов
            End If
        End Get
        Set(ByVal Value As Integer)
            Dim p As SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow = ПланыРазбиения(ind)
            If Not (p Is Nothing) Then
                p.КоличествоСтудентов = Value
            End If
        End Set
    End Property

    Public ReadOnly Property HoursOnStud(ByVal ind As Integer) As Single
        Get
            Dim x As SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow = ПланыРазбиения(ind)
            If x Is Nothing Then
                HoursOnStud = 0
            ElseIf x.IsНормативНаСтудNull Then
                HoursOnStud = 0
            Else : HoursOnStud = x.НормативНаСтуд
            End If
        End Get
    End Property

    Public ReadOnly Property Group(ByVal ind As Integer) As Integer
        Get
            Dim p As SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow = ПланыРазбиения(ind)
            If p Is Nothing Then
                Group = 0
            ElseIf p.IsКоличествоГруппNull Then
                Group = 0
            Else
                Group = p.КоличествоГрупп
            End If
        End Get
    End Property


    Public ReadOnly Property HoursOnGr(ByVal ind As Integer) As Single
        Get
            Dim x As SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow = ПланыРазбиения(ind)
            If x Is Nothing Then
                HoursOnGr = 0
            ElseIf x.IsНормативНаПодгрNull Then
                HoursOnGr = 0
            Else : HoursOnGr = x.НормативНаПодгр
            End If
        End Get
    End Property

    Public ReadOnly Property Profile() As Integer
        Get
            If Parent Is Nothing Then
                Profile = 0
            Else
                ' КодООП is read from the ПланыСтроки row whose Код equals the parent's
                ' КодОбъекта.
                Dim pc = fRUP.PlanDS.ПланыСтроки.FindByКод(Parent.КодОбъекта)
                If pc.IsКодООПNull Then
                    Profile = 0
                Else
                    Profile = pc.КодООП
                End If
            End If
        End Get
    End Property

    Public ReadOnly Property Trud(ind As Integer) As Single
        Get
            ' Takes the larger of the per-student and per-group loads, with missing values
            ' counting as 0. For example, 25 students × 0.5 = 12.5 against 2 groups × 4 = 8 gives
            ' 12.5.
            Trud = System.Math.Max(Stud(ind) * HoursOnStud(ind), Group(ind) * HoursOnGr(ind))
        End Get
    End Property

#Region " Iga-style methods "

    Public Sub SetNewComisCount(ByVal newValue As Integer)
        ' The count is written first so that Len, used in the ReDim below, already returns the new
        ' size.
        Me.Parent.Количество = newValue

        If newValue < arrПланыРазбиения.Length Then
            ' Walks from the top slot down to newValue + 1, deleting each row that is still live.
            ' With 4 slots and newValue 2, slots 4 and 3 are deleted. With newValue 0, Len becomes
            ' 1 and the loop also deletes slot 1. That slot is kept, but the indexer then returns
            ' Nothing for it.
            For i As Integer = arrПланыРазбиения.Length To newValue + 1 Step -1
                If Me.ПланыРазбиения(i) IsNot Nothing Then
                    Me.ПланыРазбиения(i).Delete()
                End If
            Next
        End If

        ' Shrinking keeps the first Len elements. Growing adds Nothing slots that stay empty until
        ' set through the indexer.
        ReDim Preserve arrПланыРазбиения(0 To Len - 1)

    End Sub

#End Region

End Class
#End Region
