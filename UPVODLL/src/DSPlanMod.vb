''' <summary>
''' The plan grid's DataSet (CRUP.myPlanDS): one table per nesting level, "СтрокиПлана_Уровень1" to
''' "СтрокиПлана_Уровень4", with the columns every level row has. CRUP.CreateDataSet adds the
''' columns that depend on the plan (semesters, activity types, controls). Each level's rows hang
''' under the level above by IDParent (relations "Children_1" to "Children_3").
''' </summary>
<System.ComponentModel.DesignerCategory("code")>
Public Class DSPlanMod
    Inherits DataSet

    Public Const CountLevel As Integer = 4

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DSPlanMod"
        For i As Integer = 1 To CountLevel
            Tables.Add(CreateLevelTable("СтрокиПлана_Уровень" & i.ToString))
        Next
        For i As Integer = 1 To CountLevel - 1
            Relations.Add(New DataRelation("Children_" & i.ToString, Tables(i - 1).Columns("ID"), Tables(i).Columns("IDParent"), False))
        Next
    End Sub

    Private Shared Function CreateLevelTable(ByVal vName As String) As DataTable
        Dim t As New DataTable(vName)
        For Each c As String In New String() {"ID", "IDParent", "IDPart", "IDBlock", "IDParentBlk", "IDPPBlock", "SIDPart", "IDProfil", "LevelNum", "TypeObject", "VidObject", "TypePr"}
            t.Columns.Add(c, GetType(Integer))
        Next
        t.Columns.Add("Name", GetType(String)).DefaultValue = ""
        t.Columns.Add("Index", GetType(String))
        For Each c As String In New String() {"IsNotEmpty", "IsSelect", "IsDiff", "IsPhizk", "IsNotStandartWeek", "IsWithoutZET"}
            t.Columns.Add(c, GetType(Boolean))
        Next
        ' A row added in the grid (CPlanModule.ImportInfoInTable with IsNewRow) is no dispersed
        ' practice and has standard weeks, as a loaded row without РассредПрактика.
        t.Columns("IsDiff").DefaultValue = False
        ' The part a row is grouped under in the plan grid (CGDPlanModule groups and labels by SIDPart).
        t.Columns("SIDPart").Expression = "IDPart"
        t.Columns("IsNotStandartWeek").DefaultValue = False
        t.PrimaryKey = New DataColumn() {t.Columns("ID")}
        Return t
    End Function

End Class
