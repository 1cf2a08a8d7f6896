''' <summary>Класс, описывающий объект "параметр программы"</summary>
Public Class CParamItem

    ''' <summary>
    ''' Stays 0 unless set from outside; CParamMng.ImportParamInDS stores the new branch row's code
    ''' here for the sOO item.
    ''' </summary>
    Private fID As Integer = 0
    Private fKey As String
    Private fName As String
    ''' <summary>
    ''' Holds the working value, which CParamMng loads from the INI files or the path variables and
    ''' writes back when saving.
    ''' </summary>
    Private fValue As String
    ''' <summary>
    ''' CParamMng.LoadParam copies this into Value when resetting, and falls back to it when a key
    ''' is missing or a read fails.
    ''' </summary>
    Private fDefValue As String
    Private fGlobal As Boolean
    Private fLocked As Boolean
    ''' <summary>
    ''' The type number decides whether an item takes part in a CParamMng load or save, since both
    ''' take an array of types to handle.
    ''' </summary>
    Private fiType As Integer


    'Конструктор
    Public Sub New(ByVal vKey As String, ByVal vName As String, ByVal vDefValue As String, Optional ByVal vGlobal As Boolean = True, Optional ByVal vLock As Boolean = False, Optional ByVal vType As Integer = 0)
        fKey = vKey
        fName = vName
        fDefValue = vDefValue
        ' Value starts empty rather than at the default; it gets the default only when the manager
        ' resets before loading.
        fValue = ""
        fGlobal = vGlobal
        fLocked = vLock
        fiType = vType
    End Sub

    Public Property ID() As Integer
        Get
            Return fID
        End Get
        Set(ByVal value As Integer)
            fID = value
        End Set
    End Property
    Public Property Key() As String
        Get
            Return fKey
        End Get
        Set(ByVal value As String)
            fKey = value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return fName
        End Get
        Set(ByVal value As String)
            fName = value
        End Set
    End Property
    Public Property Value() As String
        Get
            Return fValue
        End Get
        Set(ByVal value As String)
            fValue = value
        End Set
    End Property
    Public Property DefValue() As String
        Get
            Return fDefValue
        End Get
        Set(ByVal value As String)
            fDefValue = value
        End Set
    End Property
    Public Property IsGlobal() As Boolean
        Get
            Return fGlobal
        End Get
        Set(ByVal value As Boolean)
            fGlobal = value
        End Set
    End Property
    ''' <summary>
    ''' Has no field of its own: it reads and writes the inverse of fGlobal, so setting IsLocal to
    ''' True is the same as setting IsGlobal to False.
    ''' </summary>
    Public Property IsLocal() As Boolean
        Get
            Return Not fGlobal
        End Get
        Set(ByVal value As Boolean)
            fGlobal = Not value
        End Set
    End Property
    ''' <summary>
    ''' CParamMng.ApplyParam skips locked items, so their values are loaded but never saved back.
    ''' </summary>
    Public Property Locked() As Boolean
        Get
            Return fLocked
        End Get
        Set(ByVal value As Boolean)
            fLocked = value
        End Set
    End Property
    ''' <summary>
    ''' Type: 1 - pаботает как глобальный, располагается в реестре и в конфиг файле 
    '''       в разделе   [Common] (пути к каталогам (UOPath, NetPath, RezPostPath, UpdatePath));
    '''       2 - должностные лица; 3 - титульный лист; 
    '''       4 - прочие параметры;
    ''' </summary>
    Public Property iType() As Integer
        Get
            Return fiType
        End Get
        Set(ByVal value As Integer)
            fiType = value
        End Set
    End Property
End Class
