''' <summary>
''' Holds one program-wide Boolean flag, ChineseVersion, which defaults to False.
''' </summary>
Module Globle
    Public ChineseVersion As Boolean
End Module
