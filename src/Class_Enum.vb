''' <summary>
''' Nests the scope enum, whose values are unit-code prefix lengths.
''' </summary>
Public Class Class_Enum
    Public Class A_Class
        ''' <summary>优生分析的范围，值为单位代码的长度：本市 2，本县 4，本校 6</summary>
        Public Enum YSJB_Val
            本市 = 2
            本县 = 4
            本校 = 6
        End Enum
    End Class
End Class
