' The obfuscator's string table. This file holds none of the program's hidden strings: GetString
' gives an empty string, so the code that reads them runs without their text. IsEnabled is the
' obfuscator's guard, a flag: it answers False for the indexes whose handlers return at once on
' True (and login.SignIn.vb's empty Then), True for the others, so that every guarded handler runs.
Namespace StringResources
    Public Module StringTable
        Private ReadOnly Disabled As Integer() = {172, 212, 216, 444, 448, 456, 460, 704, 712, 724, 736, 744, 768, 776, 1172}

        Public Function GetString(ByVal index As Integer) As String
            Return ""
        End Function

        Public Function IsEnabled(ByVal index As Integer) As Boolean
            Return Array.IndexOf(Disabled, index) < 0
        End Function
    End Module
End Namespace
