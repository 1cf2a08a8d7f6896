''' <summary>
''' Holds the description of one control kind: its ID, name, abbreviation, note, a set of flags, an
''' attribute string, an upper limit and a default flag. The constructor fills everything except
''' Note. Every member except ID can be changed later through properties. cCtrlCnt keeps a reference
''' to one instance and reads Max from it each time a count is set, so changing Max later affects
''' how later counts are clamped.
''' </summary>
Public Class cCtrl
    Private i_ID As Integer = 0
    Private s_name As String = ""
    Private s_abbr As String = ""
    Private s_note As String = ""
    Private b_zach As Boolean = False
    Private b_ex As Boolean = False
    Private b_for_pract As Boolean = False
    Private b_for_footer As Boolean = False
    ''' <summary>
    ''' Starts as True, but the constructor always overwrites it with bAttest.
    ''' </summary>
    Private b_attest As Boolean = True
    Private i_max As String = ""
    Private s_attrC As String = ""
    Private b_def_value As Boolean = False

    ''' <summary>
    ''' The argument order differs from the field order: bIsEx comes before bIsZach, so positional
    ''' callers must pass the exam flag first. Note is not a parameter and stays an empty string
    ''' until it is set. If def_val is omitted, DefVal stays False.
    ''' </summary>
    Public Sub New(ByVal iID As Integer, ByVal sName As String, ByVal sAbbr As String, ByVal bIsEx As Boolean, ByVal bIsZach As Boolean, ByVal bForPr As Boolean, ByVal bForFooter As Boolean, ByVal bAttest As Boolean, ByVal sAttrC As String, ByVal iMax As Integer, Optional ByVal def_val As Boolean = False)
        i_ID = iID
        s_name = sName
        s_abbr = sAbbr
        b_zach = bIsZach
        b_ex = bIsEx
        b_for_pract = bForPr
        b_for_footer = bForFooter
        b_attest = bAttest
        s_attrC = sAttrC
        i_max = iMax
        b_def_value = def_val
    End Sub

    ''' <summary>
    ''' ID has no setter, so it is fixed at construction; cCtrlCnt copies it as its own ID.
    ''' </summary>
    Public ReadOnly Property ID() As Integer
        Get
            Return i_ID
        End Get
    End Property
    Public Property Name() As String
        Get
            Return s_name
        End Get
        Set(ByVal Value As String)
            s_name = Value
        End Set
    End Property
    Public Property Abbr() As String
        Get
            Return s_abbr
        End Get
        Set(ByVal Value As String)
            s_abbr = Value
        End Set
    End Property
    Public Property Note() As String
        Get
            Return s_note
        End Get
        Set(ByVal Value As String)
            s_note = Value
        End Set
    End Property
    Public Property IsEx() As Boolean
        Get
            Return b_ex
        End Get
        Set(ByVal Value As Boolean)
            b_ex = Value
        End Set
    End Property
    Public Property IsZach() As Boolean
        Get
            Return b_zach
        End Get
        Set(ByVal Value As Boolean)
            b_zach = Value
        End Set
    End Property
    Public Property ForPractice() As Boolean
        Get
            Return b_for_pract
        End Get
        Set(ByVal Value As Boolean)
            b_for_pract = Value
        End Set
    End Property
    Public Property ForFooter() As Boolean
        Get
            Return b_for_footer
        End Get
        Set(ByVal Value As Boolean)
            b_for_footer = Value
        End Set
    End Property
    Public Property IsAttest() As Boolean
        Get
            Return b_attest
        End Get
        Set(ByVal Value As Boolean)
            b_attest = Value
        End Set
    End Property

    Public Property AttrC() As String
        Get
            Return s_attrC
        End Get
        Set(ByVal Value As String)
            s_attrC = Value
        End Set
    End Property

    Public Property DefVal() As Boolean
        Get
            Return b_def_value
        End Get
        Set(ByVal Value As Boolean)
            b_def_value = Value
        End Set
    End Property

    ''' <summary>
    ''' This is the upper bound cCtrlCnt uses when clamping counts; for example, with Max 4,
    ''' assigning 7 to a count stores 4.
    ''' </summary>
    Public Property Max() As Integer
        Get
            Return i_max
        End Get
        Set(ByVal Value As Integer)
            i_max = Value
        End Set
    End Property

End Class
