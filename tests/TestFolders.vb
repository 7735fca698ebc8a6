Imports System.Configuration

' The test classes share My.Settings and Mono's one WinForms driver, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the test classes share: the program's settings, which are put back at the end, a temp
''' folder, removed at the end, and the controls of a form found by name.
''' </summary>
Public MustInherit Class TestFolders
    Implements IDisposable

    ' My.Settings is Friend; its default instance is reached through its public base class.
    Protected Shared ReadOnly Settings As ApplicationSettingsBase = GetType(Cap88Pc.MDIParent).Assembly.GetType("Cap88Pc.My.MySettings").GetProperty("Default").GetValue(Nothing)
    Protected Shared ReadOnly DefaultFiles As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Default Files")
    Protected ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "Cap88PcTests-" & Guid.NewGuid.ToString("N"))
    Private ReadOnly _saved As New Dictionary(Of String, Object)

    ''' <summary>Keeps the values of the named settings for Dispose to put back.</summary>
    Protected Sub New(ParamArray keptSettings As String())
        For Each name In keptSettings
            _saved(name) = Settings(name)
        Next
    End Sub

    ''' <summary>Sets a setting, whose value from before is put back by Dispose.</summary>
    Protected Sub SetSetting(name As String, value As Object)
        If Not _saved.ContainsKey(name) Then _saved(name) = Settings(name)
        Settings(name) = value
    End Sub

    ''' <summary>
    ''' Points the population and wind folders, with their subfolders, at copies of the shipped
    ''' files; with datasets, also copies the shipped datasets and points the Fortran folder into
    ''' the temp folder.
    ''' </summary>
    Protected Sub UseSampleFiles(withDatasets As Boolean)
        For Each name In If(withDatasets, {"Population Files", "Wind Files", "Datasets"}, {"Population Files", "Wind Files"})
            Cap88Pc.CopyFolder(Path.Combine(DefaultFiles, name), Path.Combine(_folder, name), True)
        Next
        SetSetting("PopFilesFolder", Path.Combine(_folder, "Population Files"))
        SetSetting("PopFilesFolderIncludeSubFolders", True)
        SetSetting("WindFilesFolder", Path.Combine(_folder, "Wind Files"))
        SetSetting("WindFilesFolderIncludeSubFolders", True)
        If withDatasets Then SetSetting("FortranFilesFolder", Path.Combine(_folder, "Fortran"))
        ' The folders' file lists are cached; the tests read the copies.
        Cap88Pc.UserSettings.GetPopulationDirectoryFiles(True)
        Cap88Pc.UserSettings.GetWindDirectoryFiles(True)
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        For Each name In _saved.Keys
            Settings(name) = _saved(name)
        Next
        If Directory.Exists(_folder) Then Directory.Delete(_folder, True)
    End Sub

    Protected Shared Function Find(Of T As Control)(form As Form, name As String) As T
        Return DirectCast(form.Controls.Find(name, True).Single, T)
    End Function

End Class
