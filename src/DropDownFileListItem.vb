''' <summary>
''' Describes a file offered in a drop-down list and builds its display text from the file name, two
''' folder flags and extra information.
''' </summary>
Public Class DropDownFileListItem
    Public Sub New()
        IsInDatasetFolder = False
        IsInNonStandardFolder = False
    End Sub
    Public Property FullFileName As String
    Public Property ExtendedInformation As String
    Public Property IsInDatasetFolder As Boolean
    Public Property IsInNonStandardFolder As Boolean

    Public ReadOnly Property DisplayName As String
        Get
            Dim marker = If(IsInDatasetFolder, "*", " ")
            ' The non-standard marker wins when both flags are set. For example, Cs137.txt in the
            ' dataset folder shows as Cs137 padded to 20 characters, then *, two spaces and the
            ' extra text.
            marker = If(IsInNonStandardFolder, "!", marker)
            Return CutRight(System.IO.Path.GetFileNameWithoutExtension(FileName), 20) & marker &
                "  " & ExtendedInformation
        End Get
    End Property

    Public ReadOnly Property FileName As String
        Get
            Return System.IO.Path.GetFileName(FullFileName)
        End Get
    End Property
    Public ReadOnly Property ParentFolder As String
        Get
            ' Takes the last segment of the directory path, so C:\data\sets\a.txt gives sets.
            Dim myParts = IO.Path.GetDirectoryName(FullFileName).Split("\"c)
            Return myParts(myParts.GetUpperBound(0))
        End Get
    End Property
End Class
