Partial Module Main

    ' Topics of RunHelp: the main guide (Doc\helpUpVpo.chm), the instruction (HelpUpVO.pdf), the
    ' presentation of the plan layout (МакетUpVO.ppsx), postgraduate plans under FGT 2022.
    Public Const hlpMain As Integer = 0
    Public Const hlpCourse As Integer = 1
    Public Const hlpTitle As Integer = 2
    Public Const hlpAspFGT2022 As Integer = 6

    Public Enum enumHelp
        ' The instruction for the updated attestation-commission protocol (HelpPereattNew.pdf).
        METHODICS = 7
    End Enum

    ''' <summary>
    ''' ПланыЦиклы.ТипБлока of the groups of a plan: a module.
    ''' </summary>
    Public Enum GroupType
        [Module] = SOLBEFEN.Global.TypeBlock.Module
    End Enum

End Module
