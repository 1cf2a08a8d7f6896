''' <summary>
''' Three integer-backed enumerations of codes: ParamCheck and TypeCheck kinds, plus the six-member
''' Cases. ParamCheck numbers 1–9 and then jumps to 25–28, while TypeCheck runs 1–24 and then 29.
''' The two enums therefore share values only in the lower range.
''' </summary>
Module MINOTIX_Enum
    Enum ParamCheck
        ChangeObj = 1
        MoveObj = 2
        UpdateCmpt = 3
        UpdatePS = 4
        UpdateHAndW = 5
        UpdateKaf = 6
        UpdateCmptLink = 7
        UpdateAltBlock = 8
        UpdateTitle = 9
        ' Kinds of the elective-block check (stored as IdTypeCheck, after the TypeCheck kinds).
        AddAltBlock = 25
        AddAltBlockChild = 26
        UpdateAltBlockReadDVAlt = 27
        DelAltBlock = 28
    End Enum

    Enum TypeCheck
        Add = 1
        Delete = 2
        Rename = 3
        Move = 4
        Offset = 5
        Imestr = 6
        ZE = 7
        Hours = 8
        Weeks = 9
        Ministry = 10
        OOP = 11
        Profil = 12
        EduOrg = 13
        EduOrgChild = 14
        Faculty = 15
        Kafedra = 16
        Kvalif = 17
        Obobr = 18
        Dolg = 19

        AddBlock = 20
        DeleteBlock = 21
        ElectObjInBlock = 22
        ChangeParent = 23
        Ctrl = 24
        ' The elective-block check is stored as IdCheck UpdateAltBlock (its NameCheck).
        CheckIUPAltBlock = 8
        ''' <summary>
        ''' Numbered 29, passing over 25–28, which ParamCheck holds for its elective-block kinds.
        ''' </summary>
        ImestrChild = 29
    End Enum

    Enum Cases
        Im = 1
        Rod = 2
        Dat = 3
        Vin = 4
        Tvor = 5
        Pred = 6
    End Enum
End Module
