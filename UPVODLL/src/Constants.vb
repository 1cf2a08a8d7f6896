' Holds program-wide state that any code can read and change. It contains mode flags, Win32 cursor
' and drawing imports with the constants passed to them, shared colors and brushes, enums for
' codes used across plan editing, and build information. The fields are public module members, so
' they form one shared instance for the whole process. Brushes are created from the colors once,
' when the module is initialized.
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.ApplicationServices

Module Constants

    ''' <summary>The plan is open for reading only; editing handlers leave it unchanged.</summary>
    Public bReadOnlyMode As Boolean = False
    'CursorAPI const
    Public Declare Function DrawIconEx Lib "user32"(hDC As IntPtr, xLeft As Integer, _
    ByVal yTop As Integer, ByVal hIcon As IntPtr, ByVal cxWidth As Integer, _
    ByVal cyWidth As Integer, ByVal istepIfAniCur As Integer, ByVal hbrFlickerFreeDraw As Integer, _
    ByVal diFlags As Integer) As Integer

    ''' <summary>
    ''' Declared Unicode so the path is marshalled as a wide string to match the W entry point.
    ''' </summary>
    Public Declare Unicode Function LoadCursorFromFile Lib "user32" Alias _
    "LoadCursorFromFileW"(ByVal lpFileName As String) As IntPtr

    ''' <summary>
    ''' With GCL_HCURSOR (-12), replaces the cursor stored for the window's whole class rather than
    ''' the cursor of one control.
    ''' </summary>
    Public Declare Function SetClassLong Lib "user32" Alias _
    "SetClassLongA"(ByVal hwnd As IntPtr, ByVal nIndex As Integer, _
    ByVal dwNewLong As Integer) As Integer

    ''' <summary>
    ''' With OCR_NORMAL (32512), replaces the standard arrow cursor for the whole system. CopyIcon
    ''' can supply a separate handle, for example from GetCursor, to pass here.
    ''' </summary>
    Public Declare Function SetSystemCursor Lib "user32" (ByVal hcur _
    As IntPtr, ByVal id As Integer) As Integer

    Public Declare Function GetCursor Lib "user32" () As IntPtr

    Public Declare Function CopyIcon Lib "user32" (ByVal hcur As _
    IntPtr) As IntPtr

    ''' <summary>
    ''' Returns milliseconds since boot as a signed Integer, so the value turns negative after about
    ''' 24.8 days. Differences between two readings remain correct across that wrap.
    ''' </summary>
    Public Declare Function GetTickCount Lib "kernel32" () As Integer

    Public Const DI_NORMAL = 3
    ''' <summary>
    ''' These are DrawText flags that are combined with Or, for example DT_SINGLELINE Or DT_VCENTER
    ''' = 36.
    ''' </summary>
    Public Const DT_SINGLELINE = 32
    Public Const DT_VCENTER = 4
    Public Const DT_CALCRECT = 1024
    Public Const GCL_HCURSOR = (-12)
    Public Const OCR_NORMAL = 32512
    Public sngKoeffMax As Single = 0
    Public defSelIndexZoom As Integer = 2
    ' 06.09.13 Это пропущено было при переносе
    Public DisableUpdURL As Boolean = False

    Public bPrintPlan As Boolean = False
    Public bPrintEduPart As Boolean = False
    Public bToExcel As Boolean = False

    Public OfflineDB As Boolean = True

    'Для цвета фона
    Public cColor1 As Color = Color.LightYellow
    Public cColor2 As Color = Color.PaleTurquoise
    Public cColor3 As Color = Color.Lavender
    Public cColor4 As Color = Color.AliceBlue
    Public cLightOrange As Color = Color.Moccasin
    Public cSecondColor As Color = Color.Cornsilk
    Public cColorGroupRow As Color = Color.FromArgb(255, 169, 240, 250)
    Public cColorGroupRow2 As Color = Color.FromArgb(255, 244, 254, 255)
    Public cColorEvenRow As Color = Color.FromArgb(255, 231, 242, 254)
    Public cColorOddRow As Color = Color.White
    Public cColorKafName As Color = Color.FromArgb(255, 243, 237, 248)
    Public cColorHeader_Super As Color = Color.Ivory
    Public cColorHeader_Main As Color = Color.Yellow
    Public cColorHeader_SubMain As Color = Color.LemonChiffon
    Public DisableNews As Boolean = False
    Public cPaleGreen As Color = Color.FromArgb(255, 212, 255, 212)
    Public cPale2Green As Color = Color.FromArgb(255, 212, 255, 202)
    Public cLightGreen As Color = Color.FromArgb(255, 220, 255, 226)
    Public cLightGray As Color = Color.FromArgb(255, 244, 244, 244)
    Public cLightBlue As Color = Color.FromArgb(255, 221, 242, 251)
    Public cSkyBlue As Color = Color.FromArgb(255, 159, 234, 255)

    ''' <summary>
    ''' Each brush takes a copy of the Color value when the module starts, because Color is a
    ''' structure. Reassigning cPaleGreen later does not change brPaleGreen, and disposing a shared
    ''' brush breaks every user of it.
    ''' </summary>
    Public brPaleGreen As New SolidBrush(cPaleGreen)
    Public brLightGreen As New SolidBrush(cLightGreen)
    Public brLightGray As New SolidBrush(cLightGray)
    Public brSilver As New SolidBrush(Color.Silver)
    Public AOC As Boolean = True

    Public edit As Boolean = False

    'Signature Control
    Public cursorHandle As IntPtr = IntPtr.Zero

    'FlexCell const
    'Вертикальное выравнивпание
    Public Const fxCenter As Short = 8
    Public Const fxLeft As Short = 6
    'Запрещенные символы
    Public Const fxMaskDef As Integer = 0
    Public Const fxMaskDigital As Integer = 6

    'Для настройки ширина колонок в предварительном просмотре
    Public CmptAuto As Boolean

    ''' <summary>
    ''' The four values rise in order: 3.5, 3.75, 4.0, 4.5.
    ''' </summary>
    Public Const GOS_3_plus As Single = 3.5F
    Public Const GOS_3_pp As Single = 3.75F
    Public Const GOS_4 As Single = 4.0F
    Public Const GOS_5 As Single = 4.5F

    ''' <summary>
    ''' The enum starts at 1, so a variable left at its default of 0 matches no named member. Status
    ''' below behaves the same way.
    ''' </summary>
    Public Enum iTypeP
        path = 1
        post = 2
        main = 3
        view = 4
    End Enum
    Public Enum LevelDisc
        None = 0
        Base = 1
        Advanced = 2
        Elective = 3
    End Enum

    ''' <summary>
    ''' Adaptation and Adaptation_Online are aliases of Adapt (1) and AdaptOnline (3). AdaptOnline
    ''' equals Adapt Or Online (1 Or 2 = 3), even though the enum has no Flags attribute.
    ''' </summary>
    Public Enum TypeImgAdaptOnline                  '17.03.09
        None = 0
        Adapt = 1
        Online = 2
        AdaptOnline = 3
        Adaptation = 1
        Adaptation_Online = 3
    End Enum

    Public Enum Status
        Added = 1
        Modified = 2
        Deleted = 3
    End Enum

    Public Enum ReduceType
        None = 0
        General = 1
        Detail = 2
    End Enum

    Public Enum TypeWorkIndicator
        Cmpt = 0
        IndWithoutDist = 1
        IndWithDist = 2
    End Enum

    ''' <summary>
    ''' Level codes of Планы.КодУровняОбразования as CRUP.EduForm reads them (EduSpec 1, EduBak 2,
    ''' EduMag 3, EduSPO 4, EduNPO 6, EduAsp 7, EduOrd 10, EduInt 11, EduAssist 12). SPO is the
    ''' "по профессии" level (former NPO), SPOAppend the "по специальности" one.
    ''' </summary>
    Public Enum EduForm
        Specialist = 1
        Bakalavr = 2
        Magistr = 3
        SPOAppend = 4
        SPO = 6
        Aspirant = 7
        Ordinatura = 10
        Internatura = 11
        Asistent = 12
        Специальность = 1
        Аспирантура = 7
        Ординатура = 10
        Интернатура = 11
        АссистСтажерство = 12
    End Enum

    Public Enum TypeViewIndex '01.06.2011
        WithZero = 0
        WithoutZero = 1
        Redact = 2
    End Enum

    'Печать. 09.10.2009
    Public PrintSelColor As Color = Color.FromArgb(255, 230, 230, 225)
    ''' <summary>
    ''' Like the brushes above, this brush captures PrintSelColor once, so later changes to that
    ''' color do not reach it.
    ''' </summary>
    Public BrashPrintSel As New SolidBrush(PrintSelColor)

    Public Enum TypeGYP
        DefaultGYP = 0
        CalendarGYP = 1
    End Enum

    ''' <summary>Case of a study-form name in clParamProt.FormType: nominative … prepositional.</summary>
    Public Enum FormNormDoc
        FormGof = 0
        FormGof1 = 1
        FormGof2 = 2
        FormGofA = 3
        FormGofB = 4
        FormGofC = 5
    End Enum

    ''' <summary>How CRUP.ReplaceKaf matches departments of the new list (DialogReplaceKaf: 1 by name, 2 by number).</summary>
    Public Enum CompareRefBookCaf
        CompareName = 1
        CompareCodeWriting = 2
    End Enum

    ''' <summary>Codes of activity kinds (CPlan.GetVZ): 108, the hours for examinations ("Контроль").</summary>
    Public Enum ItemsVZ
        Контроль = 108
    End Enum
    '13.10.13 Переименовал
#Region "Информация о проекте"
    ''' <summary>
    ''' Read once, when the module is first used, and fixed for the rest of the run.
    ''' </summary>
    Public ReadOnly MyApplicationName As String = Application.ProductName
    ''' <summary>
    ''' This build number is a literal that is edited by hand. It does not come from
    ''' Application.ProductVersion, so the two can differ.
    ''' </summary>
    Public ReadOnly MyApplicationVersionNum As Int32 = 40367   '- number of build
    Public ReadOnly MyApplicationVersionDate As Date = #2/21/2025#  ' - date of build
    ''' <summary>
    ''' Adds a "v " prefix to the assembly's product version string for display.
    ''' </summary>
    Public ReadOnly MyApplicationVersionNumString As String = "v " & Application.ProductVersion
#End Region
End Module
