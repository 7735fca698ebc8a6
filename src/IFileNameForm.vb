''' <summary>
''' Contract for a form tied to a file: its name, change and run dates, new flag, validity check,
''' text and reload, plus a three-value FileState enum.
''' </summary>
Public Interface IFileNameForm
    Property FileName As String
    Property LastChangedOn() As Date
    Property LastRunOn() As Date
    Enum FileState
        IsNotNew
        IsNewAndEmpty
        IsNewPreserveData
    End Enum
    Property IsNew As Boolean
    Function IsFormValid() As Boolean
    Function GetFileText() As String
    Sub Reload()

End Interface
