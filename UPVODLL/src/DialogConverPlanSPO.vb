Public Class DialogConverPlanSPO

    ''' <summary>
    ''' Inverse of chkPAttMode: True means interim assessment hours are detailed.
    ''' </summary>
    Public ReadOnly Property AllowPAtt As Object
        Get
            Return Not chkPAttMode.Checked
        End Get
    End Property

    Public Sub New()

        ' Этот вызов является обязательным для конструктора форм Windows.
        InitializeComponent()

    End Sub

End Class
