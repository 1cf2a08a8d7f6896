Partial Public Class CRUP

#Region "Протоколы организаций по шаблону общего протокола"

    ' tsbPereattReport_Click calls each of these when its template lies under Dat. Each fills its
    ' own template the way CreateFReportProtokol fills Dat\ProtokolReport.frx, with the same
    ' template-not-found message.

    Public Sub CreateProtokolMIROFEN()
        CreateFReportProtokol("Dat\ProtokolMIROFEN.frx")
    End Sub

    Public Sub CreateProtokolDORVIVAN()
        CreateFReportProtokol("Dat\ProtokolDORVIVAN.frx")
    End Sub

    Public Sub CreateReportProtokolSelvoTix()
        CreateFReportProtokol("Dat\ProtokolReportSelvoTix.frx")
    End Sub

    Public Sub CreateProtokol_BRIVIRIO()
        CreateFReportProtokol("Dat\ProtokolReport_BRIVIRIO.frx")
    End Sub

    Public Sub CreateProtokol_ZENTAREX()
        CreateFReportProtokol("Dat\ProtokolReport_ZENTAREX.frx")
    End Sub

    Public Sub CreateProtokol_GALRARO()
        CreateFReportProtokol("Dat\ProtokolReport_GALRARO.frx")
    End Sub

    Public Sub CreateProtokol_WELNOTIA()
        CreateFReportProtokol("Dat\ProtokolReport_WELNOTIA.frx")
    End Sub

    Public Sub CreateProtokol_GARVAVO()
        CreateFReportProtokol("Dat\ProtokolReport_GARVAVO.frx")
    End Sub

    Public Sub CreateProtokol_CALVEFEN()
        CreateFReportProtokol("Dat\ProtokolReport_CALVEFEN.frx")
    End Sub

    ''' <summary>
    ''' Called when the NORROVAN template exists or flagLANRIVO is set, so the NORROVAN template is
    ''' taken when present and the LANRIVO one otherwise. Like isFileExistsProtokol it looks in
    ''' NetPath, then UOPath, then the program's Dat.
    ''' </summary>
    Public Sub CreateProtokol_NORROVAN()
        Dim sName As String = If(isFileExistsNORROVAN(), "Dat\ProtokolReport_NORROVAN.frx", "Dat\ProtokolReport_LANRIVO.frx")
        Dim sPath As String = IO.Path.Combine(NetPath, sName)
        If Not IO.File.Exists(sPath) Then sPath = IO.Path.Combine(UOPath, sName)
        If Not IO.File.Exists(sPath) Then sPath = sName
        CreateFReportProtokol(sPath)
    End Sub

#End Region

    ' The card of client 2339 is the KSU one (its OPOP items use fFormVELVALIO with the KSU
    ' templates), built from Dat\KSUMapComp.frx.
    Public Sub CreateCardCmptVELVALIO()
        CreateCardCmptKSU()
    End Sub

    ' The OPOP of client 3404 (FormTORLATIA) is built from Dat\МГУТиУOPOP.frx.
    Public Sub CreateOPOP_MGUTiU()
        CreateOPOP_ObraLor()
    End Sub

End Class
