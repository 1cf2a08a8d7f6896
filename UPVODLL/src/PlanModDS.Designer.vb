Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("PlanModDS"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class PlanModDS
    Inherits Global.System.Data.DataSet
    
    Private tabletblBlock As tblBlockDataTable
    
    Private tabletblModule As tblModuleDataTable
    
    Private tabletblDiscs As tblDiscsDataTable
    
    Private tabletblInfoHours As tblInfoHoursDataTable
    
    Private tabletblVZ As tblVZDataTable
    
    Private tabletblControl As tblControlDataTable
    
    Private tabletblInfoControls As tblInfoControlsDataTable
    
    Private tabletblInfoZET As tblInfoZETDataTable
    
    Private tabletblObject As tblObjectDataTable
    
    Private tabletblInfoCmpt As tblInfoCmptDataTable
    
    Private tabletblCompetence As tblCompetenceDataTable
    
    Private tabletblPractice As tblPracticeDataTable
    
    Private tabletblInfoWD As tblInfoWDDataTable
    
    Private relationFK_tblObject_tblModule1 As Global.System.Data.DataRelation
    
    Private relationFK_tblObject_tblModule As Global.System.Data.DataRelation
    
    Private relationFK_tblObject_tblDiscs1 As Global.System.Data.DataRelation
    
    Private relationFK_tblObject_tblDiscs As Global.System.Data.DataRelation
    
    Private relationFK_tblObject_tblInfoHours As Global.System.Data.DataRelation
    
    Private relationFK_tblObject_tblInfoControls As Global.System.Data.DataRelation
    
    Private relationFK_tblObject_tblInfoZET As Global.System.Data.DataRelation
    
    Private relationFK_tblBlock_tblObject As Global.System.Data.DataRelation
    
    Private relationFK_tblObject_tblInfoCmpt As Global.System.Data.DataRelation
    
    Private relationFK_tblCompetence_tblInfoCmpt As Global.System.Data.DataRelation
    
    Private relationFK_tblObject_tblPractice1 As Global.System.Data.DataRelation
    
    Private relationFK_tblObject_tblPractice As Global.System.Data.DataRelation
    
    Private relationFK_tblObject_tblInfoWD As Global.System.Data.DataRelation
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("tblBlock")) Is Nothing) Then
                MyBase.Tables.Add(New tblBlockDataTable(ds.Tables("tblBlock")))
            End If
            If (Not (ds.Tables("tblModule")) Is Nothing) Then
                MyBase.Tables.Add(New tblModuleDataTable(ds.Tables("tblModule")))
            End If
            If (Not (ds.Tables("tblDiscs")) Is Nothing) Then
                MyBase.Tables.Add(New tblDiscsDataTable(ds.Tables("tblDiscs")))
            End If
            If (Not (ds.Tables("tblInfoHours")) Is Nothing) Then
                MyBase.Tables.Add(New tblInfoHoursDataTable(ds.Tables("tblInfoHours")))
            End If
            If (Not (ds.Tables("tblVZ")) Is Nothing) Then
                MyBase.Tables.Add(New tblVZDataTable(ds.Tables("tblVZ")))
            End If
            If (Not (ds.Tables("tblControl")) Is Nothing) Then
                MyBase.Tables.Add(New tblControlDataTable(ds.Tables("tblControl")))
            End If
            If (Not (ds.Tables("tblInfoControls")) Is Nothing) Then
                MyBase.Tables.Add(New tblInfoControlsDataTable(ds.Tables("tblInfoControls")))
            End If
            If (Not (ds.Tables("tblInfoZET")) Is Nothing) Then
                MyBase.Tables.Add(New tblInfoZETDataTable(ds.Tables("tblInfoZET")))
            End If
            If (Not (ds.Tables("tblObject")) Is Nothing) Then
                MyBase.Tables.Add(New tblObjectDataTable(ds.Tables("tblObject")))
            End If
            If (Not (ds.Tables("tblInfoCmpt")) Is Nothing) Then
                MyBase.Tables.Add(New tblInfoCmptDataTable(ds.Tables("tblInfoCmpt")))
            End If
            If (Not (ds.Tables("tblCompetence")) Is Nothing) Then
                MyBase.Tables.Add(New tblCompetenceDataTable(ds.Tables("tblCompetence")))
            End If
            If (Not (ds.Tables("tblPractice")) Is Nothing) Then
                MyBase.Tables.Add(New tblPracticeDataTable(ds.Tables("tblPractice")))
            End If
            If (Not (ds.Tables("tblInfoWD")) Is Nothing) Then
                MyBase.Tables.Add(New tblInfoWDDataTable(ds.Tables("tblInfoWD")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblBlock() As tblBlockDataTable
        Get
            Return Me.tabletblBlock
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblModule() As tblModuleDataTable
        Get
            Return Me.tabletblModule
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblDiscs() As tblDiscsDataTable
        Get
            Return Me.tabletblDiscs
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblInfoHours() As tblInfoHoursDataTable
        Get
            Return Me.tabletblInfoHours
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblVZ() As tblVZDataTable
        Get
            Return Me.tabletblVZ
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblControl() As tblControlDataTable
        Get
            Return Me.tabletblControl
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblInfoControls() As tblInfoControlsDataTable
        Get
            Return Me.tabletblInfoControls
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblInfoZET() As tblInfoZETDataTable
        Get
            Return Me.tabletblInfoZET
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblObject() As tblObjectDataTable
        Get
            Return Me.tabletblObject
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblInfoCmpt() As tblInfoCmptDataTable
        Get
            Return Me.tabletblInfoCmpt
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCompetence() As tblCompetenceDataTable
        Get
            Return Me.tabletblCompetence
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblPractice() As tblPracticeDataTable
        Get
            Return Me.tabletblPractice
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblInfoWD() As tblInfoWDDataTable
        Get
            Return Me.tabletblInfoWD
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As PlanModDS = CType(MyBase.Clone,PlanModDS)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("tblBlock")) Is Nothing) Then
                MyBase.Tables.Add(New tblBlockDataTable(ds.Tables("tblBlock")))
            End If
            If (Not (ds.Tables("tblModule")) Is Nothing) Then
                MyBase.Tables.Add(New tblModuleDataTable(ds.Tables("tblModule")))
            End If
            If (Not (ds.Tables("tblDiscs")) Is Nothing) Then
                MyBase.Tables.Add(New tblDiscsDataTable(ds.Tables("tblDiscs")))
            End If
            If (Not (ds.Tables("tblInfoHours")) Is Nothing) Then
                MyBase.Tables.Add(New tblInfoHoursDataTable(ds.Tables("tblInfoHours")))
            End If
            If (Not (ds.Tables("tblVZ")) Is Nothing) Then
                MyBase.Tables.Add(New tblVZDataTable(ds.Tables("tblVZ")))
            End If
            If (Not (ds.Tables("tblControl")) Is Nothing) Then
                MyBase.Tables.Add(New tblControlDataTable(ds.Tables("tblControl")))
            End If
            If (Not (ds.Tables("tblInfoControls")) Is Nothing) Then
                MyBase.Tables.Add(New tblInfoControlsDataTable(ds.Tables("tblInfoControls")))
            End If
            If (Not (ds.Tables("tblInfoZET")) Is Nothing) Then
                MyBase.Tables.Add(New tblInfoZETDataTable(ds.Tables("tblInfoZET")))
            End If
            If (Not (ds.Tables("tblObject")) Is Nothing) Then
                MyBase.Tables.Add(New tblObjectDataTable(ds.Tables("tblObject")))
            End If
            If (Not (ds.Tables("tblInfoCmpt")) Is Nothing) Then
                MyBase.Tables.Add(New tblInfoCmptDataTable(ds.Tables("tblInfoCmpt")))
            End If
            If (Not (ds.Tables("tblCompetence")) Is Nothing) Then
                MyBase.Tables.Add(New tblCompetenceDataTable(ds.Tables("tblCompetence")))
            End If
            If (Not (ds.Tables("tblPractice")) Is Nothing) Then
                MyBase.Tables.Add(New tblPracticeDataTable(ds.Tables("tblPractice")))
            End If
            If (Not (ds.Tables("tblInfoWD")) Is Nothing) Then
                MyBase.Tables.Add(New tblInfoWDDataTable(ds.Tables("tblInfoWD")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tabletblBlock = CType(MyBase.Tables("tblBlock"),tblBlockDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblBlock) Is Nothing) Then
                Me.tabletblBlock.InitVars
            End If
        End If
        Me.tabletblModule = CType(MyBase.Tables("tblModule"),tblModuleDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblModule) Is Nothing) Then
                Me.tabletblModule.InitVars
            End If
        End If
        Me.tabletblDiscs = CType(MyBase.Tables("tblDiscs"),tblDiscsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblDiscs) Is Nothing) Then
                Me.tabletblDiscs.InitVars
            End If
        End If
        Me.tabletblInfoHours = CType(MyBase.Tables("tblInfoHours"),tblInfoHoursDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInfoHours) Is Nothing) Then
                Me.tabletblInfoHours.InitVars
            End If
        End If
        Me.tabletblVZ = CType(MyBase.Tables("tblVZ"),tblVZDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblVZ) Is Nothing) Then
                Me.tabletblVZ.InitVars
            End If
        End If
        Me.tabletblControl = CType(MyBase.Tables("tblControl"),tblControlDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblControl) Is Nothing) Then
                Me.tabletblControl.InitVars
            End If
        End If
        Me.tabletblInfoControls = CType(MyBase.Tables("tblInfoControls"),tblInfoControlsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInfoControls) Is Nothing) Then
                Me.tabletblInfoControls.InitVars
            End If
        End If
        Me.tabletblInfoZET = CType(MyBase.Tables("tblInfoZET"),tblInfoZETDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInfoZET) Is Nothing) Then
                Me.tabletblInfoZET.InitVars
            End If
        End If
        Me.tabletblObject = CType(MyBase.Tables("tblObject"),tblObjectDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblObject) Is Nothing) Then
                Me.tabletblObject.InitVars
            End If
        End If
        Me.tabletblInfoCmpt = CType(MyBase.Tables("tblInfoCmpt"),tblInfoCmptDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInfoCmpt) Is Nothing) Then
                Me.tabletblInfoCmpt.InitVars
            End If
        End If
        Me.tabletblCompetence = CType(MyBase.Tables("tblCompetence"),tblCompetenceDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCompetence) Is Nothing) Then
                Me.tabletblCompetence.InitVars
            End If
        End If
        Me.tabletblPractice = CType(MyBase.Tables("tblPractice"),tblPracticeDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblPractice) Is Nothing) Then
                Me.tabletblPractice.InitVars
            End If
        End If
        Me.tabletblInfoWD = CType(MyBase.Tables("tblInfoWD"),tblInfoWDDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInfoWD) Is Nothing) Then
                Me.tabletblInfoWD.InitVars
            End If
        End If
        Me.relationFK_tblObject_tblModule1 = Me.Relations("FK_tblObject_tblModule1")
        Me.relationFK_tblObject_tblModule = Me.Relations("FK_tblObject_tblModule")
        Me.relationFK_tblObject_tblDiscs1 = Me.Relations("FK_tblObject_tblDiscs1")
        Me.relationFK_tblObject_tblDiscs = Me.Relations("FK_tblObject_tblDiscs")
        Me.relationFK_tblObject_tblInfoHours = Me.Relations("FK_tblObject_tblInfoHours")
        Me.relationFK_tblObject_tblInfoControls = Me.Relations("FK_tblObject_tblInfoControls")
        Me.relationFK_tblObject_tblInfoZET = Me.Relations("FK_tblObject_tblInfoZET")
        Me.relationFK_tblBlock_tblObject = Me.Relations("FK_tblBlock_tblObject")
        Me.relationFK_tblObject_tblInfoCmpt = Me.Relations("FK_tblObject_tblInfoCmpt")
        Me.relationFK_tblCompetence_tblInfoCmpt = Me.Relations("FK_tblCompetence_tblInfoCmpt")
        Me.relationFK_tblObject_tblPractice1 = Me.Relations("FK_tblObject_tblPractice1")
        Me.relationFK_tblObject_tblPractice = Me.Relations("FK_tblObject_tblPractice")
        Me.relationFK_tblObject_tblInfoWD = Me.Relations("FK_tblObject_tblInfoWD")
    End Sub
    
End Class
