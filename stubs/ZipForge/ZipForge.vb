' Stand-in for the ZipForge component of ComponentAce ZipForge.NET, which is not available here.
' Only the members the program calls; the zip work is done by System.IO.Compression.
Imports System
Imports System.IO
Imports System.IO.Compression

Namespace ComponentAce.Compression.ZipForge
    Public Class ZipForge
        Public Property FileName As String
        Public Property BaseDir As String = ""

        Private zipArchivo As ZipArchive
        Private strMascara As String
        Private intEntrada As Integer

        ' FileMode.Open opens an existing archive to read it; any other mode writes a new one.
        Public Sub OpenArchive(ByVal modo As FileMode)
            CloseArchive()
            Dim bolLeer As Boolean = (modo = FileMode.Open)
            Dim stmArchivo As New FileStream(FileName, modo, If(bolLeer, FileAccess.Read, FileAccess.ReadWrite))
            Try
                zipArchivo = New ZipArchive(stmArchivo, If(bolLeer, ZipArchiveMode.Read, ZipArchiveMode.Create))
            Catch
                stmArchivo.Dispose()
                Throw
            End Try
        End Sub

        ' Adds the files of BaseDir that match the mask, stored under their own names.
        Public Sub AddFiles(ByVal mascara As String)
            For Each strArchivo As String In Directory.GetFiles(Path.Combine(BaseDir, Path.GetDirectoryName(mascara)), Path.GetFileName(mascara))
                zipArchivo.CreateEntryFromFile(strArchivo, Path.GetFileName(strArchivo))
            Next
        End Sub

        ' Extracts the entries whose file name matches the mask into BaseDir, keeping their folders
        ' and overwriting files already there.
        Public Sub ExtractFiles(ByVal mascara As String)
            Dim strBase As String = Path.GetFullPath(Path.Combine(BaseDir, "."))
            For Each entArchivo As ZipArchiveEntry In zipArchivo.Entries
                If Coincide(entArchivo, mascara) Then
                    Dim strDestino As String = Path.GetFullPath(Path.Combine(strBase, entArchivo.FullName.Replace("\", "/").Replace("/", Path.DirectorySeparatorChar)))
                    Directory.CreateDirectory(Path.GetDirectoryName(strDestino))
                    entArchivo.ExtractToFile(strDestino, True)
                End If
            Next
        End Sub

        ' Safe to call when no archive is open.
        Public Sub CloseArchive()
            If zipArchivo IsNot Nothing Then
                zipArchivo.Dispose()
                zipArchivo = Nothing
            End If
        End Sub

        Public Function FindFirst(ByVal mascara As String, ByRef item As ComponentAce.Compression.Archiver.ArchiveItem) As Boolean
            strMascara = mascara
            intEntrada = -1
            Return FindNext(item)
        End Function

        Public Function FindNext(ByRef item As ComponentAce.Compression.Archiver.ArchiveItem) As Boolean
            Do
                intEntrada += 1
                If intEntrada >= zipArchivo.Entries.Count Then Return False
            Loop Until Coincide(zipArchivo.Entries(intEntrada), strMascara)
            Dim strRuta As String = zipArchivo.Entries(intEntrada).FullName.Replace("\", "/")
            If item Is Nothing Then item = New ComponentAce.Compression.Archiver.ArchiveItem
            item.FileName = strRuta.Substring(strRuta.LastIndexOf("/") + 1)
            item.StoredPath = strRuta.Substring(0, strRuta.LastIndexOf("/") + 1).Replace("/", Path.DirectorySeparatorChar)
            Return True
        End Function

        ' Folder entries never match. "*.*" matches every file, also one without an extension.
        Private Function Coincide(ByVal entArchivo As ZipArchiveEntry, ByVal mascara As String) As Boolean
            Dim strRuta As String = entArchivo.FullName.Replace("\", "/")
            Dim strNombre As String = strRuta.Substring(strRuta.LastIndexOf("/") + 1)
            If strNombre = "" Then Return False
            Return mascara = "*.*" OrElse LCase(strNombre) Like LCase(mascara)
        End Function
    End Class
End Namespace
