' The obfuscator's hiding of the program's own strings (ModX.CodeX.A, ModX.ProviderX). This file
' holds none of the hidden strings: CodeX.A gives an empty string and ProviderX is empty, so the
' code that reads them runs without their text.
Public Module ModX
    Public ProviderX As String = ""

    Public Class CodeX
        Public Shared Function A(ByVal key As String) As String
            Return ""
        End Function
    End Class
End Module
