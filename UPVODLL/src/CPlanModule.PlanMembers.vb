Partial Public Class CPlanModule

    ' The plan's own members that CreateGYP_IUP (CPlanModule.CreateGYP.vb) uses directly.

    Private ReadOnly Property PlanDS() As dsSOLBEFEN
        Get
            Return fRUP.PlanDS
        End Get
    End Property

    Private ReadOnly Property MyPlanRow() As dsSOLBEFEN.ПланыRow
        Get
            Return fRUP.MyPlanRow
        End Get
    End Property

    Private ReadOnly Property GYP() As CGYP
        Get
            Return fRUP.GYP
        End Get
    End Property

    Private ReadOnly Property IsNewGYP() As Boolean
        Get
            Return fRUP.IsNewGYP
        End Get
    End Property

    Private Property needToUpdateGYP() As Boolean
        Get
            Return fRUP.needToUpdateGYP
        End Get
        Set(ByVal value As Boolean)
            fRUP.needToUpdateGYP = value
        End Set
    End Property

    Private Sub Read_GYP_DS()
        fRUP.Read_GYP_DS()
    End Sub

    Private Sub ConvertToCalendarGYP(Optional ByVal isNewGYP As Boolean = False, Optional ByVal isFirstConvert As Boolean = False)
        fRUP.ConvertToCalendarGYP(isNewGYP, isFirstConvert)
    End Sub

    Public Function GetPlanCWE_Sum(ByVal C As Integer, ByVal I As Integer, Optional ByVal vTypePr As Integer = 0, Optional ByVal vIDProfil As Integer = 0) As Integer
        Return PlanCWE_Sum(C, I, vTypePr, vIDProfil)
    End Function


    ''' <summary>
    ''' The share PercentVarSPObyPP/PercentVarSPObyOP computes: compulsory or variable part, by the
    ''' maximum load (VarMax*) or by classroom hours (VarAud*).
    ''' </summary>
    Public Enum Percent_type
        var_max_base = 1
        var_max_var = 2
        aud_base = 3
        aud_var = 4
    End Enum

    ''' <summary>
    ''' Share of lectures in classroom hours, as PersentLect(HLec, HAud).
    ''' </summary>
    Public Function PersentLectVsAud(ByRef HLec As Decimal, ByRef HAud As Decimal) As Decimal
        Return PersentLect(HLec, HAud)
    End Function


End Class
