' Syncs discipline rows with the module they sit under: each module row in DTableO is fetched from
' its ModulPlan level table, compared with every sibling discipline row, and on a full match the
' module's DTableOZ values are copied onto that discipline.
Option Strict Off
Option Explicit On

Imports SOLBEFEN.Global
Imports Microsoft.VisualBasic
Imports System
Imports System.Math


Partial Public Class cBuildPlanOZ


#Region "обновл.из справочника плана"

    Private Sub UpdateAltDisc()
        Dim Flag_Find As Boolean = False
        Dim drAlt, drMain As DataRow
        For Each drAlt In DTableO.Select("VidObject=" & vbModul, "Index ASC")
            ' The plan table is picked by the row's LevelNum, and Find requires ID to be that
            ' table's primary key.
            drMain = RUP.ModulPlan.Item(drAlt("LevelNum")).Rows.Find(drAlt("ID"))
            ' Candidates are discipline rows sharing the module's IDParent, which is joined into
            ' the filter unquoted, so it must be numeric.
            For Each drMainAlt As DataRow In DTableO.Select("IDParent=" & drMain("IDParent") & " and  VidObject=" & VidObjectDisc, "Index ASC")
                Flag_Find = True
                '--проверка на отличия полей
                For Each cl As DataColumn In DTableO.Columns
                    Select Case cl.ColumnName
                        Case "ID", "Index", "Name", "VidObject", "IsSelect", "Cmpt", "Kaf", "IndexOfRow"
                        Case Else
                            If Not drMain(cl.ColumnName).Equals(drMainAlt(cl.ColumnName)) Then
                                Flag_Find = False : GoTo L
                            End If
                    End Select
                Next
L:
                ' The listed identity and selection columns keep the discipline's own values.
                If Flag_Find Then
                    Dim drMod As DataRow = DTableOZ.Rows.Find(drMain("ID"))
                    Dim drAltMod As DataRow = DTableOZ.Rows.Find(drMainAlt("ID"))
                    For Each cl As DataColumn In DTableO.Columns
                        Select Case cl.ColumnName
                            Case "ID", "Index", "Name", "VidObject", "IsSelect", "Cmpt", "Kaf", "IndexOfRow"
                            Case Else
                                'обновление только нереадонлич полей
                                If Not cl.ReadOnly Then drAltMod(cl.ColumnName) = drMod(cl.ColumnName)
                        End Select
                    Next

                End If
            Next
        Next
    End Sub
#End Region


End Class
