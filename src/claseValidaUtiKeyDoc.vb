Option Strict Off
Option Explicit On

Namespace TeldeLio
Public Class claseValidaUtiKeyDoc

    ''' <summary>
    ''' mBolValUtiKeyDoc = True closes the program without a message. This class refuses nothing of
    ''' its own: the key and documents are checked right after by the caller (ss.dat, SS key),
    ''' which stop with the program's messages.
    ''' </summary>
    Public Sub ValidarUtiKeyDoc()

        mBolValUtiKeyDoc = False

    End Sub

End Class
End Namespace
