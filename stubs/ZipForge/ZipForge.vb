' Stands in for ComponentAce.Compression.ZipForge.ZipForge (ZipForge.NET, a commercial zip component
' that no registry serves). Only the members the suite calls: FileName, OpenArchive(FileMode), BaseDir,
' AddFiles(mask), ExtractFiles(mask), CloseArchive. They make and read real zip archives through
' System.IO.Compression, with the component's default options: Recurse on (masks also match in
' subfolders), paths stored relative to BaseDir, extracted files overwritten and their folders created.
' Masks and paths take Windows rules: "\" or "/" as separator, * and ? wildcards, names matched
' without regard to case.

Namespace ComponentAce.Compression.ZipForge

    Public Class ZipForge
        Inherits System.ComponentModel.Component

        Private _archive As ZipArchive
        Private _stream As FileStream
        Private _path As String

        ''' <summary>The archive file; a relative name is taken from the current directory.</summary>
        Public Property FileName As String

        ''' <summary>Where AddFiles looks for relative masks, what stored paths are relative to,
        ''' and where ExtractFiles writes.</summary>
        Public Property BaseDir As String

        ''' <summary>Create makes a new (empty) archive, replacing any file of that name;
        ''' Open reads an existing one (it is rewritten only when files are added).</summary>
        Public Sub OpenArchive(ByVal mode As FileMode)
            CloseArchive()
            _path = Path.GetFullPath(Native(FileName))
            Select Case mode
                Case FileMode.Open
                    _stream = New FileStream(_path, FileMode.Open, FileAccess.Read, FileShare.Read)
                    _archive = New ZipArchive(_stream, ZipArchiveMode.Read)
                Case FileMode.OpenOrCreate, FileMode.Append
                    If File.Exists(_path) AndAlso New FileInfo(_path).Length > 0 Then
                        _stream = New FileStream(_path, FileMode.Open, FileAccess.ReadWrite)
                        _archive = New ZipArchive(_stream, ZipArchiveMode.Update)
                    Else
                        _stream = New FileStream(_path, FileMode.Create, FileAccess.ReadWrite)
                        _archive = New ZipArchive(_stream, ZipArchiveMode.Create)
                    End If
                Case Else ' Create, CreateNew, Truncate
                    _stream = New FileStream(_path, If(mode = FileMode.CreateNew, FileMode.CreateNew, FileMode.Create), FileAccess.ReadWrite)
                    _archive = New ZipArchive(_stream, ZipArchiveMode.Create)
            End Select
        End Sub

        ''' <summary>Adds the files the mask names (a name, a wildcard, or a path with either).</summary>
        Public Sub AddFiles(ByVal fileMask As String)
            EnsureOpen()
            If _archive.Mode = ZipArchiveMode.Read Then
                ' Opened for reading: reopen the same file for update.
                _archive.Dispose()
                _stream.Dispose()
                _stream = New FileStream(_path, FileMode.Open, FileAccess.ReadWrite)
                _archive = New ZipArchive(_stream, ZipArchiveMode.Update)
            End If
            Dim baseFolder = BaseFolderPath()
            Dim mask = Native(fileMask)
            If Not Path.IsPathRooted(mask) Then mask = Path.Combine(baseFolder, mask)
            Dim folder = ResolveFolder(Path.GetDirectoryName(mask))
            If folder Is Nothing Then Return
            Dim pattern = WildcardRegex(Path.GetFileName(mask))
            For Each f In FilesUnder(folder)
                If Not pattern.IsMatch(Path.GetFileName(f)) Then Continue For
                If String.Equals(Path.GetFullPath(f), _path, StringComparison.OrdinalIgnoreCase) Then Continue For
                Dim entryName = StoredName(f, baseFolder)
                If _archive.Mode = ZipArchiveMode.Update Then
                    Dim old = _archive.GetEntry(entryName)
                    If old IsNot Nothing Then old.Delete()
                End If
                Dim entry = _archive.CreateEntry(entryName, CompressionLevel.Optimal)
                entry.LastWriteTime = File.GetLastWriteTime(f)
                Using src As New FileStream(f, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), dst = entry.Open()
                    src.CopyTo(dst)
                End Using
            Next
        End Sub

        ''' <summary>Extracts the entries whose name matches the mask (in any folder of the archive,
        ''' or the stored path when the mask has one) under BaseDir, keeping their stored folders.</summary>
        Public Sub ExtractFiles(ByVal fileMask As String)
            EnsureOpen()
            Dim baseFolder = BaseFolderPath()
            Dim mask = fileMask.Replace("/"c, "\"c).TrimStart("\"c)
            Dim withPath = mask.Contains("\")
            Dim pattern = WildcardRegex(mask)
            For Each entry In _archive.Entries.ToList()
                Dim stored = entry.FullName.Replace("/"c, "\"c).TrimStart("\"c)
                If stored.EndsWith("\") Then Continue For
                Dim candidate = If(withPath, stored, stored.Substring(stored.LastIndexOf("\"c) + 1))
                If Not pattern.IsMatch(candidate) Then Continue For
                Dim target = Path.Combine(baseFolder, Native(stored))
                Directory.CreateDirectory(Path.GetDirectoryName(target))
                Using src = entry.Open(), dst As New FileStream(target, FileMode.Create, FileAccess.Write)
                    src.CopyTo(dst)
                End Using
                File.SetLastWriteTime(target, entry.LastWriteTime.DateTime)
            Next
        End Sub

        ''' <summary>Writes and releases the archive. Does nothing when none is open.</summary>
        Public Sub CloseArchive()
            If _archive IsNot Nothing Then
                Try
                    _archive.Dispose()
                Finally
                    _archive = Nothing
                    If _stream IsNot Nothing Then _stream.Dispose()
                    _stream = Nothing
                End Try
            ElseIf _stream IsNot Nothing Then
                _stream.Dispose()
                _stream = Nothing
            End If
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then CloseArchive()
            MyBase.Dispose(disposing)
        End Sub

        Private Sub EnsureOpen()
            If _archive Is Nothing Then Throw New InvalidOperationException("ZipForge: the archive is not open.")
        End Sub

        Private Function BaseFolderPath() As String
            If String.IsNullOrEmpty(BaseDir) Then Return Directory.GetCurrentDirectory()
            Dim folder = Path.GetFullPath(Native(BaseDir))
            Return If(ResolveFolder(folder), folder)
        End Function

        ' Every file in the folder and its subfolders; linked folders (junctions, symbolic links) are
        ' not entered, so a link back up the tree can't loop.
        Private Shared Function FilesUnder(ByVal folder As String) As List(Of String)
            Dim found As New List(Of String)(Directory.GetFiles(folder))
            For Each d In Directory.GetDirectories(folder)
                If (File.GetAttributes(d) And FileAttributes.ReparsePoint) = 0 Then found.AddRange(FilesUnder(d))
            Next
            Return found
        End Function

        ' Entry name relative to BaseDir when the file lies under it, else the file name alone.
        Private Shared Function StoredName(ByVal file As String, ByVal baseFolder As String) As String
            Dim full = Path.GetFullPath(file)
            Dim root = baseFolder.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
            Dim rel As String
            If full.StartsWith(root, StringComparison.OrdinalIgnoreCase) Then
                rel = full.Substring(root.Length)
            Else
                rel = Path.GetFileName(full)
            End If
            Return rel.Replace(Path.DirectorySeparatorChar, "/"c)
        End Function

        ' Windows paths to this system's separators.
        Private Shared Function Native(ByVal p As String) As String
            If p Is Nothing Then Return ""
            If Path.DirectorySeparatorChar = "/"c Then Return p.Replace("\"c, "/"c)
            Return p
        End Function

        ' The folder as it exists on disk, each part matched without regard to case; Nothing if absent.
        Private Shared Function ResolveFolder(ByVal folder As String) As String
            If String.IsNullOrEmpty(folder) Then folder = Directory.GetCurrentDirectory()
            folder = Path.GetFullPath(folder)
            If Directory.Exists(folder) Then Return folder
            Dim root = Path.GetPathRoot(folder)
            Dim current = root
            For Each part In folder.Substring(root.Length).Split(New Char() {Path.DirectorySeparatorChar}, StringSplitOptions.RemoveEmptyEntries)
                Dim exact = Path.Combine(current, part)
                If Directory.Exists(exact) Then
                    current = exact
                Else
                    Dim found = Directory.GetDirectories(current).FirstOrDefault(Function(d) String.Equals(Path.GetFileName(d), part, StringComparison.OrdinalIgnoreCase))
                    If found Is Nothing Then Return Nothing
                    current = found
                End If
            Next
            Return current
        End Function

        Private Shared Function WildcardRegex(ByVal mask As String) As Regex
            If mask = "" OrElse mask = "*.*" Then mask = "*"
            Dim rx = "^" & Regex.Escape(mask).Replace("\*", ".*").Replace("\?", ".") & "$"
            Return New Regex(rx, RegexOptions.IgnoreCase Or RegexOptions.CultureInvariant)
        End Function

    End Class

End Namespace
