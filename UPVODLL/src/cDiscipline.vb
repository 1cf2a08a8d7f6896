''' <summary>
''' Holds a discipline's study plan as a tree: cDisciplina builds a Collection of cDiscCourse, and
''' each course builds a Collection of cDiscImestr semesters, all indexed from 1. Each semester owns
''' two cVZHours tables made from the discipline's CollVZ. One table is read and written through
''' Hours, IntHours, PjHours and DistHours, and the other through the matching OZ properties.
''' Course-level properties store nothing of their own: every read loops over semesters 1 to
''' IMestrCount and sums them, while course setters write only into semester 1. cDisciplina must set
''' its CollVZ before creating courses, because each semester constructor reads it.
''' </summary>
Public Class cDiscCourse
    'это для курсов
    Private FDisc As cDisciplina
    ''' <summary>
    ''' FZET and FZETNew are reset and refilled on each read of ZET and ZETNew, so they hold only
    ''' the last computed sum and never act as a cache.
    ''' </summary>
    Private FZET As Single = 0
    Private FZETNew As Single = 0
    ''' <summary>
    ''' Semesters 1 to FIMestrCount, filled once in the constructor; the Collection is 1-based, so
    ''' Imestr(i) is semester number i of this course.
    ''' </summary>
    Private FImestr As Collection
    Private FIsStudy As Boolean = False
    Private FIMestrCount As Integer
    ''' <summary>
    ''' These counters work like FZET: each is zeroed and re-summed by its own property getter, so
    ''' reading the field directly gives 0 or a stale total.
    ''' </summary>
    Private FEx As Integer
    Private FZach As Integer
    Private FZachO As Integer
    Private FKP As Integer
    Private FKR As Integer
    Private FKontrRab As Integer
    Private FOcenka As Integer
    Private FEsse As Integer
    Private FRef As Integer
    Private FRGR As Integer
    Private FNumber As Integer

	''' <summary>
	''' vDisc must already expose CollVZ, because every semester built here reads it. vNumber is
	''' the position of the course inside its discipline, starting at 1.
	''' </summary>
	Public Sub New(ByVal vDisc As cDisciplina, ByVal vIMestrCount As Integer, ByVal vNumber As Integer)
        ' FIMestrCount must be set before the loop below. If vIMestrCount is 0 or less, no
        ' semesters are created, every sum returns 0, and the setters that write to Imestr(1) have
        ' no semester to reach.
        FIMestrCount = vIMestrCount
        FNumber = vNumber
        FDisc = vDisc
        FEx = 0
        FZach = 0
        FZachO = 0
        FKP = 0
        FKR = 0
        FKontrRab = 0
        FEsse = 0
        FOcenka = 0
        FRef = 0
        FRGR = 0

        FImestr = New Collection
        For i As Integer = 1 To FIMestrCount
            ' Passing Me gives the semester a reference to its owning course, and i becomes its
            ' number within the course.
            Dim A As New cDiscImestr(FDisc, Me, i)
            FImestr.Add(A)
        Next
    End Sub
    Public ReadOnly Property IsStudy As Boolean
        Get
            ' True as soon as any semester has IsStudy set, and the loop stops there; a course
            ' with no semesters reports False.
            FIsStudy = False
            For i As Integer = 1 To FIMestrCount
                If Imestr(i).IsStudy Then
                    FIsStudy = True
                    Exit For
                End If
            Next
            Return FIsStudy
        End Get

    End Property
    ''' <summary>
    ''' The count is fixed at construction and always matches the number of items in FImestr.
    ''' </summary>
    Public ReadOnly Property IMestrCount
        Get
            Return FIMestrCount
        End Get
    End Property
    Public ReadOnly Property ZET As Single
        Get
            ' Example: semesters with xZET 2.5 and 3 give ZET = 5.5; the sum is recomputed on
            ' every read, so edits to semesters show up at once.
            FZET = 0
            For i As Integer = 1 To FIMestrCount
                FZET += Imestr(i).xZET
            Next
            Return FZET
        End Get
    End Property
    Public ReadOnly Property ZETNew As Single
        Get
            FZETNew = 0
            For i As Integer = 1 To FIMestrCount
                FZETNew += Imestr(i).xZETNew
            Next
            Return FZETNew
        End Get
    End Property
    ''' <summary>
    ''' As the Default property, course(hType) means course.Hours(hType). It sums each semester's
    ''' Integer Hours(hType); for example, 36 and 72 under key 107 give 108.
    ''' </summary>
    Default Public ReadOnly Property Hours(ByVal hType As Integer) As Single
        Get
            Hours = 0
            For i As Integer = 1 To FIMestrCount
                Hours += Imestr(i).Hours(hType)
            Next
        End Get
    End Property
    ''' <summary>
    ''' Same summing pattern, but it reads the semesters' IntHours, which is column 2 of their first
    ''' table.
    ''' </summary>
    ReadOnly Property IntHours(ByVal hType As Integer) As Single
        Get
            IntHours = 0
            For i As Integer = 1 To FIMestrCount
                IntHours += Imestr(i).IntHours(hType)
            Next
        End Get
    End Property
    ''' <summary>
    ''' Sums the semesters' PjHours, which keep Single precision, so fractional project hours
    ''' survive the total.
    ''' </summary>
    ReadOnly Property PjHours(ByVal hType As Integer) As Single
        Get
            PjHours = 0
            For i As Integer = 1 To FIMestrCount
                PjHours += Imestr(i).PjHours(hType)
            Next
        End Get
    End Property
    ''' <summary>
    ''' Uses key 1000, the same key that cDiscImestr.AllHours reads, so it equals the sum of the
    ''' semesters' AllHours.
    ''' </summary>
    Public ReadOnly Property AllHours As Integer
        Get
            AllHours = 0
            For i As Integer = 1 To FIMestrCount
                AllHours += Imestr(i).Hours(1000)
            Next
        End Get
    End Property
    Public Property HoursZ(ByVal hType As Integer) As Single
        Get
            ' The getter sums HoursOZ, which comes from each semester's second table. The setter
            ' writes only semester 1, so setting 10 while semester 2 holds 4 makes the next read
            ' return 14.
            HoursZ = 0
            For i As Integer = 1 To FIMestrCount
                HoursZ += Imestr(i).HoursOZ(hType)
            Next
        End Get
        Set(ByVal value As Single)
            Imestr(1).HoursOZ(hType) = value
        End Set
    End Property
    Property IntHoursZ(ByVal hType As Integer) As Single
        Get
            ' Follows the HoursZ rules: the read sums IntHoursOZ over all semesters, and the write
            ' goes to semester 1 only.
            IntHoursZ = 0
            For i As Integer = 1 To FIMestrCount
                IntHoursZ += Imestr(i).IntHoursOZ(hType)
            Next
        End Get
        Set(ByVal value As Single)
            Imestr(1).IntHoursOZ(hType) = value
        End Set
    End Property
    Property PjHoursZ(ByVal hType As Integer) As Single
        Get
            ' Follows the HoursZ rules for PjHoursOZ; values stay Single on both read and write.
            PjHoursZ = 0
            For i As Integer = 1 To FIMestrCount
                PjHoursZ += Imestr(i).PjHoursOZ(hType)
            Next
        End Get
        Set(ByVal value As Single)
            Imestr(1).PjHoursOZ(hType) = value
        End Set
    End Property
    Public Property AllHoursZ As Integer
        Get
            ' Total under key 1000 in the second table. The setter puts the whole value into
            ' semester 1, so other semesters still add to what the getter returns.
            AllHoursZ = 0
            For i As Integer = 1 To FIMestrCount
                AllHoursZ += Imestr(i).HoursOZ(1000)
            Next
        End Get
        Set(ByVal value As Integer)
            Imestr(1).HoursOZ(1000) = value
        End Set
    End Property
    Public ReadOnly Property Imestr(ByVal index As Integer) As cDiscImestr
        Get
            ' Index runs from 1 to IMestrCount; any other index makes the Collection lookup throw
            ' before the cast.
            Imestr = CType(FImestr(index), cDiscImestr)
        End Get
    End Property
    Public ReadOnly Property Ex As Integer
        Get
            ' Adds up the per-semester Ex values, which are only ever set on cDiscImestr.
            FEx = 0
            For i As Integer = 1 To FIMestrCount
                FEx += Imestr(i).Ex
            Next
            Return FEx
        End Get
    End Property
    Public ReadOnly Property Zach As Integer
        Get
            ' Zach, ZachO, KP, KR, KontrRab, Ocenka, Esse, Ref and RGR all follow the Ex pattern:
            ' zero the field, then add each semester's value.
            FZach = 0
            For i As Integer = 1 To FIMestrCount
                FZach += Imestr(i).Zach
            Next
            Return FZach
        End Get
    End Property
    Public ReadOnly Property ZachO As Integer
        Get
            FZachO = 0
            For i As Integer = 1 To FIMestrCount
                FZachO += Imestr(i).ZachO
            Next
            Return FZachO
        End Get
    End Property
    Public ReadOnly Property KP As Integer
        Get
            FKP = 0
            For i As Integer = 1 To FIMestrCount
                FKP += Imestr(i).KP
            Next
            Return FKP
        End Get
    End Property
    Public ReadOnly Property KR As Integer
        Get
            FKR = 0
            For i As Integer = 1 To FIMestrCount
                FKR += Imestr(i).KR
            Next
            Return FKR
        End Get
    End Property
    Public ReadOnly Property KontrRab As Integer
        Get
            FKontrRab = 0
            For i As Integer = 1 To FIMestrCount
                FKontrRab += Imestr(i).KontrRab
            Next
            Return FKontrRab
        End Get
    End Property
    Public ReadOnly Property Ocenka As Integer
        Get
            FOcenka = 0
            For i As Integer = 1 To FIMestrCount
                FOcenka += Imestr(i).Ocenka
            Next
            Return FOcenka
        End Get
    End Property
    Public ReadOnly Property Esse As Integer
        Get
            FEsse = 0
            For i As Integer = 1 To FIMestrCount
                FEsse += Imestr(i).Esse
            Next
            Return FEsse
        End Get
    End Property
    Public ReadOnly Property Ref As Integer
        Get
            FRef = 0
            For i As Integer = 1 To FIMestrCount
                FRef += Imestr(i).Ref
            Next
            Return FRef
        End Get
    End Property
    Public ReadOnly Property RGR As Integer
        Get
            FRGR = 0
            For i As Integer = 1 To FIMestrCount
                FRGR += Imestr(i).RGR
            Next
            Return FRGR
        End Get
    End Property
    Public ReadOnly Property Number As Integer
        Get
            ' The course's 1-based position within its discipline, as given by cDisciplina's
            ' constructor loop.
            Return FNumber
        End Get
    End Property
