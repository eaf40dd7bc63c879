Option Strict Off
Option Explicit On

Namespace TeldeLio
Public Class claseExhibeLogo

    Private imgLogo As Image
    Private imgSierra As Image

    ''' <summary>
    ''' Loads the small logo (modLogoChico) and the maker's logo (modLogoSierra) from the paths
    ''' that the globals give; a blank image where the file is missing or unreadable.
    ''' </summary>
    Public Sub clase_ExhibeLogo()

        imgLogo = Leer_Imagen(modLogoChico)
        imgSierra = Leer_Imagen(modLogoSierra)

    End Sub

    Public ReadOnly Property clase_imgLogo() As Image
        Get
            If imgLogo Is Nothing Then imgLogo = Leer_Imagen(modLogoChico)
            Return imgLogo
        End Get
    End Property

    Public ReadOnly Property clase_imgSierra() As Image
        Get
            If imgSierra Is Nothing Then imgSierra = Leer_Imagen(modLogoSierra)
            Return imgSierra
        End Get
    End Property

    Private Function Leer_Imagen(ByVal strArchivo As String) As Image

        Try
            If strArchivo <> "" AndAlso System.IO.File.Exists(strArchivo) Then
                Using fs As New System.IO.FileStream(strArchivo, System.IO.FileMode.Open, System.IO.FileAccess.Read), img As Image = Image.FromStream(fs)
                    Return New Bitmap(img)
                End Using
            End If
        Catch ex As Exception
        End Try
        Return New Bitmap(1, 1)

    End Function

End Class
End Namespace
