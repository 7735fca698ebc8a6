Public Class MigrationUtility

    Private _isFirstRun As Boolean

    ''' <summary>
    ''' On the first run the 4.1 default files replace files of the same name in the user's
    ''' folders; later runs only add the files that are missing and keep the user's.
    ''' </summary>
    Public Sub New(ByVal isFirstRun As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _isFirstRun = isFirstRun

    End Sub
    Private Sub btnV3Source_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnV3Source.Click
        FolderBrowserDialog1.SelectedPath = txtV3Source.Text
        If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
            txtV3Source.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnRun_Click(sender As System.Object, e As System.EventArgs) Handles btnRun.Click
        Me.Cursor = Cursors.WaitCursor
        txtOutput.Text = ""
        If chkCopyDefaultFiles.Checked Then
            CopyDefaultFiles("DatasetFilesFolder")
            CopyDefaultFiles("PopFilesFolder")
            CopyDefaultFiles("WindFilesFolder")
            CopyDefaultFiles("FortranFilesFolder")
            'reset cache for population and wind files
            Try
                UserSettings.GetPopulationDirectoryFiles(True)
                UserSettings.GetWindDirectoryFiles(True)
            Catch ex As Exception
                AddLine("Error: " & ex.Message)
            End Try
        End If
        If Not String.IsNullOrWhiteSpace(txtV3Source.Text) Then ConvertVersion3Datasets(txtV3Source.Text)
        AddLine("Done")
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies Default Files\[the setting's default folder name] with its subfolders into the folder
    ''' the setting holds.
    ''' </summary>
    Private Sub CopyDefaultFiles(ByVal settingName As String)
        Dim sourceDir As String = General.GetValidPath(AppDomain.CurrentDomain.BaseDirectory) & "Default Files\" & My.Settings.Properties(settingName).DefaultValue
        Dim targetDir As String = My.Settings(settingName)
        AddLine("Copying " & sourceDir & " to " & targetDir)
        If Not IO.Directory.Exists(sourceDir) Then
            AddLine("Error: " & sourceDir & " not found.")
            Return
        End If
        For Each sourceFile In IO.Directory.GetFiles(sourceDir, "*", IO.SearchOption.AllDirectories)
            Dim targetFile As String = targetDir & sourceFile.Substring(sourceDir.Length)
            Try
                If CanWrite(targetFile) Then
                    IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(targetFile))
                    IO.File.Copy(sourceFile, targetFile, True)
                    AddLine("Copied " & targetFile)
                End If
            Catch ex As Exception
                AddLine("Error: " & targetFile & ": " & ex.Message)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Converts each version 3 dataset (*.dat) of the folder into a version 4.1 dataset of the same
    ''' name in the datasets folder. Other files are listed and left.
    ''' </summary>
    Private Sub ConvertVersion3Datasets(ByVal sourceDir As String)
        AddLine("Converting the version 3 datasets of " & sourceDir)
        If Not IO.Directory.Exists(sourceDir) Then
            AddLine("Error: " & sourceDir & " not found.")
            Return
        End If
        For Each sourceFile In IO.Directory.GetFiles(sourceDir, "*.dat")
            Dim targetFile As String = General.GetValidPath(My.Settings.DatasetFilesFolder) & IO.Path.GetFileName(sourceFile)
            Try
                Dim text As String = General.ReadTextFile(sourceFile)
                If Conversion.Utilities.GetDatasetVersion(text) <> 3 Then
                    AddLine(sourceFile & " is not a version 3 dataset, skipped.")
                ElseIf CanWrite(targetFile) Then
                    Dim newDataset As Dataset4.Dataset = Conversion.Utilities.ConvertDatasetToVersion4(New Dataset3.Dataset(text))
                    newDataset.FileNamePrefix = ""
                    IO.File.WriteAllText(targetFile, newDataset.GetFileText)
                    AddLine("Converted " & sourceFile & " to " & targetFile)
                End If
            Catch ex As Exception
                AddLine("Error: " & sourceFile & ": " & ex.Message)
            End Try
        Next
    End Sub

    Private Function CanWrite(ByVal targetFile As String) As Boolean
        If IO.File.Exists(targetFile) And Not _isFirstRun Then
            AddLine(targetFile & " exists, kept.")
            Return False
        End If
        Return True
    End Function

    Private Sub MigrationUtility_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        DirectCast(Me.MdiParent, MDIParent).RemoveFormFromMenu(Me.Tag)
    End Sub

    Private Sub AddLine(value As String)
        txtOutput.Text &= value & Environment.NewLine
        ' The copy runs on the UI thread, so each line is repainted immediately rather than
        ' when the handler ends.
        txtOutput.Refresh()
    End Sub
End Class
