''' <summary>
''' The program's one HelpProvider. Its HelpNamespace is Help\index.htm beside the exe. F1 on a
''' registered control opens the index at "#topic#keyword", and the index forwards to that topic
''' page at that keyword's anchor.
''' </summary>
Public Module HelpMethods

    Private ReadOnly _helpProvider As New HelpProvider With {.HelpNamespace = AppDomain.CurrentDomain.BaseDirectory & "\Help\index.htm"}

    Public Function GetHelpProvider() As HelpProvider
        Return _helpProvider
    End Function

    ''' <summary>
    ''' F1 on these controls opens helpTopic, a page path relative to the Help folder.
    ''' </summary>
    Public Sub SetControlHelp(ByVal helpTopic As String, ByVal ParamArray controls() As Control)
        SetControlHelp(helpTopic, "", controls)
    End Sub

    ''' <summary>
    ''' F1 on these controls opens helpTopic at the anchor named keyword.
    ''' </summary>
    Public Sub SetControlHelp(ByVal helpTopic As String, ByVal keyword As String, ByVal ParamArray controls() As Control)
        Dim topic = helpTopic
        If keyword <> "" Then topic &= "#" & keyword
        For Each ctrl In controls
            _helpProvider.SetHelpNavigator(ctrl, HelpNavigator.Topic)
            _helpProvider.SetHelpKeyword(ctrl, topic)
        Next
    End Sub

End Module
