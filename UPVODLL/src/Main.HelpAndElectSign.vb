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

    ''' <summary>
    ''' Saves the default electronic signature (name, position, key) into the database table
    ''' Параметры as ElectSignFIO, ElectSignDolg and ElectSignKey, which DRANOLOR.Global.LoadSignParam
    ''' reads back. False when there is no connection.
    ''' </summary>
    Public Function SaveElectSignParam(ByVal vFIO As String, ByVal vDolgn As String, ByVal vKey As String) As Boolean
        If Not SOLBEFEN.Global.ChkConnect() Then Return False
        For Each p As String() In {New String() {"ElectSignFIO", vFIO}, New String() {"ElectSignDolg", vDolgn}, New String() {"ElectSignKey", vKey}}
            Using cmd As New System.Data.SqlClient.SqlCommand("UPDATE Параметры SET Значение = @v WHERE Параметр = @p; " &
                                                              "IF @@ROWCOUNT = 0 INSERT INTO Параметры (Параметр, Значение) VALUES (@p, @v)", SOLBEFEN.Global.cnn)
                cmd.Parameters.AddWithValue("@p", p(0))
                cmd.Parameters.AddWithValue("@v", p(1))
                cmd.ExecuteNonQuery()
            End Using
        Next
        Return True
    End Function

End Module
