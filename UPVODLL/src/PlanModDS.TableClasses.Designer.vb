Option Strict Off
Option Explicit On

' The PlanModDS tables the generated parts above name: each keeps the key columns its relations use.
Partial Public Class PlanModDS

    Public Delegate Sub tblBlockRowChangeEventHandler(ByVal sender As Object, ByVal e As tblBlockRowChangeEvent)

    Partial Public Class tblBlockDataTable

        Friend Sub InitVars()
            Me.columnIDBlock = MyBase.Columns("IDBlock")
            Me.columnIndex = MyBase.Columns("Index")
            Me.columnName = MyBase.Columns("Name")
            Me.columnZETmin = MyBase.Columns("ZETmin")
            Me.columnZETmax = MyBase.Columns("ZETmax")
        End Sub

        Private Sub InitClass()
            Me.columnIDBlock = New Global.System.Data.DataColumn("IDBlock", GetType(Integer))
            MyBase.Columns.Add(Me.columnIDBlock)
            Me.columnIndex = New Global.System.Data.DataColumn("Index", GetType(String))
            MyBase.Columns.Add(Me.columnIndex)
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String))
            MyBase.Columns.Add(Me.columnName)
            Me.columnZETmin = New Global.System.Data.DataColumn("ZETmin", GetType(Decimal))
            MyBase.Columns.Add(Me.columnZETmin)
            Me.columnZETmax = New Global.System.Data.DataColumn("ZETmax", GetType(Decimal))
            MyBase.Columns.Add(Me.columnZETmax)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnIDBlock}, True))
        End Sub

        Public Function NewtblBlockRow() As tblBlockRow
            Return CType(Me.NewRow, tblBlockRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblBlockRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblBlockRow)
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblBlockDataTable()
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent tblBlockRowChanged(Me, New tblBlockRowChangeEvent(CType(e.Row, tblBlockRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tblBlockRowChanging(Me, New tblBlockRowChangeEvent(CType(e.Row, tblBlockRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent tblBlockRowDeleted(Me, New tblBlockRowChangeEvent(CType(e.Row, tblBlockRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent tblBlockRowDeleting(Me, New tblBlockRowChangeEvent(CType(e.Row, tblBlockRow), e.Action))
        End Sub

    End Class

    Partial Public Class tblBlockRow
        Inherits Global.System.Data.DataRow

        Private tabletblBlock As tblBlockDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblBlock = CType(Me.Table, tblBlockDataTable)
        End Sub

        Public Property IDBlock() As Integer
            Get
                Return CType(Me(Me.tabletblBlock.IDBlockColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.tabletblBlock.IDBlockColumn) = value
            End Set
        End Property

        Public Property Index() As String
            Get
                Return If(Me.IsNull(Me.tabletblBlock.IndexColumn), "", CType(Me(Me.tabletblBlock.IndexColumn), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblBlock.IndexColumn) = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return If(Me.IsNull(Me.tabletblBlock.NameColumn), "", CType(Me(Me.tabletblBlock.NameColumn), String))
            End Get
            Set(ByVal value As String)
                Me(Me.tabletblBlock.NameColumn) = value
            End Set
        End Property

        Public Property ZETmin() As Decimal
            Get
                Return If(Me.IsNull(Me.tabletblBlock.ZETminColumn), 0D, CType(Me(Me.tabletblBlock.ZETminColumn), Decimal))
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tabletblBlock.ZETminColumn) = value
            End Set
        End Property

        Public Property ZETmax() As Decimal
            Get
                Return If(Me.IsNull(Me.tabletblBlock.ZETmaxColumn), 0D, CType(Me(Me.tabletblBlock.ZETmaxColumn), Decimal))
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tabletblBlock.ZETmaxColumn) = value
            End Set
        End Property

    End Class

    Public Class tblBlockRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblBlockRow
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblBlockRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblBlockRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    <Global.System.Serializable()>
    Partial Public Class tblModuleDataTable
        Inherits Global.System.Data.DataTable

        Private columnID As Global.System.Data.DataColumn
        Private columnIDParent As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New("tblModule")
            Me.InitClass()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblModuleDataTable()
        End Function

        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property

        Public ReadOnly Property IDParentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIDParent
            End Get
        End Property

        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnIDParent = MyBase.Columns("IDParent")
        End Sub

        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer))
            MyBase.Columns.Add(Me.columnID)
            Me.columnIDParent = New Global.System.Data.DataColumn("IDParent", GetType(Integer))
            MyBase.Columns.Add(Me.columnIDParent)
        End Sub

    End Class

    <Global.System.Serializable()>
    Partial Public Class tblDiscsDataTable
        Inherits Global.System.Data.DataTable

        Private columnID As Global.System.Data.DataColumn
        Private columnIDParent As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New("tblDiscs")
            Me.InitClass()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblDiscsDataTable()
        End Function

        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property

        Public ReadOnly Property IDParentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIDParent
            End Get
        End Property

        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnIDParent = MyBase.Columns("IDParent")
        End Sub

        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer))
            MyBase.Columns.Add(Me.columnID)
            Me.columnIDParent = New Global.System.Data.DataColumn("IDParent", GetType(Integer))
            MyBase.Columns.Add(Me.columnIDParent)
        End Sub

    End Class

    <Global.System.Serializable()>
    Partial Public Class tblInfoHoursDataTable
        Inherits Global.System.Data.DataTable

        Private columnIDObj As Global.System.Data.DataColumn
        Private columnIdVZ As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New("tblInfoHours")
            Me.InitClass()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblInfoHoursDataTable()
        End Function

        Public ReadOnly Property IDObjColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIDObj
            End Get
        End Property

        Public ReadOnly Property IdVZColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIdVZ
            End Get
        End Property

        Friend Sub InitVars()
            Me.columnIDObj = MyBase.Columns("IDObj")
            Me.columnIdVZ = MyBase.Columns("IdVZ")
        End Sub

        Private Sub InitClass()
            Me.columnIDObj = New Global.System.Data.DataColumn("IDObj", GetType(Integer))
            MyBase.Columns.Add(Me.columnIDObj)
            Me.columnIdVZ = New Global.System.Data.DataColumn("IdVZ", GetType(Integer))
            MyBase.Columns.Add(Me.columnIdVZ)
        End Sub

    End Class

    <Global.System.Serializable()>
    Partial Public Class tblVZDataTable
        Inherits Global.System.Data.DataTable

        Private columnIdVZ As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New("tblVZ")
            Me.InitClass()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblVZDataTable()
        End Function

        Public ReadOnly Property IdVZColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIdVZ
            End Get
        End Property

        Friend Sub InitVars()
            Me.columnIdVZ = MyBase.Columns("IdVZ")
        End Sub

        Private Sub InitClass()
            Me.columnIdVZ = New Global.System.Data.DataColumn("IdVZ", GetType(Integer))
            MyBase.Columns.Add(Me.columnIdVZ)
        End Sub

    End Class

    <Global.System.Serializable()>
    Partial Public Class tblControlDataTable
        Inherits Global.System.Data.DataTable

        Private columnIdControl As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New("tblControl")
            Me.InitClass()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblControlDataTable()
        End Function

        Public ReadOnly Property IdControlColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIdControl
            End Get
        End Property

        Friend Sub InitVars()
            Me.columnIdControl = MyBase.Columns("IdControl")
        End Sub

        Private Sub InitClass()
            Me.columnIdControl = New Global.System.Data.DataColumn("IdControl", GetType(Integer))
            MyBase.Columns.Add(Me.columnIdControl)
        End Sub

    End Class

    <Global.System.Serializable()>
    Partial Public Class tblInfoControlsDataTable
        Inherits Global.System.Data.DataTable

        Private columnIDObj As Global.System.Data.DataColumn
        Private columnIdControl As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New("tblInfoControls")
            Me.InitClass()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblInfoControlsDataTable()
        End Function

        Public ReadOnly Property IDObjColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIDObj
            End Get
        End Property

        Public ReadOnly Property IdControlColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIdControl
            End Get
        End Property

        Friend Sub InitVars()
            Me.columnIDObj = MyBase.Columns("IDObj")
            Me.columnIdControl = MyBase.Columns("IdControl")
        End Sub

        Private Sub InitClass()
            Me.columnIDObj = New Global.System.Data.DataColumn("IDObj", GetType(Integer))
            MyBase.Columns.Add(Me.columnIDObj)
            Me.columnIdControl = New Global.System.Data.DataColumn("IdControl", GetType(Integer))
            MyBase.Columns.Add(Me.columnIdControl)
        End Sub

    End Class

    <Global.System.Serializable()>
    Partial Public Class tblInfoZETDataTable
        Inherits Global.System.Data.DataTable

        Private columnIDObj As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New("tblInfoZET")
            Me.InitClass()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblInfoZETDataTable()
        End Function

        Public ReadOnly Property IDObjColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIDObj
            End Get
        End Property

        Friend Sub InitVars()
            Me.columnIDObj = MyBase.Columns("IDObj")
        End Sub

        Private Sub InitClass()
            Me.columnIDObj = New Global.System.Data.DataColumn("IDObj", GetType(Integer))
            MyBase.Columns.Add(Me.columnIDObj)
        End Sub

    End Class

    <Global.System.Serializable()>
    Partial Public Class tblObjectDataTable
        Inherits Global.System.Data.DataTable

        Private columnID As Global.System.Data.DataColumn
        Private columnIDBlock As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New("tblObject")
            Me.InitClass()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblObjectDataTable()
        End Function

        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property

        Public ReadOnly Property IDBlockColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIDBlock
            End Get
        End Property

        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnIDBlock = MyBase.Columns("IDBlock")
        End Sub

        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer))
            MyBase.Columns.Add(Me.columnID)
            Me.columnIDBlock = New Global.System.Data.DataColumn("IDBlock", GetType(Integer))
            MyBase.Columns.Add(Me.columnIDBlock)
        End Sub

    End Class

    <Global.System.Serializable()>
    Partial Public Class tblInfoCmptDataTable
        Inherits Global.System.Data.DataTable

        Private columnIDObj As Global.System.Data.DataColumn
        Private columnIdCmpt As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New("tblInfoCmpt")
            Me.InitClass()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblInfoCmptDataTable()
        End Function

        Public ReadOnly Property IDObjColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIDObj
            End Get
        End Property

        Public ReadOnly Property IdCmptColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIdCmpt
            End Get
        End Property

        Friend Sub InitVars()
            Me.columnIDObj = MyBase.Columns("IDObj")
            Me.columnIdCmpt = MyBase.Columns("IdCmpt")
        End Sub

        Private Sub InitClass()
            Me.columnIDObj = New Global.System.Data.DataColumn("IDObj", GetType(Integer))
            MyBase.Columns.Add(Me.columnIDObj)
            Me.columnIdCmpt = New Global.System.Data.DataColumn("IdCmpt", GetType(Integer))
            MyBase.Columns.Add(Me.columnIdCmpt)
        End Sub

    End Class

    <Global.System.Serializable()>
    Partial Public Class tblCompetenceDataTable
        Inherits Global.System.Data.DataTable

        Private columnID As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New("tblCompetence")
            Me.InitClass()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblCompetenceDataTable()
        End Function

        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property

        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
        End Sub

        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer))
            MyBase.Columns.Add(Me.columnID)
        End Sub

    End Class

    <Global.System.Serializable()>
    Partial Public Class tblPracticeDataTable
        Inherits Global.System.Data.DataTable

        Private columnID As Global.System.Data.DataColumn
        Private columnIDParent As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New("tblPractice")
            Me.InitClass()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblPracticeDataTable()
        End Function

        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property

        Public ReadOnly Property IDParentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIDParent
            End Get
        End Property

        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnIDParent = MyBase.Columns("IDParent")
        End Sub

        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer))
            MyBase.Columns.Add(Me.columnID)
            Me.columnIDParent = New Global.System.Data.DataColumn("IDParent", GetType(Integer))
            MyBase.Columns.Add(Me.columnIDParent)
        End Sub

    End Class

    <Global.System.Serializable()>
    Partial Public Class tblInfoWDDataTable
        Inherits Global.System.Data.DataTable

        Private columnIDObj As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New("tblInfoWD")
            Me.InitClass()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New(table.TableName)
            Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblInfoWDDataTable()
        End Function

        Public ReadOnly Property IDObjColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIDObj
            End Get
        End Property

        Friend Sub InitVars()
            Me.columnIDObj = MyBase.Columns("IDObj")
        End Sub

        Private Sub InitClass()
            Me.columnIDObj = New Global.System.Data.DataColumn("IDObj", GetType(Integer))
            MyBase.Columns.Add(Me.columnIDObj)
        End Sub

    End Class

End Class