End Class
''' <summary>
''' One semester of one course. It keeps plain counters and ZET values set from outside, plus two
''' hour tables that are addressed by an hour-type key and a form column.
''' </summary>
Public Class cDiscImestr
    'это для семеста
    Private FDisc As cDisciplina
    ''' <summary>
    ''' The owning course, supplied by cDiscCourse's constructor.
    ''' </summary>
    Private FCourse As cDiscCourse
    Private FIsStudy As Boolean
    Private FIsEx As Boolean
    ''' <summary>
    ''' Set only from outside through xZET; cDiscCourse.ZET and ZETNew add these fields across
    ''' semesters.
    ''' </summary>
    Private FxZET As Single       'ЭЗЕТ(в ЗЕТ)
    Private FxZETNew As Single    'ЭЗЕТ(в ЗЕТ) для нового учебного плана
    ''' <summary>
    ''' VZH backs the plain hour properties and VZHnew backs the OZ ones. The course properties
    ''' HoursZ, IntHoursZ, PjHoursZ and AllHoursZ read VZHnew.
    ''' </summary>
    Private VZH As cVZHours = Nothing
    Private VZHnew As cVZHours = Nothing
    Private FEx As Integer        'Экзамены(в часах)
    Private FZach As Integer
    Private FZachO As Integer
    Private FKP As Integer
    Private FKR As Integer
    Private FKontrRab As Integer
    Private FOcenka As Integer
    Private FEsse As Integer
    Private FRef As Integer
    Private FRGR As Integer
    ''' <summary>
    ''' Only stored and returned by MinZET; nothing in this class derives it.
    ''' </summary>
    Private FMinZET As Single
    Private FNumber As Integer

    Public Sub New(ByVal vDisc As cDisciplina, ByVal vCourse As cDiscCourse, ByVal vNumber As Integer)
        FDisc = vDisc
        FCourse = vCourse
        FNumber = vNumber
        FIsStudy = False
        FIsEx = False
        FxZET = 0
        FxZETNew = 0
        ' FDisc must already be non-null and expose CollVZ here; cDisciplina assigns VZcoll before
        ' it builds any course, which makes this call valid.
        VZH = New cVZHours(FDisc.CollVZ)
        VZHnew = New cVZHours(FDisc.CollVZ)

        FEx = 0
        FZach = 0
        FZachO = 0
        FKP = 0
        FKR = 0
        FKontrRab = 0
        FEsse = 0
        FOcenka = 0
        FRef = 0
        FRGR = 0
        FMinZET = 0

    End Sub
    Public Property IsStudy As Boolean
        Get
            Return FIsStudy
        End Get
        Set(ByVal value As Boolean)
            FIsStudy = value
        End Set
    End Property
    Public Property IsEx As Boolean
        Get
            Return FIsEx
        End Get
        Set(ByVal value As Boolean)
            FIsEx = value
        End Set
    End Property
    Public Property xZET As Single
        Get
            Return FxZET
        End Get
        Set(ByVal value As Single)
            FxZET = value
        End Set
    End Property
    Public Property xZETNew As Single
        Get
            Return FxZETNew
        End Get
        Set(ByVal value As Single)
            FxZETNew = value
        End Set
    End Property
    ''' <summary>
    ''' Every plain hour property goes through here, with hForm picking the column: 1 for Hours, 2
    ''' for IntHours, 3 for PjHours and 4 for DistHours.
    ''' </summary>
    Private Property UniHours(ByVal hType As Integer, ByVal hForm As Integer) As Single
        Get
            UniHours = VZH.VZhours(hType, hForm)
        End Get
        Set(ByVal value As Single)
            VZH.VZhours(hType, hForm) = value
        End Set
    End Property
    ''' <summary>
    ''' The table holds Single but this property is Integer, so the value is rounded on read with
    ''' VB's round-half-to-even rule: 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Public Overloads Property Hours(ByVal hType As Integer) As Integer
        Get
            Hours = UniHours(hType, 1)
        End Get
        Set(ByVal value As Integer)
            UniHours(hType, 1) = value
        End Set
    End Property
    Property IntHours(ByVal hType As Integer) As Integer
        Get
            IntHours = UniHours(hType, 2)
        End Get
        Set(ByVal value As Integer)
            UniHours(hType, 2) = value
        End Set
    End Property
    Property DistHours(ByVal hType As Integer) As Integer
        Get
            DistHours = UniHours(hType, 4)
        End Get
        Set(ByVal value As Integer)
            UniHours(hType, 4) = value
        End Set
    End Property
    ''' <summary>
    ''' Declared Single, unlike Hours and IntHours, so fractional values pass through unchanged.
    ''' </summary>
    Overloads Property PjHours(ByVal hType As Integer) As Single
        Get
            PjHours = UniHours(hType, 3)
        End Get
        Set(ByVal value As Single)
            UniHours(hType, 3) = value
        End Set
    End Property
    ''' <summary>
    ''' AllHours, AllIntHours and AllPjHours read key 1000 of their own column; they are read-only,
    ''' so key 1000 can only be set through Hours(1000) and the like.
    ''' </summary>
    ReadOnly Property AllHours As Integer
        Get
            AllHours = Hours(1000)
        End Get
    End Property
    ReadOnly Property AllIntHours As Integer
        Get
            AllIntHours = IntHours(1000)
        End Get
    End Property
    ReadOnly Property AllPjHours As Single
        Get
            AllPjHours = PjHours(1000)
        End Get
    End Property
    ''' <summary>
    ''' HoursAudit, HoursSRS and HoursEx are fixed-key shortcuts into Hours with keys 1002, 107 and
    ''' 108. cDisciplina.HoursSRS sums the same key 107 across courses.
    ''' </summary>
    Property HoursAudit As Integer
        Get
            Return Hours(1002)
        End Get
        Set(ByVal value As Integer)
            Hours(1002) = value
        End Set
    End Property
    Property HoursSRS As Integer
        Get
            Return Hours(107)
        End Get
        Set(ByVal value As Integer)
            Hours(107) = value
        End Set
    End Property
    Property HoursEx As Integer
        Get
            Return Hours(108)
        End Get
        Set(ByVal value As Integer)
            Hours(108) = value
        End Set
    End Property

    ''' <summary>
    ''' Same mapping as UniHours but on VZHnew, with an extra column 5 that only PrPreparingHoursOZ
    ''' uses.
    ''' </summary>
    Private Property UniHoursOZ(ByVal hType As Integer, ByVal hForm As Integer) As Single
        Get
            UniHoursOZ = VZHnew.VZhours(hType, hForm)
        End Get
        Set(ByVal value As Single)
            VZHnew.VZhours(hType, hForm) = value
        End Set
    End Property
    ''' <summary>
    ''' HoursOZ, IntHoursOZ and DistHoursOZ convert the table's Single to Integer the same way Hours
    ''' does.
    ''' </summary>
    Property HoursOZ(ByVal hType As Integer) As Integer
        Get
            HoursOZ = UniHoursOZ(hType, 1)
        End Get
        Set(ByVal value As Integer)
            UniHoursOZ(hType, 1) = value
        End Set
    End Property
    Property IntHoursOZ(ByVal hType As Integer) As Integer
        Get
            IntHoursOZ = UniHoursOZ(hType, 2)
        End Get
        Set(ByVal value As Integer)
            UniHoursOZ(hType, 2) = value
        End Set
    End Property
    Property DistHoursOZ(ByVal hType As Integer) As Integer
        Get
            DistHoursOZ = UniHoursOZ(hType, 4)
        End Get
        Set(ByVal value As Integer)
            UniHoursOZ(hType, 4) = value
        End Set
    End Property
    Property PrPreparingHoursOZ(ByVal hType As Integer) As Integer
        Get
            PrPreparingHoursOZ = UniHoursOZ(hType, 5)
        End Get
        Set(ByVal value As Integer)
            UniHoursOZ(hType, 5) = value
        End Set
    End Property
    Property PjHoursOZ(ByVal hType As Integer) As Single
        Get
            PjHoursOZ = UniHoursOZ(hType, 3)
        End Get
        Set(ByVal value As Single)
            UniHoursOZ(hType, 3) = value
        End Set
    End Property
    ReadOnly Property AllHoursOZ As Integer
        Get
            AllHoursOZ = HoursOZ(1000)
        End Get
    End Property
    ReadOnly Property AllIntHoursOZ As Integer
        Get
            AllIntHoursOZ = IntHoursOZ(1000)
        End Get
    End Property
    ''' <summary>
    ''' The return type is Integer while PjHoursOZ is Single, so a stored 2.5 under key 1000 comes
    ''' back as 2.
    ''' </summary>
    ReadOnly Property AllPjHoursOZ As Integer
        Get
            AllPjHoursOZ = PjHoursOZ(1000)
        End Get
    End Property
    ''' <summary>
    ''' HoursSRSOZ and HoursExOZ mirror HoursSRS and HoursEx on the second table, with keys 107 and
    ''' 108.
    ''' </summary>
    Property HoursSRSOZ As Integer
        Get
            Return HoursOZ(107)
        End Get
        Set(ByVal value As Integer)
            HoursOZ(107) = value
        End Set
    End Property
    Property HoursExOZ As Integer
        Get
            Return HoursOZ(108)
        End Get
        Set(ByVal value As Integer)
            HoursOZ(108) = value
        End Set
    End Property
    ''' <summary>
    ''' From here on, the counters are plain stored values that start at 0; cDiscCourse adds them
    ''' across its semesters.
    ''' </summary>
    Property Ex As Integer
        Get
            Return FEx
        End Get
        Set(ByVal value As Integer)
            FEx = value
        End Set
    End Property
    Property Zach As Integer
        Get
            Return FZach
        End Get
        Set(ByVal value As Integer)
            FZach = value
        End Set
    End Property
    Property ZachO As Integer
        Get
            Return FZachO
        End Get
        Set(ByVal value As Integer)
            FZachO = value
        End Set
    End Property
    Property KP As Integer
        Get
            Return FKP
        End Get
        Set(ByVal value As Integer)
            FKP = value
        End Set
    End Property
    Property KR As Integer
        Get
            Return FKR
        End Get
        Set(ByVal value As Integer)
            FKR = value
        End Set
    End Property
    Property KontrRab As Integer
        Get
            Return FKontrRab
        End Get
        Set(ByVal value As Integer)
            FKontrRab = value
        End Set
    End Property
    Property Ocenka As Integer
        Get
            Return FOcenka
        End Get
        Set(ByVal value As Integer)
            FOcenka = value
        End Set
    End Property
    Public Property Esse As Integer
        Get
            Return FEsse
        End Get
        Set(ByVal value As Integer)
            FEsse = value
        End Set
    End Property
    Public Property Ref As Integer
        Get
            Return FRef
        End Get
        Set(ByVal value As Integer)
            FRef = value
        End Set
    End Property
    Public Property RGR As Integer
        Get
            Return FRGR
        End Get
        Set(ByVal value As Integer)
            FRGR = value
        End Set
    End Property
    Public Property MinZET As Single
        Get
            Return FMinZET
        End Get
        Set(ByVal value As Single)
            FMinZET = value
        End Set
    End Property
