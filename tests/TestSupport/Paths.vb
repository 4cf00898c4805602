' Test helper: where the repository lies (the folder holding Directory.Build.props and sql/).
Public NotInheritable Class Paths
    ''' <summary>
    ''' Holds the result of the first successful search. It stays Nothing until a folder matches, so
    ''' a failed search runs again on every read.
    ''' </summary>
    Private Shared _repoRoot As String

    Public Shared ReadOnly Property RepoRoot As String
        Get
            If _repoRoot Is Nothing Then
                ' Each start folder is walked up to the file-system root, and the first ancestor
                ' that holds both Directory.Build.props and a sql folder wins. A start that is
                ' Nothing is skipped.
                For Each start In {AppDomain.CurrentDomain.BaseDirectory, Path.GetDirectoryName(GetType(Paths).Assembly.Location), Environment.CurrentDirectory}
                    Dim d = If(start Is Nothing, Nothing, New DirectoryInfo(start))
                    While d IsNot Nothing
                        If File.Exists(Path.Combine(d.FullName, "Directory.Build.props")) AndAlso Directory.Exists(Path.Combine(d.FullName, "sql")) Then
                            _repoRoot = d.FullName
                            Return _repoRoot
                        End If
                        d = d.Parent
                    End While
                Next
                Throw New DirectoryNotFoundException("No folder holding Directory.Build.props above " & AppDomain.CurrentDomain.BaseDirectory)
            End If
            Return _repoRoot
        End Get
    End Property
End Class
