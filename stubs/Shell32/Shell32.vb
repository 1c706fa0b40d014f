' Stand-in for the Windows shell's COM interop assembly Shell32, which cannot be had here: only the
' members that fichiers_eleves calls, reading .zip archives through System.IO.Compression.

Public Class Shell

    ''' <summary>An existing folder or .zip file gives its Folder; anything else, Nothing.</summary>
    Public Function [NameSpace](ByVal vDir As Object) As Folder
        Dim chemin As String = CStr(vDir)
        If Directory.Exists(chemin) OrElse (File.Exists(chemin) AndAlso chemin.EndsWith(".zip", StringComparison.OrdinalIgnoreCase)) Then
            Return New Folder(chemin)
        End If
        Return Nothing
    End Function

End Class

Public Class Folder

    Private ReadOnly chemin As String

    Friend Sub New(ByVal chemin As String)
        Me.chemin = chemin
    End Sub

    ''' <summary>The top-level entries of the .zip archive: its root files and first folders.</summary>
    Public Function Items() As FolderItems
        Dim noms As New List(Of String)
        Using archive As ZipArchive = ZipFile.OpenRead(chemin)
            For Each entree As ZipArchiveEntry In archive.Entries
                Dim nom As String = Premier(entree)
                If nom <> "" AndAlso Not noms.Contains(nom) Then noms.Add(nom)
            Next
        End Using
        Return New FolderItems(chemin, noms)
    End Function

    ''' <summary>Extracts the given entries of an archive into this folder under their own names.</summary>
    Public Sub CopyHere(ByVal vItem As Object, Optional ByVal vOptions As Object = Nothing)
        Dim items As FolderItems = DirectCast(vItem, FolderItems)
        Using archive As ZipArchive = ZipFile.OpenRead(items.archive)
            For Each entree As ZipArchiveEntry In archive.Entries
                If entree.Name <> "" AndAlso items.noms.Contains(Premier(entree)) Then
                    Dim cible As String = Path.Combine(chemin, entree.FullName.Replace("\"c, "/"c))
                    Directory.CreateDirectory(Path.GetDirectoryName(cible))
                    entree.ExtractToFile(cible, True)
                End If
            Next
        End Using
    End Sub

    Private Shared Function Premier(ByVal entree As ZipArchiveEntry) As String
        Return entree.FullName.Replace("\"c, "/"c).Split("/"c)(0)
    End Function

End Class

Public Class FolderItems

    Friend ReadOnly archive As String
    Friend ReadOnly noms As List(Of String)

    Friend Sub New(ByVal archive As String, ByVal noms As List(Of String))
        Me.archive = archive
        Me.noms = noms
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return noms.Count
        End Get
    End Property

End Class
