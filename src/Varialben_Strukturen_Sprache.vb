''' <summary>
''' Holds the shared language setting, which starts as the text "english".
''' </summary>
Module Varialben_Strukturen_Sprache
    Public language As String = "english"
End Module
