''' <summary>
''' Manages the CAP88 folders under My Documents that user settings point to. A folder setting left
''' blank or at its default is rewritten as the CAP88 base path joined with the default value and
''' saved, and then its folder is created if missing. Status text is returned to the caller, and
''' failures are also shown and logged. Population and wind file listings are cached in module
''' fields until a refresh is asked for. Fortran files are copied from the install's Default
''' Files\Fortran folder, and the upgrade step reruns the folder checks for one version before
''' copying.
''' </summary>
Public Module UserSettings
    ''' <summary>
    ''' Cached listings stay Nothing until the first Get call and are rebuilt whenever refresh is
    ''' True.
    ''' </summary>
    Private _popFolderFiles As Dataset4.PopulationFiles
    Private _wndFolderFiles As Dataset4.WindFiles
    Public Function GetPopulationDirectoryFiles(Optional refresh As Boolean = False) As Dataset4.PopulationFiles
        ' The cached object keeps the folder and subfolder settings read when it was built, so
        ' later setting changes only apply after a call with refresh True.
        If _popFolderFiles Is Nothing Or refresh Then _popFolderFiles = New Dataset4.PopulationFiles(My.Settings.PopFilesFolder, My.Settings.PopFilesFolderIncludeSubFolders)
        Return _popFolderFiles
    End Function
    Public Function GetWindDirectoryFiles(Optional refresh As Boolean = False) As Dataset4.WindFiles
        If _wndFolderFiles Is Nothing Or refresh Then _wndFolderFiles = New Dataset4.WindFiles(My.Settings.WindFilesFolder, My.Settings.WindFilesFolderIncludeSubFolders)
        Return _wndFolderFiles
    End Function

    ''' <summary>
    ''' Returns the path with a trailing backslash, so callers append default values straight onto
    ''' it. No return type is declared, so the result is typed Object.
    ''' </summary>
    Public Function GetMyDocumentsCap88Path()
        Dim cap88Base As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CAP88\"
        If Not IO.Directory.Exists(cap88Base) Then IO.Directory.CreateDirectory(cap88Base)
        Return cap88Base
    End Function
    Public Function ConfirmDefaultFolders(Optional hideErrorMessage As Boolean = False) As String
        ' Makes sure the base folder exists even if every setting below points elsewhere.
        GetMyDocumentsCap88Path()
        Dim results = ""
        results &= ConfirmDefaultFolder("DatasetFilesFolder", hideErrorMessage)
        results &= ConfirmDefaultFolder("MessageLogsFolder", hideErrorMessage)
        results &= ConfirmDefaultFolder("PopFilesFolder", hideErrorMessage)
        results &= ConfirmDefaultFolder("WindFilesFolder", hideErrorMessage)
        results &= ConfirmDefaultFolder("FortranFilesFolder", hideErrorMessage)
        ' This check comes after the FortranFilesFolder check, which may already have rewritten
        ' that setting away from its default. Otherwise this check would refuse to create Output.
        results &= ConfirmFortranOutputFolder(hideErrorMessage)
        Return results
    End Function
    Public Function ConfirmPopWindFiles() As Boolean
        Dim popOk = True, windOk = True
        ' Both searches always run, and each may rewrite and save its setting before searching.
        windOk = LookForFiles("WindFilesFolder", "*.wnd")
        popOk = LookForFiles("PopFilesFolder", "*.pop")

        Return popOk And windOk
    End Function
    Private Function LookForFiles(settingName As String, extension As String) As Boolean
        Dim defaultSetting = My.Settings.Properties(settingName).DefaultValue
        Dim currentSetting = My.Settings(settingName)
        'make sure the settings are valid paths
        Dim cap88Base As String = GetMyDocumentsCap88Path()
        ' A blank or default value D becomes <My Documents>\CAP88\D and is saved. The stored value
        ' then differs from the default, so later calls leave it alone.
        If String.IsNullOrWhiteSpace(currentSetting) Or currentSetting = defaultSetting Then
            currentSetting = cap88Base & defaultSetting
            My.Settings(settingName) = currentSetting
            My.Settings.Save()
        End If
        ' Subfolders are always searched, whatever the IncludeSubFolders settings say. A missing
        ' folder makes GetFiles throw rather than return False.
        If IO.Directory.GetFiles(currentSetting, extension, IO.SearchOption.AllDirectories).Length > 0 Then
            Return True
        End If
        Return False
    End Function
    Public Function ConfirmDefaultFolder(settingName As String, Optional hideErrorMessage As Boolean = False) As String
        Dim defaultSetting = My.Settings.Properties(settingName).DefaultValue
        Dim currentSetting = My.Settings(settingName)
        'make sure the settings are valid paths
        Dim cap88Base As String = GetMyDocumentsCap88Path()
        Dim results = ""
        ' This is the same blank-or-default rewrite as in LookForFiles, so a first call moves the
        ' setting under the CAP88 base.
        If String.IsNullOrWhiteSpace(currentSetting) Or currentSetting = defaultSetting Then
            currentSetting = cap88Base & defaultSetting
            My.Settings(settingName) = currentSetting
            My.Settings.Save()
        End If
        ' An existing folder yields an empty string, so ConfirmDefaultFolders returns only the
        ' messages for folders it created or failed to create.
        If Not IO.Directory.Exists(currentSetting) Then
            Try
                IO.Directory.CreateDirectory(currentSetting)
                results &= ("Successfully created default folder setting for " & settingName & " at " & currentSetting & ". ")
            Catch ex As Exception
                results &= ("ERR: failure creating default folder setting for " & settingName & " at " & currentSetting & ". " & ex.Message)
                ' The box shows this setting's message, which is then logged with the exception.
                If Not hideErrorMessage Then MsgBox(results)
                WriteToLog(results, ex)
            End Try
        End If
        Return results
    End Function
    Public Function ConfirmFortranOutputFolder(Optional hideErrorMessage As Boolean = False) As String
        Dim results = ""
        Dim currentName = My.Settings.FortranFilesFolder
        Dim defaultName = My.Settings.Properties("FortranFilesFolder").DefaultValue
        ' A blank or still-default setting counts as having no Fortran folder, so only the message
        ' is returned and nothing is created.
        If String.IsNullOrWhiteSpace(currentName) Or currentName = defaultName Then
            results += "The Fortran folder doesn't exist.  Cannot create Output folder."
        Else
            Dim outputFolder = GetValidPath(currentName) & "\Output"
            ' An existing Output folder leaves the result empty.
            If Not IO.Directory.Exists(outputFolder) Then
                Try
                    IO.Directory.CreateDirectory(outputFolder)
                    results += ("Successfully created Fortran Output folder.")
                Catch ex As Exception
                    results += ("ERR: failure creating Fortran Output folder. " & ex.Message)
                    If Not hideErrorMessage Then MsgBox(results)
                    WriteToLog(results, ex)
                End Try
            End If
        End If
        Return results
    End Function
    Public Sub CopyFortranFiles(overwrite As Boolean)
        'copy Fortran files if possible 
        Dim installedDir = AppDomain.CurrentDomain.BaseDirectory & "\Default Files\"
        Dim sourceDir = installedDir & "Fortran"
        Dim targetDir = My.Settings.FortranFilesFolder
        ' Copying needs both folders to exist, but the old executable is still removed from the
        ' target even when no copy happens.
        If IO.Directory.Exists(sourceDir) And IO.Directory.Exists(targetDir) Then CopyFolder(sourceDir, targetDir, overwrite)
        RemoveOldFortranExecutable(targetDir)
    End Sub
    Private Sub RemoveOldFortranExecutable(defaultFortranPath As String)
        Dim oldApp = defaultFortranPath & "\Cap88v4Fortran.exe"
        If IO.File.Exists(oldApp) Then IO.File.Delete(oldApp)
    End Sub
    Public Sub UpgradeUserFiles(Optional versionNumber As String = "")
        'attempt to upgrade original user file location (in Cap88Pc directory) to new location (in MyDocuments\Cap88)
        If versionNumber = "" Then versionNumber = General.GetAssemblyMajorMinorBuild
        Dim appPath = AppDomain.CurrentDomain.BaseDirectory & "\Default Files\" 'other version had these files on the first level
        Select Case versionNumber
            ' Only 4.0.0 reruns the folder checks. 4.0.1, 4.0.2, 4.1.0 and every other version add
            ' no step.
            Case "4.0.0"
                ConfirmDefaultFolders()
            Case "4.0.1", "4.0.2", "4.1.0"
            Case Else
        End Select
        ' Runs for every version and overwrites Fortran files already in the target.
        CopyFortranFiles(True)
    End Sub
End Module
