Namespace Data4
''' <summary>
''' The dose and risk coefficient files under Cap88DatabaseInits.DcfPak3Path, each held as the
''' list of its lines (index 0 is the first line). All are read once, on first use.
''' </summary>
Public Module Cap88DcfContext
    ''' <summary>
    ''' NuclideIndex pointers are 1-based line numbers, so the line a pointer n names is at index n
    ''' - 1 of these lists.
    ''' </summary>
    Public Property DcfDcfIngsDat As List(Of String)
    Public Property DcfInhDose As List(Of String)
    Public Property DcfDcfPak2Dep As List(Of String)
    Public Property DcfAiHdb As List(Of String)
    Public Property DcfBbeGelHdb As List(Of String)
    Public Property DcfBbeSolHdb As List(Of String)
    Public Property DcfBbeSeqHdb As List(Of String)
    Public Property DcfBbiGelHdb As List(Of String)
    Public Property DcfBbiSolHdb As List(Of String)
    Public Property DcfBbiSeqHdb As List(Of String)
    Public Property DcfEt1Hdb As List(Of String)
    Public Property DcfEt2Hdb As List(Of String)
    Public Property DcfFgr12iii1Dat As List(Of String)
    Public Property DcfFgr12iii3Dat As List(Of String)
    Public Property DcfDcfIngsRbs As List(Of String)
    Public Property DcfInhRsk As List(Of String)
    Public Property DcfExtRisksRbs As List(Of String)

    ''' <summary>
    ''' All seventeen files are read here together, so one missing or unreadable file throws and
    ''' leaves none of the lists available; the lists are shared and mutable through their public
    ''' setters and contents.
    ''' </summary>
    Sub New()
        DcfDcfIngsDat = ReadLines("dcffiles\doseorgans.dat")
        DcfInhDose = ReadLines("dcffiles\vapor.dat")
        DcfDcfPak2Dep = ReadLines("dcffiles\dcfpak2.dep")
        DcfAiHdb = ReadLines("hdb\mc_2005\ai.hdb")
        DcfBbeGelHdb = ReadLines("hdb\mc_2005\bbe_gel.hdb")
        DcfBbeSolHdb = ReadLines("hdb\mc_2005\bbe_sol.hdb")
        DcfBbeSeqHdb = ReadLines("hdb\mc_2005\bbe_seq.hdb")
        DcfBbiGelHdb = ReadLines("hdb\mc_2005\bbi_gel.hdb")
        DcfBbiSolHdb = ReadLines("hdb\mc_2005\bbi_sol.hdb")
        DcfBbiSeqHdb = ReadLines("hdb\mc_2005\bbi_seq.hdb")
        DcfEt1Hdb = ReadLines("hdb\mc_2005\et1.hdb")
        DcfEt2Hdb = ReadLines("hdb\mc_2005\et2.hdb")
        DcfFgr12iii1Dat = ReadLines("dcffiles\fgr12iii1.dat")
        DcfFgr12iii3Dat = ReadLines("dcffiles\fgr12iii3.dat")
        DcfDcfIngsRbs = ReadLines("risk\riskingsrbs.rbs")
        DcfInhRsk = ReadLines("risk\riskinhalationrbs.rbs")
        DcfExtRisksRbs = ReadLines("risk\riskexposure.rbs")
    End Sub

    ''' <summary>
    ''' ReadAllLines drops the line ends, carriage returns included.
    ''' </summary>
    Private Function ReadLines(ByVal fileName As String) As List(Of String)
        ' The first read of DcfPak3Path runs Cap88DatabaseInits' constructor, so cap88v4.xml is
        ' loaded before any of these files, and a failure there stops these reads too.
        Return IO.File.ReadAllLines(Cap88DatabaseInits.DcfPak3Path & fileName).ToList
    End Function
End Module
End Namespace
