Module mdlGlobals

    ' The photograph that is open, and the file that Save writes to ("" until Save as names one).
    Public OpenFilename As String
    Public SaveFilename As String

End Module
