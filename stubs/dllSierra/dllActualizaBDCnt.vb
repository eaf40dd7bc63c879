' Stand-in for the maker's dllActualizaBDCnt.dll (database version check at start-up). It applies no update: it
' reads the version vector that the program keeps in OpeVersion (one "1" per update applied, as Leer_TablaVersionOpe
' counts it) and refuses a database that records more updates than this version of the program knows.
Imports System.Data.SqlClient

Namespace dllActualizaBDCnt
    Public Class claActBDCnt

        Friend Const intVersionesPrograma As Integer = 37

        ''' <summary>True when the database can't work with this version of the program.</summary>
        Public Function AutVerCnt(ByVal strCnnBDCnt As String, ByVal strCnnBDOpe As String) As Boolean
            Return Versiones_BD(strCnnBDOpe) > intVersionesPrograma
        End Function

        ''' <summary>Count of "1"s in the first column of OpeVersion; 0 where it can't be read.</summary>
        Friend Shared Function Versiones_BD(ByVal strCnn As String) As Integer
            Dim strVector As String = ""
            Try
                Using cnn As New SqlConnection(strCnn)
                    cnn.Open()
                    Using cmd As New SqlCommand("SELECT * FROM OpeVersion", cnn)
                        strVector = CStr(cmd.ExecuteScalar())
                    End Using
                End Using
            Catch ex As Exception
                strVector = ""
            End Try
            Return Len(strVector) - Len(Replace(strVector, "1", ""))
        End Function

    End Class
End Namespace
