' Builds the wind file table by scanning a directory for .wnd files, optionally recursing into
' subfolders, and numbering every file in one sequence across the whole scan.
Namespace Dataset4
Public Class WindFiles
    Inherits Cap88Pc.Data4.Cap88TableBase(Of WindFile)
    Sub New(ByVal directoryName As String, ByVal includeSubDirectories As Boolean)
        Me.Load(directoryName, includeSubDirectories, True)
    End Sub
    ''' <summary>
    ''' Shared by the recursive calls so ids stay unique across folders; it is reset only when
    ''' clearFirst is true.
    ''' </summary>
    Private _fileId As Integer = 1
    Sub Load(ByVal directoryName As String, ByVal includeSubDirectories As Boolean, Optional ByVal clearFirst As Boolean = True)
        If clearFirst Then
            Me.Clear()
            _fileId = 1
        End If

        Dim errorMessage As String = ""
        If includeSubDirectories Then
            Try
                For Each d As String In IO.Directory.GetDirectories(directoryName)
                    ' Passing False keeps the table and counter intact, and subfolders load before
                    ' this folder's own files.
                    Load(d, includeSubDirectories, False)
                Next
            Catch ex As Exception
                Dim msg As String = "Error. Unable to load wind folder. " & ex.Message
                WriteToLog(msg, ex)
                errorMessage &= msg & vbCrLf
            End Try
        End If

        Try
            ' With two files in one subfolder and one in the root, the subfolder files get ids 1
            ' and 2 and the root file gets 3.
            For Each f As String In IO.Directory.GetFiles(directoryName, "*.wnd")
                Dim wndFile As New WindFile(ReadTextFile(f), f)
                wndFile.FileName = f
                wndFile.FileListId = CStr(_fileId)
                _fileId += 1
                Me.Add(wndFile)
            Next
        Catch ex As Exception
            Dim msg As String = "Error. Unable to load wind file. " & ex.Message
            WriteToLog(msg, ex)
            errorMessage &= msg & vbCrLf
        End Try

        ' Errors are gathered rather than thrown at once, so a failing subfolder still lets this
        ' folder's files load, and the parent call catches and appends the thrown message.
        If errorMessage <> "" Then
            Throw New Exception("Error(s) loading wind files. See Message Log for more details. " & vbCrLf & errorMessage)
        End If
    End Sub

End Class
End Namespace
