''' <summary>
''' Holds a symbol's code, name, symbol text and font name, plus the CGYP passed to the constructor,
''' which no member here reads back.
''' </summary>
Public Class CSymbol
    Private fCode As Integer
    Private fName As String
    Private fSymbol As String
    Private fFontName As String
    Private fParentGYP As CGYP
    ''' <summary>
    ''' Values are stored as given, with no checks, so a Nothing string stays Nothing until a setter
    ''' replaces it.
    ''' </summary>
    Public Sub New(ByVal vCode As Integer, ByVal vName As String, ByVal vSymbol As String, ByVal vFontName As String, ByVal vParentGYP As CGYP)
        fCode = vCode
        fSymbol = vSymbol
        fFontName = vFontName
        fParentGYP = vParentGYP
        ' Name goes through its setter while other fields are assigned directly; that setter only
        ' stores the value.
        Me.Name = vName
    End Sub
    Public Property Code() As Integer
        Set(ByVal value As Integer)
            fCode = value
        End Set
        Get
            Return fCode
        End Get
    End Property
    ''' <summary>
    ''' Returns the same fSymbol field that Symbol exposes.
    ''' </summary>
    Private Overloads Function sSymbol() As String
        Return fSymbol
    End Function
    Public Property Symbol() As String
        Set(ByVal value As String)
            fSymbol = value
        End Set
        Get
            Return fSymbol
        End Get
    End Property
    Public Property Name() As String
        Set(ByVal vName As String)
            fName = vName
        End Set
        Get
            Return fName
        End Get
    End Property
    Public Property FontName() As String
        Set(ByVal value As String)
            fFontName = value
        End Set
        Get
            ' Returns whatever the constructor or setter stored in fFontName.
            Return fFontName
        End Get
    End Property
End Class
