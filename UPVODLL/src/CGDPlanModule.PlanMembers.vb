' Gives the plan's grid code read access to the state held in fRUP, keeps one string token per
' grid name, and recomputes row indices. Each read-only property forwards to fRUP on every call,
' so it shows fRUP's current value, and fRUP must be set before any of them is read. The index
' methods read fModPlan tables by level number, sorted by Index. They pass each row to
' fModPlan.SetIndexRow inside one BeginDataUpdate/EndDataUpdate pair on the main grid.
Partial Public Class CGDPlanModule

    ' The progress callback (frnMain.StatusProgress) for long grid jobs.
    Public Delegate Sub ProgressUpd(ByVal value As Integer, ByVal text As String, ByVal status As Integer)

    ' The token RemoveHandler_Grid hands out per grid (by grid name); "" when its handlers are on.
    Private fHandlerTokens As New Dictionary(Of String, String)

    Public Property Item(ByVal vGridName As String) As String
        Get
            Dim s As String = Nothing
            ' A grid name with no stored entry reads as "", the same value as a grid whose
            ' handlers are on.
            Return If(fHandlerTokens.TryGetValue(vGridName, s), s, "")
        End Get
        Set(ByVal value As String)
            ' Assigning adds the entry or overwrites it, so a name never holds two tokens.
            fHandlerTokens(vGridName) = value
        End Set
    End Property

    ' The plan's members the row styling (CGDPlanModule.RowCellStyle.vb, .CustomSummary.vb) uses directly.

    Private ReadOnly Property RUP() As CRUP
        Get
            Return fRUP
        End Get
    End Property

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

    Private ReadOnly Property PlanParamRow() As dsSOLBEFEN.ПараметрыПланаRow
        Get
            Return fRUP.PlanParamRow
        End Get
    End Property

    Private ReadOnly Property ModulPlan() As CPlanModule
        Get
            Return fRUP.ModulPlan
        End Get
    End Property

    Private ReadOnly Property Plan() As CPlan
        Get
            Return fRUP.Plan
        End Get
    End Property

    Private ReadOnly Property Settings() As CRupSettings
        Get
            Return fRUP.Settings
        End Get
    End Property

    Private ReadOnly Property OST() As Single
        Get
            Return fRUP.OST
        End Get
    End Property

    Private ReadOnly Property OchF() As Boolean
        Get
            Return fRUP.OchF
        End Get
    End Property

    Private ReadOnly Property EduOO() As Boolean
        Get
            Return fRUP.EduOO
        End Get
    End Property

    Private ReadOnly Property EduDPO() As Boolean
        Get
            Return fRUP.EduDPO
        End Get
    End Property

    Private ReadOnly Property IsWithoutZE() As Boolean
        Get
            Return fRUP.IsWithoutZE
        End Get
    End Property

    Private ReadOnly Property YPrWithTO() As Boolean
        Get
            Return fRUP.YPrWithTO
        End Get
    End Property

    ''' <summary>
    ''' Recomputes the index of every row of the plan, whatever the index view mode.
    ''' </summary>
    Public Sub UpdateIndexForcibly()
        FMainGrid.BeginDataUpdate()
        ' The Finally always reaches EndDataUpdate, so the main grid is not left in update mode if
        ' SetIndexRow throws.
        Try
            ' The rows are visited in Index order so that each index is recomputed after the rows
            ' before it.
            For Each row As DataRow In fModPlan(1).Select("", "Index ASC")
                If row.RowState <> DataRowState.Deleted Then fModPlan.SetIndexRow(row, True, True)
            Next
        Finally
            FMainGrid.EndDataUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the indices of the components of the module row vRow.
    ''' </summary>
    Public Sub UpdateIndexChilds(ByVal vRow As DataRow)
        ' The components sit one level below the row, so a row at LevelNum 2 reads fModPlan(3).
        Dim level As Integer = CInt(vRow("LevelNum")) + 1
        ' With no table at that level, the method returns before BeginDataUpdate, so there is no
        ' update to close.
        If fModPlan(level) Is Nothing Then Exit Sub
        FMainGrid.BeginDataUpdate()
        Try
            ' The filter is built by concatenation, so an ID of 15 gives "IDParent=15".
            For Each row As DataRow In fModPlan(level).Select("IDParent=" & vRow("ID"), "Index ASC")
                fModPlan.SetIndexRow(row, True, True)
            Next
        Finally
            FMainGrid.EndDataUpdate()
        End Try
    End Sub


End Class
