' Declares a progress-callback delegate type and a structure pairing two Decimal values.
Partial Public Class CPlanModule

    Public Delegate Sub ProgressUpd(ByVal incr As Integer, ByVal text As String, ByVal status As Integer)

    ''' <summary>
    ''' Value type, so each assignment copies both fields.
    ''' </summary>
    Public Structure TotalSPO3ppSum
        Public MaxVal As Decimal
        Public AudVal As Decimal
    End Structure

End Class