End Class
''' <summary>
''' Root of the tree. It stores descriptive values set from outside, owns the courses, and passes
''' its competence collection to every semester.
''' </summary>
Public Class cDisciplina
    Private FstrName As String
    Private FBlockID As Integer
    Private FParentID As Integer
    Private FParentNum As Integer
    Private FIsAlt As Boolean
    Private FIsEx As Boolean
    ''' <summary>
    ''' CountI and CountC are plain stored values that the constructor sets to 0, whatever
    ''' vCourseCount and vIMestrCount are.
    ''' </summary>
    Private FCountI As Integer
    Private FCountC As Integer
    Private FExpZET As Single
    Private FZET_Perezach As Single
    Private FHours_Perezach As Integer
    Private FZETForEx As Single
    ''' <summary>
    ''' Not set by the constructor, so it starts at the Integer default of 0 until HoursInZET is
    ''' assigned.
    ''' </summary>
    Private FHoursInZET As Integer
    ''' <summary>
    ''' Rewritten on each read of HoursSRS, so it holds only the last computed total.
    ''' </summary>
    Private FHoursSRS As Integer
    Private FCourse As Collection
    ''' <summary>
    ''' FFirstImest and FLastImestr are stored as given and are not checked against the semester
    ''' count.
    ''' </summary>
    Private FFirstImest As Integer
    Private FLastImestr As Integer
    Private VZcoll As Collection      'способность(УК,ПК,СПК)
    Public Sub New(ByVal vCourseCount As Integer, ByVal vIMestrCount As Integer, ByVal VZcollection As Collection)
        ' Must come before the course loop, because each new semester calls CollVZ on this object
        ' and would otherwise build its tables from Nothing.
        VZcoll = VZcollection
        FstrName = ""
        FBlockID = 0
        FParentID = 0
        FCountI = 0
        FCountC = 0
        FExpZET = 0
        FZET_Perezach = 0
        FHours_Perezach = 0
        FZETForEx = 0
        FParentNum = 0
        FHoursSRS = 0
        FIsAlt = False
        FIsEx = False

        ' Builds vCourseCount courses numbered from 1, each with vIMestrCount semesters, so 4
        ' courses with 2 semesters each make 8 semesters and 16 hour tables.
        FCourse = New Collection
        For i As Integer = 1 To vCourseCount
            Dim A As New cDiscCourse(Me, vIMestrCount, i)
            FCourse.Add(A)
        Next
    End Sub
    Property strName As String
        Get
            Return FstrName
        End Get
        Set(ByVal value As String)
            FstrName = value
        End Set
    End Property
    Property BlockID As Integer
        Get
            Return FBlockID
        End Get
        Set(ByVal value As Integer)
            FBlockID = value
        End Set
    End Property
    Property ParentID As Integer
        Get
            Return FParentID
        End Get
        Set(ByVal value As Integer)
            FParentID = value
        End Set
    End Property
    ReadOnly Property CollVZ() As Collection
        Get
            Return VZcoll
        End Get
    End Property
    ReadOnly Property HoursSRS As Single
        Get
            ' Each course's Hours(107) already sums its semesters, so this gives the grand total
            ' for key 107. For example, course totals of 36 and 72 give 108; each Single course
            ' sum is rounded into the Integer field.
            FHoursSRS = 0
            For Each cs As cDiscCourse In FCourse
                FHoursSRS += cs.Hours(107)
            Next
            Return FHoursSRS
        End Get
    End Property
    Property Hours_Perezach As Integer
        Get
            Return FHours_Perezach
        End Get
        Set(ByVal value As Integer)
            FHours_Perezach = value
        End Set
    End Property
    Property ParentNum As Integer
        Get
            Return FParentNum
        End Get
        Set(ByVal value As Integer)
            FParentNum = value
        End Set
    End Property
    Property CountI As Integer
        Get
            Return FCountI
        End Get
        Set(ByVal value As Integer)
            FCountI = value
        End Set
    End Property
    Property CountC As Integer
        Get
            Return FCountC
        End Get
        Set(ByVal value As Integer)
            FCountC = value
        End Set
    End Property
    Property ExpZET As Single
        Get
            Return FExpZET
        End Get
        Set(ByVal value As Single)
            FExpZET = value
        End Set
    End Property
    Property ZET_Perezach As Single
        Get
            Return FZET_Perezach
        End Get
        Set(ByVal value As Single)
            FZET_Perezach = value
        End Set
    End Property
    Property ZETForEx As Single
        Get
            Return FZETForEx
        End Get
        Set(ByVal value As Single)
            FZETForEx = value
        End Set
    End Property
    Property HoursInZET As Integer
        Get
            Return FHoursInZET
        End Get
        Set(ByVal value As Integer)
            FHoursInZET = value
        End Set
    End Property
    Public ReadOnly Property Course(ByVal index As Integer) As cDiscCourse
        Get
            ' Index runs from 1 to the course count passed to the constructor; any other value
            ' makes the Collection lookup throw.
            Course = CType(FCourse(index), cDiscCourse)
        End Get
    End Property
    Property FirstImestr As Integer
        Get
            Return FFirstImest
        End Get
        Set(ByVal value As Integer)
            FFirstImest = value
        End Set
    End Property
    Property LastImestr As Integer
        Get
            Return FLastImestr
        End Get
        Set(ByVal value As Integer)
            FLastImestr = value
        End Set
    End Property
    Property IsAlt As Boolean
        Get
            Return FIsAlt
        End Get
        Set(ByVal value As Boolean)
            FIsAlt = value
        End Set
    End Property
    Property IsEx As Boolean
        Get
            Return FIsEx
        End Get
        Set(ByVal value As Boolean)
            FIsEx = value
        End Set
    End Property
End Class
