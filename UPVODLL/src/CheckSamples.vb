''' <summary>
''' Base of the checks of a plan against its individual plans (clMINOTIX).
''' </summary>
Public MustInherit Class CheckSamples

    ''' <summary>Case numbers of the object names (clMINOTIX.NameObj): Obj, the genitive after a check's name.</summary>
    Public Enum cls
        Obj = 2
    End Enum

End Class

Namespace Global.CBRS.Common
    ''' <summary>ПланыСтроки.ТипОбъекта of the rows the IUP checks compare (clMINOTIX.CheckKaf.vb).</summary>
    Public Enum TypesObjRUP
        Discipline = 2
        Practice = 3
        GIA = 6
    End Enum
End Namespace
