Option Strict Off
Option Explicit On

Partial Public Class PlanModDS
    Inherits Global.System.Data.DataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "PlanModDS"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/PlanModDS.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tabletblBlock = New tblBlockDataTable()
        MyBase.Tables.Add(Me.tabletblBlock)
        Me.tabletblModule = New tblModuleDataTable()
        MyBase.Tables.Add(Me.tabletblModule)
        Me.tabletblDiscs = New tblDiscsDataTable()
        MyBase.Tables.Add(Me.tabletblDiscs)
        Me.tabletblInfoHours = New tblInfoHoursDataTable()
        MyBase.Tables.Add(Me.tabletblInfoHours)
        Me.tabletblVZ = New tblVZDataTable()
        MyBase.Tables.Add(Me.tabletblVZ)
        Me.tabletblControl = New tblControlDataTable()
        MyBase.Tables.Add(Me.tabletblControl)
        Me.tabletblInfoControls = New tblInfoControlsDataTable()
        MyBase.Tables.Add(Me.tabletblInfoControls)
        Me.tabletblInfoZET = New tblInfoZETDataTable()
        MyBase.Tables.Add(Me.tabletblInfoZET)
        Me.tabletblObject = New tblObjectDataTable()
        MyBase.Tables.Add(Me.tabletblObject)
        Me.tabletblInfoCmpt = New tblInfoCmptDataTable()
        MyBase.Tables.Add(Me.tabletblInfoCmpt)
        Me.tabletblCompetence = New tblCompetenceDataTable()
        MyBase.Tables.Add(Me.tabletblCompetence)
        Me.tabletblPractice = New tblPracticeDataTable()
        MyBase.Tables.Add(Me.tabletblPractice)
        Me.tabletblInfoWD = New tblInfoWDDataTable()
        MyBase.Tables.Add(Me.tabletblInfoWD)
        Dim fkc As Global.System.Data.ForeignKeyConstraint
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_tblObject_tblModule1", New Global.System.Data.DataColumn() {Me.tabletblObject.IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblModule.IDParentColumn})
        Me.tabletblModule.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_tblObject_tblModule", New Global.System.Data.DataColumn() {Me.tabletblObject.IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblModule.IDColumn})
        Me.tabletblModule.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_tblObject_tblDiscs1", New Global.System.Data.DataColumn() {Me.tabletblObject.IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblDiscs.IDParentColumn})
        Me.tabletblDiscs.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_tblObject_tblDiscs", New Global.System.Data.DataColumn() {Me.tabletblObject.IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblDiscs.IDColumn})
        Me.tabletblDiscs.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_tblObject_tblInfoHours", New Global.System.Data.DataColumn() {Me.tabletblObject.IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblInfoHours.IDObjColumn})
        Me.tabletblInfoHours.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_tblVZ_tblInfo", New Global.System.Data.DataColumn() {Me.tabletblVZ.IdVZColumn}, New Global.System.Data.DataColumn() {Me.tabletblInfoHours.IdVZColumn})
        Me.tabletblInfoHours.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.None
        fkc.UpdateRule = Global.System.Data.Rule.None
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_tblObject_tblInfoControls", New Global.System.Data.DataColumn() {Me.tabletblObject.IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblInfoControls.IDObjColumn})
        Me.tabletblInfoControls.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_tblInfoControls_tblControl", New Global.System.Data.DataColumn() {Me.tabletblControl.IdControlColumn}, New Global.System.Data.DataColumn() {Me.tabletblInfoControls.IdControlColumn})
        Me.tabletblInfoControls.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.None
        fkc.UpdateRule = Global.System.Data.Rule.None
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_tblObject_tblInfoZET", New Global.System.Data.DataColumn() {Me.tabletblObject.IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblInfoZET.IDObjColumn})
        Me.tabletblInfoZET.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_tblBlock_tblObject", New Global.System.Data.DataColumn() {Me.tabletblBlock.IDBlockColumn}, New Global.System.Data.DataColumn() {Me.tabletblObject.IDBlockColumn})
        Me.tabletblObject.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_tblObject_tblInfoCmpt", New Global.System.Data.DataColumn() {Me.tabletblObject.IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblInfoCmpt.IDObjColumn})
        Me.tabletblInfoCmpt.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_tblCompetence_tblInfoCmpt", New Global.System.Data.DataColumn() {Me.tabletblCompetence.IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblInfoCmpt.IdCmptColumn})
        Me.tabletblInfoCmpt.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_tblObject_tblPractice1", New Global.System.Data.DataColumn() {Me.tabletblObject.IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblPractice.IDParentColumn})
        Me.tabletblPractice.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_tblObject_tblPractice", New Global.System.Data.DataColumn() {Me.tabletblObject.IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblPractice.IDColumn})
        Me.tabletblPractice.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_tblObject_tblInfoWD", New Global.System.Data.DataColumn() {Me.tabletblObject.IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblInfoWD.IDObjColumn})
        Me.tabletblInfoWD.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        Me.relationFK_tblObject_tblModule1 = New Global.System.Data.DataRelation("FK_tblObject_tblModule1", New Global.System.Data.DataColumn() {Me.tabletblObject.IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblModule.IDParentColumn}, false)
        Me.Relations.Add(Me.relationFK_tblObject_tblModule1)
        Me.relationFK_tblObject_tblModule = New Global.System.Data.DataRelation("FK_tblObject_tblModule", New Global.System.Data.DataColumn() {Me.tabletblObject.IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblModule.IDColumn}, false)
        Me.Relations.Add(Me.relationFK_tblObject_tblModule)
        Me.relationFK_tblObject_tblDiscs1 = New Global.System.Data.DataRelation("FK_tblObject_tblDiscs1", New Global.System.Data.DataColumn() {Me.tabletblObject.IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblDiscs.IDParentColumn}, false)
        Me.Relations.Add(Me.relationFK_tblObject_tblDiscs1)
        Me.relationFK_tblObject_tblDiscs = New Global.System.Data.DataRelation("FK_tblObject_tblDiscs", New Global.System.Data.DataColumn() {Me.tabletblObject.IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblDiscs.IDColumn}, false)
        Me.Relations.Add(Me.relationFK_tblObject_tblDiscs)
        Me.relationFK_tblObject_tblInfoHours = New Global.System.Data.DataRelation("FK_tblObject_tblInfoHours", New Global.System.Data.DataColumn() {Me.tabletblObject.IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblInfoHours.IDObjColumn}, false)
        Me.Relations.Add(Me.relationFK_tblObject_tblInfoHours)
        Me.relationFK_tblObject_tblInfoControls = New Global.System.Data.DataRelation("FK_tblObject_tblInfoControls", New Global.System.Data.DataColumn() {Me.tabletblObject.IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblInfoControls.IDObjColumn}, false)
        Me.Relations.Add(Me.relationFK_tblObject_tblInfoControls)
        Me.relationFK_tblObject_tblInfoZET = New Global.System.Data.DataRelation("FK_tblObject_tblInfoZET", New Global.System.Data.DataColumn() {Me.tabletblObject.IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblInfoZET.IDObjColumn}, false)
        Me.Relations.Add(Me.relationFK_tblObject_tblInfoZET)
        Me.relationFK_tblBlock_tblObject = New Global.System.Data.DataRelation("FK_tblBlock_tblObject", New Global.System.Data.DataColumn() {Me.tabletblBlock.IDBlockColumn}, New Global.System.Data.DataColumn() {Me.tabletblObject.IDBlockColumn}, false)
        Me.Relations.Add(Me.relationFK_tblBlock_tblObject)
        Me.relationFK_tblObject_tblInfoCmpt = New Global.System.Data.DataRelation("FK_tblObject_tblInfoCmpt", New Global.System.Data.DataColumn() {Me.tabletblObject.IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblInfoCmpt.IDObjColumn}, false)
        Me.Relations.Add(Me.relationFK_tblObject_tblInfoCmpt)
        Me.relationFK_tblCompetence_tblInfoCmpt = New Global.System.Data.DataRelation("FK_tblCompetence_tblInfoCmpt", New Global.System.Data.DataColumn() {Me.tabletblCompetence.IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblInfoCmpt.IdCmptColumn}, false)
        Me.Relations.Add(Me.relationFK_tblCompetence_tblInfoCmpt)
        Me.relationFK_tblObject_tblPractice1 = New Global.System.Data.DataRelation("FK_tblObject_tblPractice1", New Global.System.Data.DataColumn() {Me.tabletblObject.IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblPractice.IDParentColumn}, false)
        Me.Relations.Add(Me.relationFK_tblObject_tblPractice1)
        Me.relationFK_tblObject_tblPractice = New Global.System.Data.DataRelation("FK_tblObject_tblPractice", New Global.System.Data.DataColumn() {Me.tabletblObject.IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblPractice.IDColumn}, false)
        Me.Relations.Add(Me.relationFK_tblObject_tblPractice)
        Me.relationFK_tblObject_tblInfoWD = New Global.System.Data.DataRelation("FK_tblObject_tblInfoWD", New Global.System.Data.DataColumn() {Me.tabletblObject.IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblInfoWD.IDObjColumn}, false)
        Me.Relations.Add(Me.relationFK_tblObject_tblInfoWD)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Function ShouldSerializetblBlock() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Function ShouldSerializetblModule() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Function ShouldSerializetblDiscs() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Function ShouldSerializetblInfoHours() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Function ShouldSerializetblVZ() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Function ShouldSerializetblControl() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Function ShouldSerializetblInfoControls() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Function ShouldSerializetblInfoZET() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Function ShouldSerializetblObject() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Function ShouldSerializetblInfoCmpt() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Function ShouldSerializetblCompetence() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Function ShouldSerializetblPractice() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Function ShouldSerializetblInfoWD() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As PlanModDS = New PlanModDS()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Try 
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        
                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                            
                            
                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                    
                Loop
            Finally
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        xs.Add(dsSchema)
        Return type
    End Function
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class tblBlockDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblBlockRow)
        
        Private columnIDBlock As Global.System.Data.DataColumn
        
        Private columnIndex As Global.System.Data.DataColumn
        
        Private columnName As Global.System.Data.DataColumn
        
        Private columnZETmin As Global.System.Data.DataColumn
        
        Private columnZETmax As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblBlock"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property IDBlockColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIDBlock
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property IndexColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIndex
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property ZETminColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnZETmin
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property ZETmaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnZETmax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblBlockRow
            Get
                Return CType(Me.Rows(index),tblBlockRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event tblBlockRowChanging As tblBlockRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event tblBlockRowChanged As tblBlockRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event tblBlockRowDeleting As tblBlockRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event tblBlockRowDeleted As tblBlockRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overloads Sub AddtblBlockRow(ByVal row As tblBlockRow)
            Me.Rows.Add(row)
        End Sub
        
    End Class
    
End Class
