' Upgrades a version-4 database when Run is clicked. It backs up the old file under a date-stamped
' name and reads the DC_PAK3 index and dose-coefficient text files. It then refreshes the matching
' NuclideIndex records in a document built from the current database, rebuilds its ShapedNuclide
' and ElementSpecialForms sections, and saves the result to the new file path. Each step is
' written to the output box.
Imports Cap88Pc.Conversion
Imports Cap88Pc.Data4
Imports System.IO
Imports System.Xml.Linq
Public Class UpgradeV4Db
    Private Sub btnRun_Click(sender As System.Object, e As System.EventArgs) Handles btnRun.Click
        Dim sOldFile As String = Data4.Cap88DatabaseInits.DBFileVersion4
        Dim sNewFile As String = Data4.Cap88DatabaseInits.DbFile
        ' The backup name puts a yyyyMMdd stamp in front of "cap88v4" in the old path.
        Dim sFileBackupName As String = sOldFile.Replace("cap88v4", Date.Now.ToString("yyyyMMdd") & "cap88v4")
        Dim sNameCheck As String = sFileBackupName
        Dim bFileExist As Boolean
        Dim bFoundOneAlready As Boolean = False
        Dim iCounter As Integer = 1
        Dim sNdxFile As String = Data4.Cap88DatabaseInits.DcfPak3Path & "DC_PAK3.NDX"
        Dim oTypes As New NuclideVaporGasTypes(General.ReadTextFile(Data4.Cap88DatabaseInits.DcfPak3Path & "DC_VAPOR.RSK"))
        Dim sIngest As String = General.ReadTextFile(Data4.Cap88DatabaseInits.DcfPak3Path & "INGEST.TXT")
        Dim sInhale As String = General.ReadTextFile(Data4.Cap88DatabaseInits.DcfPak3Path & "INHALE.TXT")
        Dim sVapors As String = General.ReadTextFile(Data4.Cap88DatabaseInits.DcfPak3Path & "VAPORS.TXT")
        Dim oSpecs As New ElementSpecialFormsCollection(sIngest, sInhale, sVapors, "")
        LogText("Preparing to start upgrade")
        LogText("old file path: " & sOldFile)
        LogText("new file path: " & sNewFile)
        LogText("backup file path: " & sFileBackupName)
        bFileExist = File.Exists(sFileBackupName)
        ' If today's backup already exists, this finds the first free name by appending 1, 2, … to
        ' it. For example, if name and name1 both exist, name2 is chosen. The old backup is moved
        ' there, so the new copy always gets the plain dated name.
        Do While bFileExist
            bFoundOneAlready = True
            sNameCheck = sFileBackupName & iCounter.ToString()
            iCounter += 1
            bFileExist = File.Exists(sNameCheck)
        Loop
        If bFoundOneAlready Then
            File.Move(sFileBackupName, sNameCheck)
        End If
        File.Copy(sOldFile, sFileBackupName)

        LogText("Copied the file")


        Dim nucNdx As New NuclideIndexes()
        LogText("The count was " & nucNdx.GetAll.Count.ToString())
        LogText("Opening the index file with location: " & sNdxFile)
        Dim oStr As New StreamReader(sNdxFile)
        Dim nucNdxNew As New NuclideIndexes(oStr.ReadToEnd())
        oStr.Close()

        LogText("New file record count: " & nucNdxNew.GetAll.Count.ToString())
        Dim oDoc4 As New XDocument(Data4.Cap88DatabaseInits.Cap88Database) ' The current file
        LogText("Created a new file")
        Dim ShapedNucs As New ShapedNuclides()
        ShapedNucs.Clear()

        For Each oNdx As NuclideIndex In nucNdxNew.GetAll()
            LogText("Updating Element: " & oNdx.NuclideName)
            ' Each record whose NuclideName matches is overwritten by FillRecord and adds one
            ' shaped nuclide. Index entries with no matching record add nothing.
            For Each oRecord As XElement In From Record In oDoc4.Elements("Data").Elements("NuclideIndex").Elements("Record") Where CStr(Record.Element("NuclideName")) = oNdx.NuclideName Select Record
                Dim oNew As ShapedNuclide = nucNdxNew.GetOneShapedNuclide(oSpecs, oTypes, oNdx)
                ShapedNucs.Add(oNew)
                LogText("Found shaped nuclide")
                oNdx.FillRecord(oRecord)
                LogText("Got back from filling: " & oRecord.ToString())
            Next
        Next

        ' The new ShapedNuclide list is anchored after ElementSpecialForms, so this must run
        ' before that section is removed below.
        RemoveTree("ShapedNuclide", oDoc4)
        Dim sibling = oDoc4.Descendants("ElementSpecialForms").First()
        Utilities.SetAfterXElementFromList(sibling, ShapedNucs.GetAll(), "ShapedNuclide")

        ' Only the children are cleared, so the empty NuclideVaporGasType element remains as the
        ' anchor for the rebuilt ElementSpecialForms.
        RemoveChildNodes("NuclideVaporGasType", oDoc4)
        Dim oSpecsNew As New ElementSpecialFormsCollection(sIngest, sInhale, sVapors, "4.1")
        oSpecsNew.resequenceInhalation(nucNdxNew)
        RemoveTree("ElementSpecialForms", oDoc4)
        sibling = oDoc4.Descendants("NuclideVaporGasType").First()
        Utilities.SetAfterXElementFromList(sibling, oSpecsNew.GetAll(), "ElementSpecialForms")


        LogText("Saving as: " & sNewFile)
        oDoc4.Save(sNewFile) ' save it
    End Sub
    ''' <summary>
    ''' Removes only the first matching element and its subtree. First throws if no such element
    ''' exists.
    ''' </summary>
    Private Sub RemoveTree(sNodeName As String, ByRef oFile As XDocument)
        oFile.Descendants(sNodeName).First.Remove()
    End Sub
    ''' <summary>
    ''' Keeps the first matching element but removes all its child nodes.
    ''' </summary>
    Private Sub RemoveChildNodes(sNodeName As String, ByRef oFile As XDocument)
        oFile.Descendants(sNodeName).First.RemoveNodes()
    End Sub
    Private Sub LogText(sText As String)
        txtOutput.AppendText(sText & vbCrLf)
    End Sub
End Class
