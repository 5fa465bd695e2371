' Stands in for Shell32 (the Windows shell's COM objects, "Microsoft Shell Controls And Automation"), which
' modOblaLor's Zip and UnZip use to treat a .zip file as a folder. A COM Shell object crashes Mono, so the zip
' work is done here with System.IO.Compression. Only the members Zip and UnZip call are here.
Imports System.IO
Imports System.IO.Compression

Namespace Shell32

    Public Class Shell

        ''' <summary>
        ''' The folder at a full path: a directory, or a .zip file seen as a folder.
        ''' </summary>
        Public Function [NameSpace](vDir As Object) As Folder
            Return New Folder(CStr(vDir))
        End Function

    End Class

    Public Class Folder

        Private ReadOnly mPath As String

        Friend Sub New(sPath As String)
            mPath = sPath
        End Sub

        Public ReadOnly Property Items As FolderItems
            Get
                Return New FolderItems(mPath)
            End Get
        End Property

        ''' <summary>
        ''' Copies into this folder. Into a .zip: a file path (stored under its own name, replacing an entry of that
        ''' name). Into a directory: the items of a .zip folder, extracted (existing files are replaced). The
        ''' options of the shell (no progress dialog, ...) change nothing here.
        ''' </summary>
        Public Sub CopyHere(vItem As Object, Optional vOptions As Object = Nothing)
            If TypeOf vItem Is FolderItems Then
                Using oZip As ZipArchive = ZipFile.OpenRead(DirectCast(vItem, FolderItems).ZipPath)
                    For Each oEntry As ZipArchiveEntry In oZip.Entries
                        Dim sTarget As String = Path.Combine(mPath, oEntry.FullName)
                        If oEntry.Name = "" Then
                            Directory.CreateDirectory(sTarget)
                        Else
                            Directory.CreateDirectory(Path.GetDirectoryName(sTarget))
                            oEntry.ExtractToFile(sTarget, True)
                        End If
                    Next
                End Using
            Else
                Dim sFile As String = CStr(vItem)
                ' The program's paths may use \ as well as /.
                Dim sName As String = sFile.Substring(sFile.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)
                Using oZip As ZipArchive = ZipFile.Open(mPath, ZipArchiveMode.Update)
                    Dim oOld As ZipArchiveEntry = oZip.GetEntry(sName)
                    If oOld IsNot Nothing Then oOld.Delete()
                    oZip.CreateEntryFromFile(sFile, sName)
                End Using
            End If
        End Sub

    End Class

    ''' <summary>
    ''' The items of a .zip folder, as handed to Folder.CopyHere.
    ''' </summary>
    Public Class FolderItems

        Friend ReadOnly ZipPath As String

        Friend Sub New(sZipPath As String)
            ZipPath = sZipPath
        End Sub

    End Class

End Namespace
