' Builds an in-memory table of rules for distributing contact hours, one row per rule, for a
' single study plan. The constructor records the plan object, dataset, education form code and
' plan row, then creates the empty table schema. InitDataTable picks a filling routine by the
' university number string, and may follow it with a MINOTIX routine when that flag is set. Each
' routine clears the table and adds rows positionally, in the column order fixed by
' CreateDataTable. Many hour values depend on education-form flags of fRUP, read at the moment the
' table is filled.
Option Strict Off
Option Explicit On

Imports SOLBEFEN.Global
Imports Microsoft.VisualBasic.FileIO

Imports DevExpress.Utils
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraEditors
Imports System.ComponentModel
Imports SOLBEFEN
Imports DRANOLOR


     
Partial Public Class clDistrKontactHours
    ''' <summary>
    ''' Plan object used throughout: it supplies the AddColumn helper, the education-form flags and
    ''' EduForm, the plan row and the MINOTIX flag.
    ''' </summary>
    Dim fRUP As CRUP
    ''' <summary>
    ''' Matched as a string against the fixed codes in InitDataTable, so leading zeros matter, as in
    ''' "0000".
    ''' </summary>
    Private NumberUniversity As String

    ''' <summary>
    ''' Rule table whose schema is set once in CreateDataTable; the filling routines replace its
    ''' rows but never its columns.
    ''' </summary>
    Dim dtOptionsTable As DataTable
    Private ds As dsSOLBEFEN
    ''' <summary>
    ''' Education form code of the plan; it stays 0 when a foreign dataset has no plan rows.
    ''' </summary>
    Private iTypeFO As Integer
    Private plan_row As dsSOLBEFEN.ПланыRow

    ''' <summary>
    ''' The plan context must be chosen before the table is built, because the filling routines read
    ''' fRUP and ds.
    ''' </summary>
    Public Sub New(ByVal vRUP As CRUP, ByVal vNumber As String, ByVal plds As dsSOLBEFEN)

        fRUP = vRUP
        ds = plds
        NumberUniversity = vNumber
        ' When plds is the plan's own dataset, form type and plan row come from fRUP; otherwise
        ' they are taken from the first Планы row of plds.
        If Me.ds.Equals(fRUP.PlanDS) Then
            Me.iTypeFO = fRUP.FormType
            plan_row = fRUP.MyPlanRow
        Else
            ' With an empty Планы table plan_row stays Nothing, so the next line leaves iTypeFO at
            ' 0.
            If ds.Планы.Select().Length > 0 Then plan_row = ds.Планы.Select()(0)
            If plan_row IsNot Nothing Then iTypeFO = plan_row.КодФормыОбучения
        End If
        
        ' The table has to exist before CreateDataTable, which adds columns to it.
        dtOptionsTable = New DataTable
        Me.CreateDataTable()

    End Sub

    ''' <summary>
    ''' Column order here is a contract: every Rows.Add call passes values by position, so inserting
    ''' or reordering a column shifts the meaning of every rule row.
    ''' </summary>
    Private Sub CreateDataTable()

        dtOptionsTable.BeginInit()

        fRUP.AddColumn(dtOptionsTable, "ID", Type.GetType("System.Int32"))
        ' Rows are added with an explicit ID of Rows.Count + 1, so IDs run 1, 2, 3… after each
        ' Clear.
        dtOptionsTable.Columns("ID").AutoIncrement = True
        fRUP.AddColumn(dtOptionsTable, "IDCtrl", Type.GetType("System.Int32"))
        fRUP.AddColumn(dtOptionsTable, "IDTypeObject", Type.GetType("System.Int32"))
        fRUP.AddColumn(dtOptionsTable, "AbbrKontHours", Type.GetType("System.String"))
        fRUP.AddColumn(dtOptionsTable, "Hours", Type.GetType("System.Single"))
        fRUP.AddColumn(dtOptionsTable, "FromID_VZ", Type.GetType("System.Int32"))
        fRUP.AddColumn(dtOptionsTable, "MinZET", Type.GetType("System.Single"))
        fRUP.AddColumn(dtOptionsTable, "MaxZET", Type.GetType("System.Single"))
        ' Rows pass 0 or True here; 0 converts to False.
        fRUP.AddColumn(dtOptionsTable, "WithoutAud", Type.GetType("System.Boolean"))
        fRUP.AddColumn(dtOptionsTable, "TypePr", Type.GetType("System.Int32"))
        ' Defaults matter because many rows pass only 9 or 10 values; columns past the last
        ' supplied value take these defaults, so TypePr and IDKontHours become 0 and the list
        ' columns become empty strings.
        dtOptionsTable.Columns("TypePr").DefaultValue = 0
        fRUP.AddColumn(dtOptionsTable, "IDKontHours", Type.GetType("System.Int32"))
        dtOptionsTable.Columns("IDKontHours").DefaultValue = 0
        fRUP.AddColumn(dtOptionsTable, "ListDisc", Type.GetType("System.String"))
        dtOptionsTable.Columns("ListDisc").DefaultValue = ""
        fRUP.AddColumn(dtOptionsTable, "ListNotDisc", Type.GetType("System.String"))
        dtOptionsTable.Columns("ListNotDisc").DefaultValue = ""
        fRUP.AddColumn(dtOptionsTable, "ListKaf", Type.GetType("System.String"))
        dtOptionsTable.Columns("ListKaf").DefaultValue = ""
        fRUP.AddColumn(dtOptionsTable, "ListNotKaf", Type.GetType("System.String"))
        dtOptionsTable.Columns("ListNotKaf").DefaultValue = ""
        fRUP.AddColumn(dtOptionsTable, "Rule", Type.GetType("System.String"))
        dtOptionsTable.Columns("Rule").DefaultValue = ""

        ' ID is the primary key, so adding a row whose ID repeats an existing one raises a
        ' constraint error.
        dtOptionsTable.PrimaryKey = New DataColumn() {dtOptionsTable.Columns("ID")}

        dtOptionsTable.EndInit()

    End Sub
    ''' <summary>
    ''' Fills the rule table for the current university; with no matching code the switch adds
    ''' nothing and the table keeps its previous rows.
    ''' </summary>
    Private Sub InitDataTable()

        Select Case Me.NumberUniversity
            Case "5005"
                Me.InitDataTableForFENNOTO()
            Case "2681"
                Me.InitDataTableForAlteDex()
            Case "3003"
                Me.InitDataTableForZALVEREN()
            Case "3465"
                Me.InitDataTableForZENVILIA()
            Case "3498"
                Me.InitDataTableForELNENO()
            Case "3471"
                Me.InitDataTableForFENBEDOR()
            Case "2498"
                Me.InitDataTableForCYTEREL()
            Case "4419"
                Me.InitDataTableForSOLMEVIO()
            Case "3577"
                Me.InitDataTableForPELMEZA()
            Case "2985"
                Me.InitDataTableForELTATECNew()
            Case "2960"
                Me.InitDataTableForBeltaRen()
            Case "2711"
                Me.InitDataTableForIXDEVO()
            Case "3064"
                Me.InitDataTableForNordeNia()
            Case "3080"
                Me.InitDataTableForSYROBEX()
            Case "4530"
                Me.InitDataTableForNORLANEX()
            Case "0000"
                'этот код принадлежит департаменту, но не является ВУЗом! 
                Me.InitDataTableForNORROVAN()
        End Select

        ' Runs after the university switch whatever its outcome, so its rows are applied on top
        ' of, or in place of, those just added.
        If fRUP.flagForMINOTIX Then Me.InitDataTableForMINOTIX()

    End Sub

    ''' <summary>
    ''' All rows share the abbreviation "ИКР" and IDKontHours 120, with MinZET, MaxZET and
    ''' WithoutAud at 0.
    ''' </summary>
    Private Sub InitDataTableForNORROVAN()
        dtOptionsTable.Clear()


        ' FromID_VZ is 108 when ZaochF is set and 107 otherwise; the Hours value of 0.2 does not
        ' change.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 2, TypeObject.Аудиторное, "ИКР", 0.2, If(fRUP.ZaochF, 108, 107), 0, 0, 0, 0, 120)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 3, TypeObject.Аудиторное, "ИКР", 0.2, If(fRUP.ZaochF, 108, 107), 0, 0, 0, 0, 120)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1, TypeObject.Аудиторное, "ИКР", 0.3, 108, 0, 0, 0, 0, 120)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 5, TypeObject.Аудиторное, "ИКР", 2, 107, 0, 0, 0, 0, 120)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 4, TypeObject.Аудиторное, "ИКР", 3, 107, 0, 0, 0, 0, 120)


        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 2, TypeObject.ВнеАудиторное, "ИКР", 0.2, If(fRUP.ZaochF, 108, 107), 0, 0, 0, 0, 120)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 3, TypeObject.ВнеАудиторное, "ИКР", 0.2, If(fRUP.ZaochF, 108, 107), 0, 0, 0, 0, 120)
        Dim vKEKoef As Single = 0
        ' Hours for the ВКР supervision row by education form: Очная or Заочная gives 1 if ZaochF
        ' else 10, and ОчноЗаочная gives 1 if ZaochF else 0.5. Any other form leaves 0. For
        ' example, an Очная plan with ZaochF false gets 10.
        Select Case fRUP.EduForm
            Case CNEduForm.Очная, CNEduForm.Заочная
                vKEKoef = If(fRUP.ZaochF, 1, 10)
            Case CNEduForm.ОчноЗаочная
                vKEKoef = If(fRUP.ZaochF, 1, 0.5)
        End Select
        ' IDCtrl 1000 rows are tied to a specific work type through TypePr, here the CNs constants
        ' for ВКР supervision, norm control and defence.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1000, TypeObject.ВнеАудиторное, "ИКР", vKEKoef, 107, 0, 0, 0, CNs.Руководство_ВКР, 120)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1000, TypeObject.ВнеАудиторное, "ИКР", If(fRUP.ZaochF, 1, 0.5), 107, 0, 0, 0, CNs.Нормоконтроль_ВКР, 120)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1000, TypeObject.ВнеАудиторное, "ИКР", 1, 107, 0, 0, 0, CNs.Защита_ВКР, 120)

        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1, 6, "ИКР", 8.25, 107, 0, 0, 0, 16, 120) 'ГИА
        ' vKEKoef is reused as a fixed 0.25 for the setup-session row.
        vKEKoef = 0.25
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1, 6, "ИКР", vKEKoef, 107, 0, 0, 0, 15, 120)  ' на установочной сессии 

    End Sub

    ''' <summary>
    ''' Rows here pass 9 or 10 values, so IDKontHours defaults to 0 and, on the first group, TypePr
    ''' also defaults to 0.
    ''' </summary>
    Private Sub InitDataTableForNORLANEX()
        dtOptionsTable.Clear()

        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 2, TypeObject.Аудиторное, "Катт", 0.7, If(fRUP.OchF, 107, 108), 0, 0, 0)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 3, TypeObject.Аудиторное, "Катт", 0.7, If(fRUP.OchF, 107, 108), 0, 0, 0)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1, TypeObject.Аудиторное, "КЭ", 2, 108, 0, 0, 0)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1, TypeObject.Аудиторное, "Каттэкз", 0.8, 108, 0, 0, 0)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 5, TypeObject.Аудиторное, "ИК", 1, 107, 0, 0, 0)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 5, TypeObject.Аудиторное, "Катт", 0.7, 107, 0, 0, 0)

        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 2, TypeObject.ВнеАудиторное, "Катт", 0.7, 107, 0, 0, 0)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 3, TypeObject.ВнеАудиторное, "Катт", 0.7, 107, 0, 0, 0)
        ' These two rows repeat the two above but with WithoutAud set to True, which gives
        ' separate rules for the flagged case.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 2, TypeObject.ВнеАудиторное, "Катт", 0.7, 107, 0, 0, True) 'заочная 
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 3, TypeObject.ВнеАудиторное, "Катт", 0.7, 107, 0, 0, True) 'заочная  
        ' MinZET/MaxZET bands 0–3, 3–6, 6–12 and 12–1000 give 0.5 hours for the lowest band and
        ' 1.0 for the others; neighbouring bands share their boundary values.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 2, TypeObject.ВнеАудиторное, "ИК", 0.5, 107, 0, 3, True) 'Заочная
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 3, TypeObject.ВнеАудиторное, "ИК", 0.5, 107, 0, 3, True) 'Заочная
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 2, TypeObject.ВнеАудиторное, "ИК", 1.0, 107, 3, 6, True) 'Заочная
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 3, TypeObject.ВнеАудиторное, "ИК", 1.0, 107, 3, 6, True) 'Заочная
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 2, TypeObject.ВнеАудиторное, "ИК", 1.0, 107, 6, 12, True) 'Заочная
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 3, TypeObject.ВнеАудиторное, "ИК", 1.0, 107, 6, 12, True) 'Заочная
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 2, TypeObject.ВнеАудиторное, "ИК", 1.0, 107, 12, 1000, True) 'Заочная
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 3, TypeObject.ВнеАудиторное, "ИК", 1.0, 107, 12, 1000, True) 'Заочная

        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1, 6, "КЭ", 8, 107, 0, 0, 0, 16) 'ГИА
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1, 6, "Каттэкз", 1, 107, 0, 0, 0, 16) 'ГИА
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1, 6, "Каттэкз", 2, 107, 0, 0, 0, 15) ' на установочной сессии 
        ' Here the coefficient is an Integer: Заочная 6, Очная 8, ОчноЗаочная 10, and any other
        ' form 0.
        Dim vKEKoef As Integer = 0
        Select Case fRUP.EduForm
            Case CNEduForm.Заочная      ' = 2,
                vKEKoef = 6
            Case CNEduForm.Очная        ' = 1,
                vKEKoef = 8
            Case CNEduForm.ОчноЗаочная  ' = 3,
                vKEKoef = 10
        End Select
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1, 6, "КЭ", vKEKoef, 107, 0, 0, 0, 15) ' на установочной сессии 

    End Sub


    ''' <summary>
    ''' Each abbreviation has its own IDKontHours: ККII 150, ИК 151, ККI 152, while КК uses both 150
    ''' and 151.
    ''' </summary>
    Private Sub InitDataTableForNordeNia()
        dtOptionsTable.Clear()

        'ККII
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1, TypeObject.Аудиторное, "ККII", 2.7, 108, 0, 0, 0, 0, 150)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1, TypeObject.Аудиторное, "ИК", 0.3, 108, 0, 0, 0, 0, 151)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 2, TypeObject.Аудиторное, "ККI", 2, 107, 0, 0, 0, 0, 152)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 3, TypeObject.Аудиторное, "ККI", 2, 107, 0, 0, 0, 0, 152)
        ' The three out-of-class ИК rows differ only in TypePr (6, 7, 72) and hours (1, 3, 3).
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 3, TypeObject.ВнеАудиторное, "ИК", 1, 107, 0, 0, 0, 6, 151)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 3, TypeObject.ВнеАудиторное, "ИК", 3, 107, 0, 0, 0, 7, 151)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 3, TypeObject.ВнеАудиторное, "ИК", 3, 107, 0, 0, 0, 72, 151)
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1, 6, "КК", 1.5, 107, 0, 0, 0, 16, 150) 'ГИА
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1, 6, "КК", 0.5, 107, 0, 0, 0, 16, 151) 'ГИА
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1, 6, "ИК", 2, 107, 0, 0, 0, 15, 151) ' на установочной сессии 

    End Sub

    ''' <summary>
    ''' Every row uses abbreviation "ВНКР" and IDKontHours 150; several hour values branch on fRUP
    ''' flags.
    ''' </summary>
    Private Sub InitDataTableForSYROBEX()
        dtOptionsTable.Clear()

        ' Nested choice: 0.05 when OchF, else 0.1 when OZF, else 0.15.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 101, TypeObject.Аудиторное, "ВНКР", If(fRUP.OchF, 0.05, If(fRUP.OZF, 0.1, 0.15)), 107, 0, 0, 0, 0, 150) 'ВНКР
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1, TypeObject.Аудиторное, "ВНКР", 2, 107, 0, 0, 0, 0, 150) 'ВНКР
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1, TypeObject.Аудиторное, "ВНКР", 0.3, 108, 0, 0, 0, 0, 150) 'ВНКР
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 2, TypeObject.Аудиторное, "ВНКР", 0.1, If(fRUP.ZaochF, 108, 107), 0, 0, 0, 0, 150) 'ВНКР
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 3, TypeObject.Аудиторное, "ВНКР", 0.1, If(fRUP.ZaochF, 108, 107), 0, 0, 0, 0, 150) 'ВНКР
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 5, TypeObject.Аудиторное, "ВНКР", 1, 107, 0, 0, 0, 0, 150) 'ВНКР
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 4, TypeObject.Аудиторное, "ВНКР", 1.5, 107, 0, 0, 0, 0, 150) 'ВНКР

        ' 0.3 hours when OchF, otherwise 0.1.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1000, TypeObject.ВнеАудиторное, "ВНКР", If(fRUP.OchF, 0.3, 0.1), 107, 0, 0, 0, 6, 150) 'ВНКР
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1000, TypeObject.ВнеАудиторное, "ВНКР", 0.1, 107, 0, 0, 0, 7, 150) 'ВНКР
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1000, TypeObject.ВнеАудиторное, "ВНКР", 0.1, 107, 0, 0, 0, 72, 150) 'ВНКР
        ' 2 hours when EduAsp is set, otherwise 1.
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1000, TypeObject.ВнеАудиторное, "ВНКР", If(fRUP.EduAsp, 2, 1), 107, 0, 0, 0, 8, 150) 'ВНКР

        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1, TypeObject.ВнеАудиторное, "ВНКР", 0.3, If(fRUP.ZaochF, 108, 107), 0, 0, 0, 0, 150) 'ВНКР
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 2, TypeObject.ВнеАудиторное, "ВНКР", 0.1, If(fRUP.ZaochF, 108, 107), 0, 0, 0, 0, 150) 'ВНКР
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 3, TypeObject.ВнеАудиторное, "ВНКР", 0.1, If(fRUP.ZaochF, 108, 107), 0, 0, 0, 0, 150) 'ВНКР
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 5, TypeObject.ВнеАудиторное, "ВНКР", 1, 107, 0, 0, 0, 0, 150) 'ВНКР
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 4, TypeObject.ВнеАудиторное, "ВНКР", 1.5, 107, 0, 0, 0, 0, 150) 'ВНКР

        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1, 6, "ВНКР", 0.5, 107, 0, 0, 0, 16, 150) 'ГИА
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1000, 6, "ВНКР", 0.5, 107, 0, 0, 0, 15, 150) ' на установочной сессии 

        Dim vKEKoef As Integer = 0
        Dim sShifr As String = ""
        ' The programme code is read through fRUP.MyPlanRow but looked up in ds; any exception,
        ' such as a missing ООП row, leaves sShifr empty.
        Try
            sShifr = GetStrValueIsDBNull(ds.ООП.FindByКод(fRUP.MyPlanRow.КодООП).Шифр)
        Catch ex As Exception

        End Try

        ' Coefficient for the final-work row: Заочная gives 35 for the four listed codes and 15
        ' otherwise, Очная and ОчноЗаочная give 30, Аспирантура gives 40, and other forms give 0.
        ' An empty sShifr falls to 15 under Заочная.
        Select Case fRUP.EduForm
            Case CNEduForm.Заочная      '= 2,
                If sShifr = "07.03.01" OrElse sShifr = "07.03.03" OrElse sShifr = "54.03.01" OrElse sShifr = "54.03.02" Then
                    vKEKoef = 35
                Else
                    vKEKoef = 15
                End If
            Case CNEduForm.Очная        '= 1,
                vKEKoef = 30
            Case CNEduForm.ОчноЗаочная  '= 3,
                vKEKoef = 30
            Case CNEduForm.Аспирантура  '= 7,
                vKEKoef = 40
        End Select
        dtOptionsTable.Rows.Add(dtOptionsTable.Rows.Count + 1, 1000, 6, "ВНКР", vKEKoef, 107, 0, 0, 0, 15, 150) ' на установочной сессии  (оформление выпускной квалиф. работы) 

    End Sub

End Class
