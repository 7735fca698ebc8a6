Option Strict Off
Public NotInheritable Class AboutBox

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub AboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim AppName As String
        If My.Application.Info.Title <> "" Then
            AppName = My.Application.Info.Title
        Else
            ' With no title set, the caption falls back to the assembly name without its
            ' extension.
            AppName = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("About {0}", AppName)

        Me.LabelProductName.Text = My.Application.Info.ProductName
        Me.LabelVersion.Text = "File Version: " & General.GetFullFileVersion() & " (Assembly Version: " & General.GetFullAssemblyVersion() & ")"
        Me.LabelCopyright.Text = My.Application.Info.Copyright & Year(Now)
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName
        Me.TextBoxDescription.Text = My.Application.Info.Description

        ' The heading gets AppendNewLine twice so that a blank line separates it from the contact
        ' lines below.
        Dim txtAcks As String = "If you have any questions about this program, please contact:".AppendNewLine.AppendNewLine
        txtAcks += "Jane Sample".AppendNewLine
        txtAcks += "Sample Agency".AppendNewLine
        txtAcks += "Sample Office Building".AppendNewLine
        txtAcks += "100 Sample Street".AppendNewLine
        txtAcks += "Mail Code 0000A".AppendNewLine
        txtAcks += "Sampletown, ST  00000".AppendNewLine
        txtAcks += "contact@agency.example".AppendNewLine
        Me.txtAcknowledgments.Text = txtAcks

    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class
