Imports System.IO
Imports System.IO.Compression

Namespace jaltavan.Compress

    ''' <summary>
    ''' Zip archives in memory, for uploads and for the export and import of a project folder.
    ''' </summary>
    Public Class CompressionHelper

        ''' <summary>
        ''' Zips the files under their own names, without folders.
        ''' </summary>
        Public Shared Function CompressFiles(ByVal szFiles() As String) As Byte()
            Using ms As New MemoryStream
                Using zip As New ZipArchive(ms, ZipArchiveMode.Create, True)
                    For Each szFile As String In szFiles
                        If Not String.IsNullOrEmpty(szFile) Then
                            zip.CreateEntryFromFile(szFile, szFile.Substring(szFile.LastIndexOfAny({"\"c, "/"c}) + 1))
                        End If
                    Next
                End Using
                Return ms.ToArray()
            End Using
        End Function

        ''' <summary>
        ''' Zips every file under the folder, named by its path inside it.
        ''' </summary>
        Public Shared Function CompressFolder(ByVal szFolder As String) As Byte()
            Dim szBase As String = Path.GetFullPath(szFolder).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
            Using ms As New MemoryStream
                Using zip As New ZipArchive(ms, ZipArchiveMode.Create, True)
                    For Each szFile As String In Directory.GetFiles(szBase, "*", SearchOption.AllDirectories)
                        zip.CreateEntryFromFile(szFile, szFile.Substring(szBase.Length).Replace(Path.DirectorySeparatorChar, "/"c))
                    Next
                End Using
                Return ms.ToArray()
            End Using
        End Function

        ''' <summary>
        ''' Unpacks a zip into the folder, creating it and replacing files of the same name.
        ''' </summary>
        Public Shared Sub DecompressFolder(ByVal data() As Byte, ByVal szFolder As String)
            Dim szBase As String = Path.GetFullPath(Directory.CreateDirectory(szFolder).FullName)
            Using zip As New ZipArchive(New MemoryStream(data), ZipArchiveMode.Read)
                For Each entry As ZipArchiveEntry In zip.Entries
                    Dim szTarget As String = Path.GetFullPath(Path.Combine(szBase, entry.FullName))
                    If Not szTarget.StartsWith(szBase, StringComparison.Ordinal) Then Continue For
                    If entry.Name = "" Then
                        Directory.CreateDirectory(szTarget)
                    Else
                        Directory.CreateDirectory(Path.GetDirectoryName(szTarget))
                        entry.ExtractToFile(szTarget, True)
                    End If
                Next
            End Using
        End Sub

    End Class

End Namespace
