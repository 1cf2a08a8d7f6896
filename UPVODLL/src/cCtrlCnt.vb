''' <summary>
''' Pairs one cCtrl with two counts, chosen by a form selector, and keeps each count between 0 and
''' the parent's Max.
''' </summary>
Public Class cCtrlCnt
    Private i_ID As Integer = 0
    Private o_CC As cCtrl = Nothing
    Private i_count As Integer = 0
    Private i_p_count As Integer = 0

    Public Sub New(ByRef oCC As cCtrl)
        i_ID = oCC.ID
        o_CC = oCC
    End Sub

    Public ReadOnly Property ID() As Integer
        Get
            Return i_ID
        End Get
    End Property

    Public ReadOnly Property parentCtrl() As cCtrl
        Get
            Return o_CC
        End Get
    End Property

    ''' <summary>
    ''' As the default property, it can be used as x(1, False). ctrlForm 1 selects the first count
    ''' and 2 the second; any other selector reads 0 and writes nothing. The setter clamps first, so
    ''' with Max 4, storing 7 keeps 4 and storing -1 keeps 0. Fractions are rounded into the Integer
    ''' fields.
    ''' </summary>
    Default Public Property Count(ByVal ctrlForm As Integer, ByVal check As Boolean) As Single
        Get
            Select Case ctrlForm
                Case 1
                    Return i_count
                Case 2
                    Return i_p_count
            End Select
        End Get
        Set(ByVal Value As Single)
            If Value < 0 Then Value = 0
            If Value > o_CC.Max Then Value = o_CC.Max
            Select Case ctrlForm
                Case 1
                    i_count = Value
                Case 2
                    i_p_count = Value
            End Select
        End Set
    End Property
End Class
