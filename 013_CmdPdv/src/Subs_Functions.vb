''' <summary>
''' Shared helpers that append timestamped lines to a log file on the working directory's drive, and
''' find or remove integer pairs in a list by comparing their contents.
''' </summary>
Module Subs_Functions

    Public Function Grabar_ErrLog(ByVal strMsgLog As String) As Boolean

        Dim swBitacora As IO.StreamWriter = Nothing
        Try
            ' Mid(CurDir(), 1, 2) keeps the drive prefix, e.g. "C:" from "C:\Apps", and True makes
            ' the writer append.
            swBitacora = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Bitacora_CmdEle.log", True)
            swBitacora.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog)
            swBitacora.Close()

        Catch ex As Exception
            If swBitacora IsNot Nothing Then swBitacora.Dispose()

            ' Open or write errors never propagate; the caller only sees False.
            Return False

        End Try


        Return True

    End Function

    Public Function ContainsPair(ByVal biDimLst As List(Of Integer()), _
                                 ByVal pairToSearch As Integer()) As Boolean

        For Each pair As Integer() In biDimLst
            ' Entries with a different length are skipped, and equal-length entries match on
            ' indexes 0 and 1 only.
            If pair.Length = pairToSearch.Length Then
                If pair(0) = pairToSearch(0) AndAlso _
                   pair(1) = pairToSearch(1) Then

                    Return True

                End If
            End If
        Next

        Return False

    End Function

    'biDimLst.Remove(pairToRemove) no funcionaba
    Public Sub RemovePair(ByVal biDimLst As List(Of Integer()), _
                          ByVal pairToRemove As Integer())

        Dim foundIdx As Integer = -1

        For idx As Integer = 0 To biDimLst.Count - 1

            Dim pair As Integer() = biDimLst(idx)

            If pair.Length = pairToRemove.Length Then
                If pair(0) = pairToRemove(0) AndAlso _
                   pair(1) = pairToRemove(1) Then

                    foundIdx = idx
                Exit For

                End If
            End If
        Next

        ' Only the first match is removed; -1 leaves the list unchanged.
        If foundIdx <> -1 Then biDimLst.RemoveAt(foundIdx)

    End Sub

End Module
