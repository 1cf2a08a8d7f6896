Partial Public Class CRUP

    ''' <summary>
    ''' Values of TypeWorkIndicator (ПараметрыПлана.ProfStdMode) as Constants.TypeWorkIndicator:
    ''' disciplines tied to competencies, or to competencies after their indicators.
    ''' </summary>
    Public Enum TypeWorksIndicator
        Competence = 0
        Indicator = 1
    End Enum

    ''' <summary>
    ''' Facts about the plan from the register of programmes.
    ''' </summary>
    Public Class CReestr
        ''' <summary>The programme is taught without a curriculum: its sheet is an explanatory note.</summary>
        Public eduWithoutPlan As Boolean = False
    End Class

    Private fReestr As New CReestr

    Public ReadOnly Property reestr As CReestr
        Get
            Return fReestr
        End Get
    End Property

    ''' <summary>
    ''' The value of column vColumn in the row of vTable whose primary key is vCode; "" when the code
    ''' is null or not found.
    ''' </summary>
    Public Shared Function GetItByCode(ByVal vCode As Object, ByVal vTable As DataTable, ByVal vColumn As String) As Object
        If vCode Is Nothing OrElse IsDBNull(vCode) OrElse vTable Is Nothing Then Return ""
        Dim r As DataRow = vTable.Rows.Find(vCode)
        If r Is Nothing OrElse r.IsNull(vColumn) Then Return ""
        Return r(vColumn)
    End Function

End Class
