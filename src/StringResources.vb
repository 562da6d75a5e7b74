' The obfuscator's string table. This file holds none of the program's hidden strings: GetString
' gives an empty string and IsEnabled gives True for every index, so the code that reads them runs
' without their text.
Namespace StringResources
    Public Module StringTable
        Public Function GetString(ByVal index As Integer) As String
            Return ""
        End Function

        Public Function IsEnabled(ByVal index As Integer) As Boolean
            Return True
        End Function
    End Module
End Namespace
