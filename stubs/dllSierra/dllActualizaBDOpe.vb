' Stand-in for the maker's dllActualizaBDOpe.dll (brings the operations database up to this version). It has no
' update scripts, so it applies none.
Namespace dllActualizaBDOpe
    Public Class claActBDOpe

        ''' <summary>True when the operations database lacks updates of this version (none can be applied here).</summary>
        Public Function AutVerOpe(ByVal strCnnBDCnt As String, ByVal strCnnBDOpe As String) As Boolean
            Return dllActualizaBDCnt.claActBDCnt.Versiones_BD(strCnnBDOpe) < dllActualizaBDCnt.claActBDCnt.intVersionesPrograma
        End Function

    End Class
End Namespace
