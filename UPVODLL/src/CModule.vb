' An abstract component whose seven indexed DataTable properties all forward to the one abstract
' Table(index). A subclass therefore supplies the lookup once, and every alias returns the same
' table. Row adds a primary-key lookup on that table.
Imports System.ComponentModel

''' <summary>
''' Base of CPlanModule: the plan's level tables ("СтрокиПлана_Уровень1" … "СтрокиПлана_УровеньN" in
''' CRUP.myPlanDS), reached by level number.
''' </summary>
Public MustInherit Class CModule
    Inherits Component

    ''' <summary>
    ''' Each alias below and Row call this, so a subclass's index range and its behaviour on a bad
    ''' index apply to all of them.
    ''' </summary>
    Public MustOverride ReadOnly Property Table(ByVal index As Integer) As DataTable

    Public ReadOnly Property Item(ByVal index As Integer) As DataTable
        Get
            Item = Table(index)
        End Get
    End Property

    Public ReadOnly Property tablePlanModule(ByVal index As Integer) As DataTable
        Get
            tablePlanModule = Table(index)
        End Get
    End Property

    Public ReadOnly Property Plans(ByVal index As Integer) As DataTable
        Get
            Plans = Table(index)
        End Get
    End Property

    Public ReadOnly Property LevelColl(ByVal index As Integer) As DataTable
        Get
            LevelColl = Table(index)
        End Get
    End Property

    ''' <summary>
    ''' This returns the whole table for the index, not its DataRowCollection.
    ''' </summary>
    Public ReadOnly Property Rows(ByVal index As Integer) As DataTable
        Get
            Rows = Table(index)
        End Get
    End Property

    Public ReadOnly Property Levels(ByVal index As Integer) As DataTable
        Get
            Levels = Table(index)
        End Get
    End Property

    Public ReadOnly Property GetSubTable(ByVal index As Integer) As DataTable
        Get
            GetSubTable = Table(index)
        End Get
    End Property

    ''' <summary>The row with this ID in the level table, or Nothing.</summary>
    Public ReadOnly Property Row(ByVal index As Integer, ByVal vID As Integer) As DataRow
        Get
            ' Rows.Find needs a primary key on the table, or it throws. A missing ID gives
            ' Nothing.
            Row = Table(index).Rows.Find(vID)
        End Get
    End Property

End Class
