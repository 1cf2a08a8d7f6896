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

    ' Members of the plan's module, schedule and work kinds that CRUP pieces call directly.

    Public Function ZETFullItog(Optional ByVal C As Integer = 0, Optional ByVal Im As Integer = 0, Optional ByVal isPereatt As Boolean = False, Optional ByVal isET As Boolean = False) As Decimal
        Return ModulPlan.ZETFullItog(C, Im, isPereatt, isET)
    End Function

    Public Function ZETBlockItog(ByVal vIDBlock As Long, Optional ByVal C As Integer = 0, Optional ByVal Im As Integer = 0, Optional ByVal isPereatt As Boolean = False, Optional ByVal isET As Boolean = False) As Decimal
        Return ModulPlan.ZETBlockItog(vIDBlock, C, Im, isPereatt, isET)
    End Function

    Public ReadOnly Property ColumnsVZColl() As Collection
        Get
            Return ModulPlan.ColumnsVZColl
        End Get
    End Property

    Public ReadOnly Property CollVZ() As Collection
        Get
            Return Plan.CollVZ
        End Get
    End Property

    Public ReadOnly Property CollVZInSes() As cVidZan()
        Get
            Return Plan.CollVZInSes
        End Get
    End Property

    Public ReadOnly Property GetVZ(ByVal VZtype As Integer) As cVidZan
        Get
            Return Plan.GetVZ(VZtype)
        End Get
    End Property

    ''' <summary>
    ''' The term of study for the OPOP texts, as SrokForOPOP with month names in full.
    ''' </summary>
    Private Function SrokNiceVELVALIO(ByVal vSrokYears As Integer, ByVal vSrokMonth As Integer) As String
        Return SrokForOPOP(vSrokYears, vSrokMonth, Nothing, True)
    End Function

    ''' <summary>
    ''' Table cells of the OPOP templates take the KSU cell style.
    ''' </summary>
    Private Sub OpCellVELVALIO(ByRef cell As FastReport.Table.TableCell)
        OpCellKSU(cell)
    End Sub


    ''' <summary>
    ''' How attestation of SPO 3++ plans is counted (Settings.SPOPAttMode): 0 in classroom hours,
    ''' otherwise by the schedule's weeks (CPlanModule.HoursFullItogEx).
    ''' </summary>
    Public Enum PAttModeEnumSPO3pp
        Auditor = 0
        Weeks = 1
    End Enum


End Class
