''' <summary>
''' Declares the public class ucPSCmpt; this declaration adds no members.
''' </summary>
Public Class ucPSCmpt

End Class
