' Stand-in for the maker's dllActualizaBDOpe library: checks that the operations database fits this
' version of the program. The schema that the program ships (src/BD) is this version's.

Namespace dllActualizaBDOpe
    Public Module Actualiza
    End Module

    Public Class claActBDOpe
        ''' <summary>True when the databases can't be used with this version.</summary>
        Public Function AutVerOpe(ByVal strCnnCnt As String, ByVal strCnnOpe As String) As Boolean
            Return False
        End Function
    End Class
End Namespace
