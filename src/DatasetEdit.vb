#Region "Imports"

Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.IO

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DatasetEdit
    Inherits System.Windows.Forms.Form
    Implements IFileNameForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grpGenerateAndView As System.Windows.Forms.GroupBox
    Friend WithEvents txtReportDirections As System.Windows.Forms.TextBox
    Friend WithEvents btnViewReports As System.Windows.Forms.Button
    Friend WithEvents btnGenerateReports As System.Windows.Forms.Button

#Region "Private Variables"

    Private _propertyControls As PropertyControls

    'Used to disable field checking events during form initialization.
    Private _initializingForm As Boolean

    Private _sourceDataset As Dataset4.Dataset

    ''' <summary>
    ''' Defaults to False, so validation runs unless code sets this to True. Any code that sets it
    ''' has to clear it again, or validation stays off for the rest of the form's life.
    ''' </summary>
    Private _suspendValidation As Boolean

    'Keeps track of the previously selected Agricultural State
    Private _previousAgricultureState As String

    'Holds a list of the food sources the user has entered on the Agricultural tab.
    Private _enteredFoodSources As Data4.AgriSource

    'A collection of uniquely identifiable report tabs. This enables us to hide the ones that are not to be printed.
    Private _hiddenReportTabs As List(Of TabPage)

    ''' <summary>
    ''' A StreamReader keeps its file open until Close or Dispose is called, so the file stays
    ''' locked for as long as this reader is left open.
    ''' </summary>
    Private _reportStreamReader As StreamReader

    ' The file is read into this string array.
    Private _reportFileLines As String()

#End Region

End Class
