''' <summary>
''' Settings object made of auto-implemented properties: seven Boolean switches, all False except
''' AllowPAtt, and three string filters, two empty and FindTProgOOP set to "0".
''' </summary>
Public Class CParamConvertGOS_3_plus
    Public Property ClearSpec() As Boolean = False
    Public Property ClearFGOSInfo() As Boolean = False
    Public Property ClearCmpt() As Boolean = False
    Public Property ClearPivot() As Boolean = False
    Public Property ConvertPhiz() As Boolean = False
    Public Property RenameCycle() As Boolean = False
    Public Property FindCodeOOP() As String = ""
    Public Property FindNameOOP() As String = ""
    Public Property FindTProgOOP() As String = "0"
    Public Property AllowPAtt() As Boolean = True
End Class
