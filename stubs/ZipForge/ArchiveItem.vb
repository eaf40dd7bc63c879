' Stand-in for ArchiveItem of ComponentAce ZipForge.NET: the entry that ZipForge.FindFirst/FindNext fill.
Namespace ComponentAce.Compression.Archiver
    Public Class ArchiveItem
        Public Property FileName As String
        Public Property StoredPath As String
    End Class
End Namespace
