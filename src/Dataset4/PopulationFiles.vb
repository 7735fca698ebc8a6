' Builds a collection of population files by reading every ".pop" file in a folder, optionally
' walking its subfolders first, and gives each file a running numeric identifier. Failures are
' logged and collected, then reported together in one exception after loading ends.
Namespace Dataset4


    Public Class PopulationFiles
        Inherits Cap88Pc.Data4.Cap88TableBase(Of PopulationFile)

        ''' <summary>
        ''' Running counter shared by the recursive calls, so identifiers stay unique across
        ''' folders. It is reset only when the collection is cleared.
        ''' </summary>
        Private _fileId As Integer = 1
        Public Sub New(directoryName As String, includeSubDirectories As Boolean)
            Load(directoryName, includeSubDirectories)
        End Sub
        Public Sub Load(directoryName As String, includeSubDirectories As Boolean, Optional clearFirst As Boolean = True)

            If clearFirst Then
                Me.Clear()
                _fileId = 1
            End If

            Dim exceptionMessage As String = ""
            If includeSubDirectories Then
                Try
                    For Each directory As String In IO.Directory.GetDirectories(directoryName)
                        ' Passing False keeps earlier results and the counter, so files in
                        ' subfolders are numbered before this folder's own files. If one subfolder
                        ' fails, the remaining subfolders are skipped.
                        Me.Load(directory, includeSubDirectories, False)
                    Next
                Catch ex As Exception
                    Dim msg As String = "Error. Unable to load population folder. " & ex.Message
                    General.WriteToLog(msg, ex)
                    exceptionMessage &= msg & vbNewLine
                End Try
            End If

            Try
                ' If one file fails, the rest of this folder is skipped, but files already added
                ' stay.
                For Each fileName As String In IO.Directory.GetFiles(directoryName, "*.pop")
                    Dim pf As New PopulationFile(General.ReadTextFile(fileName), fileName)
                    pf.FileListId = CStr(_fileId)
                    _fileId += 1
                    Me.Add(pf)
                Next
            Catch ex As Exception
                Dim msg As String = "Error. Unable to load population file. " & ex.Message
                General.WriteToLog(msg, ex)
                exceptionMessage &= msg & vbNewLine
            End Try

            ' Throwing only after both passes keeps every file that did load in the collection.
            If Not exceptionMessage = "" Then
                Throw New Exception("Error(s) loading population files. See Message Log for more details. " & vbNewLine & exceptionMessage)
            End If


        End Sub

    End Class

End Namespace
