''' <summary>
''' Holds one shared instance each of frmhelp and copywrite, reused program-wide.
''' </summary>
Module Module1
    Public hlp As frmhelp = New frmhelp()
    Public copy As copywrite = New copywrite()
End Module
