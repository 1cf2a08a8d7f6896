' Holds the settings and working tables for building a new plan (RUPNew) from an existing one
' (RUP), together with the parameter form that drives the build. The constructor stores both plan
' objects and the form, sets default shift, load, exam and hour values, and sizes the per-course
' array from the new plan's counts. Most private properties forward straight to RUPNew, so its
' dataset and plan row are shared, not copied. The row-selection properties filter DTableOZ with
' DataTable.Select expressions, so that table must hold the filtered columns before they are read.
Imports System.Data
Imports FastReport
Imports SOLBEFEN.dsSOLBEFEN
Imports System.Windows.Forms
Imports DRANOLOR

Partial Public Class cBuildPlanOZ
    ''' <summary>
    ''' Its initial value comes from RUP.ModulPlan(1).Clone, taken from the source plan and not the
    ''' new one.
    ''' </summary>
    Public DTableO As DataTable
    ''' <summary>
    ''' Empty at construction; DiscRows, DiscRowsB, DFaculRows and DPhizRows all query it, and
    ''' Select raises an error on any column the table does not have.
    ''' </summary>
    Public DTableOZ As DataTable
    Private FFormOZ As frmParamForPlanOZ
    Private FFormZ As frmParamForPlanZ
    ''' <summary>
    ''' Source plan; FirstCourse reads its module plan, while the other forwarding properties read
    ''' FRUPNew.
    ''' </summary>
    Private FRUP As CRUP
    Private FRUPNew As CRUP
    Private FCountC As Integer
    Private FCountI As Integer

    Private FCourse As Integer
    Private LCourse As Integer
    Private FSrokObuch As Single
    Private FNewSrokObuch As Single

    Private FNewSrokYear As Single
    Private FNewSrokMongth As Single

    Private FStepShiftCourse As Integer
    Private FStepShiftImestr As Integer

    Private FMaxAudNagr As Integer
    Private FMinAudNagr As Integer

    Private FSCountEx As Integer
    Private FMaxCountEx As Integer
    Private FHoursEx As Integer
    Private FHoursZ As Single
    Private FHoursZo As Single

    Private FZETForPrAndIGA(,) As Single
    Private FFirstNumInBlock() As Integer
    Private FlagImportInter As Boolean = False
    Private FlagImportDist As Boolean = False
    Private FlagImportPrPreparing As Boolean = False
    Private FlagImportKontactH As Boolean = False


    Public KolVidZan As Integer = 6
    Public KolVidKontrol As Integer = 4
    Public ProcAudFac As Single = 0.15
    Public MinHourseForEx As Integer = 27
    Public ZETinYear As Integer = 60


    ''' <summary>
    ''' Only one of FFormZ and FFormOZ is set, chosen by IsZaoch, so the other form property returns
    ''' Nothing.
    ''' </summary>
    Public Sub New(ByRef vRUP As CRUP, ByRef vRUPNew As CRUP, ByRef vForm As Object, Optional ByVal IsZaoch As Boolean = False)

        FRUP = vRUP
        FRUPNew = vRUPNew
        ' RUPNew reads FRUPNew, which is why FRUPNew is assigned on the line before this check.
        If RUPNew.EduAssist Then ZETinYear = 66

        If IsZaoch Then
            FFormZ = vForm
        Else
            FFormOZ = vForm
        End If

        DTableO = New DataTable
        ' The table created on the previous line is discarded here and replaced by this clone.
        DTableO = RUP.ModulPlan(1).Clone

        DTableOZ = New DataTable

        ' The counts are read once, so later changes to RUPNew's counts do not resize
        ' FZETForPrAndIGA or change CountC and CountI.
        FCountC = FRUPNew.CountC
        FCountI = FRUPNew.CountI

        FCourse = 0
        LCourse = 0
        FSrokObuch = 0
        FNewSrokObuch = 0

        FNewSrokYear = 0
        FNewSrokMongth = 0

        FStepShiftCourse = 0
        FStepShiftImestr = 0

        FMaxAudNagr = 200
        FMinAudNagr = 0

        FSCountEx = 0
        FMaxCountEx = 0
        FHoursEx = 9
        FHoursZ = 4
        FHoursZo = 4

        ' VB array bounds are inclusive, so indices run from 0 to CountC and from 0 to CountI;
        ' with 4 and 2 the array is 5 by 3.
        ReDim FZETForPrAndIGA(FCountC, FCountI)

    End Sub

    Public ReadOnly Property FormOZ() As frmParamForPlanOZ
        Get
            Return FFormOZ
        End Get
    End Property

    Public ReadOnly Property FormZ() As frmParamForPlanZ
        Get
            Return FFormZ
        End Get
    End Property

    Public ReadOnly Property RUP() As CRUP
        Get
            Return FRUP
        End Get
    End Property

    ' The built plan's members InfoAboutPractAndIGA and the part-time rules use directly.

    Private ReadOnly Property PlanDS() As dsSOLBEFEN
        Get
            Return RUPNew.PlanDS
        End Get
    End Property

    Private ReadOnly Property MyPlanRow() As dsSOLBEFEN.ПланыRow
        Get
            Return RUPNew.MyPlanRow
        End Get
    End Property

    Private ReadOnly Property GYP() As CGYP
        Get
            Return RUPNew.GYP
        End Get
    End Property

    Private ReadOnly Property ModulPlan() As CPlanModule
        Get
            Return RUPNew.ModulPlan
        End Get
    End Property

    Private ReadOnly Property DetailGiA() As Boolean
        Get
            Return RUPNew.DetailGiA
        End Get
    End Property

    Public ReadOnly Property RUPNew() As CRUP
        Get
            Return FRUPNew
        End Get
    End Property

    Public ReadOnly Property CountC() As Integer
        Get
            Return FCountC
        End Get
    End Property

    Public ReadOnly Property CountI() As Integer
        Get
            Return FCountI
        End Get
    End Property

    Public Property SrokObuch() As Single
        Get
            Return FSrokObuch
        End Get
        Set(ByVal value As Single)
            FSrokObuch = value
        End Set
    End Property

    Public Property NewSrokObuch() As Single
        Get
            Return FNewSrokObuch
        End Get
        Set(ByVal value As Single)
            FNewSrokObuch = value
        End Set
    End Property


    Public Property NewSrokYear() As Single
        Get
            Return FNewSrokYear
        End Get
        Set(ByVal value As Single)
            FNewSrokYear = value
        End Set
    End Property

    Public Property NewSrokMongth() As Single
        Get
            Return FNewSrokMongth
        End Get
        Set(ByVal value As Single)
            FNewSrokMongth = value
        End Set
    End Property

    Public Property StepShiftCourse() As Integer
        Get
            Return FStepShiftCourse
        End Get
        Set(ByVal value As Integer)
            FStepShiftCourse = value
        End Set
    End Property

    Public Property StepShiftImestr() As Integer
        Get
            Return FStepShiftImestr
        End Get
        Set(ByVal value As Integer)
            FStepShiftImestr = value
        End Set
    End Property

    Public Property MaxAudNagr() As Integer
        Get
            Return FMaxAudNagr
        End Get
        Set(ByVal value As Integer)
            FMaxAudNagr = value
        End Set
    End Property

    Public Property MinAudNagr() As Integer
        Get
            Return FMinAudNagr
        End Get
        Set(ByVal value As Integer)
            FMinAudNagr = value
        End Set
    End Property

    Public Property SCountEx() As Integer
        Get
            Return FSCountEx
        End Get
        Set(ByVal value As Integer)
            FSCountEx = value
        End Set
    End Property

    Public Property MaxCountEx() As Integer
        Get
            Return FMaxCountEx
        End Get
        Set(ByVal value As Integer)
            FMaxCountEx = value
        End Set
    End Property

    Public Property HoursEx() As Integer
        Get
            Return FHoursEx
        End Get
        Set(ByVal value As Integer)
            FHoursEx = value
        End Set
    End Property

    Public Property HoursZach() As Single
        Get
            Return FHoursZ
        End Get
        Set(ByVal value As Single)
            FHoursZ = value
        End Set
    End Property

    Public Property HoursZachO() As Single
        Get
            Return FHoursZo
        End Get
        Set(ByVal value As Single)
            FHoursZo = value
        End Set
    End Property

    ''' <summary>
    ''' As the Default property, obj(vIDProfil) returns these rows. IsNull maps a null IDProfil to
    ''' 0, so profile 0 also matches rows with no profile set.
    ''' </summary>
    Default Public ReadOnly Property DPhizRows(ByVal vIDProfil As Integer) As DataRow()

        Get
            Return DTableOZ.Select("IsPhizk=true and VidObject<>" & 3 & " and IsNull(IDProfil,0)=" & vIDProfil)
        End Get

    End Property

    ''' <summary>The physical-education rows of the profile (DPhizRows) under the name BuildPlan checks.</summary>
    Public ReadOnly Property PhaizFullName(ByVal vIDProfil As Integer) As DataRow()
        Get
            Return DPhizRows(vIDProfil)
        End Get
    End Property

    ''' <summary>
    ''' A third name for the same rows as DPhizRows and PhaizFullName.
    ''' </summary>
    Public ReadOnly Property Item(ByVal vIDProfil As Integer) As DataRow()
        Get
            Return DPhizRows(vIDProfil)
        End Get
    End Property

    Public ReadOnly Property DiscRows(ByVal vIDProfil As Integer, Optional ByVal IsWithoutB As Boolean = False, Optional ByVal isOnlyDiffPr As Boolean = False) As DataRow()
        Get
            ' The first cycle with Факультативы set gives the block to exclude; with no such cycle
            ' IDBlockF stays 0 and only rows with IDBlock 0 are dropped.
            Dim FaculRows As ПланыЦиклыRow() = RUPNew.PlanDS.ПланыЦиклы.Select("Факультативы=true")
            Dim IDBlockF As Integer = 0
            If FaculRows.Length > 0 Then IDBlockF = FaculRows(0).Код

            ' Without IsWithoutB, rows of either the plan's КодООП or the given profile qualify.
            ' For example, КодООП 12 and profile 15 give "(IsNull(IDProfil,0)=12 or
            ' IsNull(IDProfil,0)=15)"; with IsWithoutB only the profile-15 part is kept.
            Dim sFilter As String = If(IsWithoutB, "IsNull(IDProfil,0)=" & vIDProfil, "(IsNull(IDProfil,0)=" & GetValueIsDBNull(RUPNew.MyPlanRow!КодООП) & " or IsNull(IDProfil,0)=" & vIDProfil & ")")
            If isOnlyDiffPr Then
                ' Narrows the selection further to rows with TypeObject 3 and IsDiff true, on top
                ' of the profile filter.
                sFilter = sFilter & " and TypeObject=" & 3 & " and IsDiff=true"
            End If
            ' Leaves out the excluded block, elective rows, IsPhizk rows and VidObject 3, then
            ' orders the result by Index.
            Return DTableOZ.Select("IDBlock<>" & IDBlockF & " and not Elective and IsPhizk=false and VidObject<>" & 3 & " and " & sFilter, "Index ASC")

        End Get
    End Property

    Public ReadOnly Property DiscRowsB() As DataRow()
        Get
            Dim FaculRows As ПланыЦиклыRow() = RUPNew.PlanDS.ПланыЦиклы.Select("Факультативы=true")
            Dim IDBlockF As Integer = 0
            If FaculRows.Length > 0 Then IDBlockF = FaculRows(0).Код
            ' Uses the same exclusions and ordering as DiscRows, but matches only the plan's
            ' КодООП and no separate profile.
            Return DTableOZ.Select("IDBlock<>" & IDBlockF & " and not Elective and IsPhizk=false and VidObject<>" & 3 & " and IsNull(IDProfil,0)=" & GetValueIsDBNull(RUPNew.MyPlanRow!КодООП), "Index ASC")
        End Get
    End Property

    Public ReadOnly Property DFaculRows(ByVal vIDProfil As Integer) As DataRow()

        Get
            Dim FaculRows As ПланыЦиклыRow() = RUPNew.PlanDS.ПланыЦиклы.Select("Факультативы=true")
            Dim IDBlockF As Integer = 0
            If FaculRows.Length > 0 Then IDBlockF = FaculRows(0).Код

            ' Takes the rows DiscRows leaves out: those in the excluded block or marked Elective,
            ' with a null Elective treated as false. Only vIDProfil is matched and no sort order
            ' is given.
            Return DTableOZ.Select("(IDBlock=" & IDBlockF & " or IsNull(Elective,false)) and IsNull(IDProfil,0)=" & vIDProfil)
        End Get

    End Property

    Public Property ZETForPrAndIGA(ByVal index1 As Integer, ByVal index2 As Integer) As Single
        Get
            ' No bounds check, so an index above CountC or CountI raises an error from the array.
            Return FZETForPrAndIGA(index1, index2)
        End Get
        Set(ByVal value As Single)
            FZETForPrAndIGA(index1, index2) = value
        End Set
    End Property

    Public ReadOnly Property FirstCourse() As Integer
        Get
            Dim vres As Integer = 1
            ' Walks from the last course down to the first and overwrites vres at each course with
            ' hours, so the lowest such course wins. With CountC 4 and hours only on courses 2 and
            ' 3, vres becomes 3, then 2, and 2 is returned. With no hours at all, 1 is returned.
            For vkurs As Integer = CountC To 1 Step -1
                If RUP.ModulPlan.HoursFullItogWithFTD(vkurs, 0, 0) > 0 Then vres = vkurs
            Next
            Return vres
        End Get
    End Property

End Class
