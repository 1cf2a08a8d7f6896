Option Strict Off
Option Explicit On

Partial Public Class CGDCmpt
End Class
