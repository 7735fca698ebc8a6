''' <summary>
''' Converts a version 3 database to version 4 in a folder the user picks, and writes progress and
''' errors to the output box. The Run handler clears the box and lets the path check write into it.
''' It starts the conversion only while the box is still blank, so the box also serves as the
''' failure flag.
''' </summary>
Public Class ConvertDb3To4
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub btnV4Destination_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnV4Destination.Click
        ' Finds the text box by the button's name, so btnV4Destination maps to txtV4Destination;
        ' Single throws if no control, or more than one, has that name.
        Dim newName = DirectCast(sender, Button).Name.Replace("btn", "txt")
        Dim txtBox = CType(Controls.Find(newName, True).Single, TextBox)
        FolderBrowserDialog1.SelectedPath = txtBox.Text
        If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
            txtBox.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnRun_Click(sender As System.Object, e As System.EventArgs) Handles btnRun.Click
        Me.Cursor = Cursors.WaitCursor
        txtOutput.Text = ""
        If Not IO.Directory.Exists(txtV4Destination.Text) Then AddLine("v4 output path is invalid.")
        If String.IsNullOrWhiteSpace(txtOutput.Text) Then
            AddLine("Converting to v4")
            Try
                Conversion.Utilities.ConvertDatabaseVersion3ToVersion4(txtV4Destination.Text)
            Catch ex As Exception
                AddLine("Error: " & ex.Message.AppendNewLine.AppendNewLine & ex.StackTrace)
            End Try
            ' Done is written even after an error has been logged.
            AddLine("Done")
        End If
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub AddLine(value As String)
        txtOutput.Text &= value & Environment.NewLine
        ' Repaints at once so each line shows while the conversion runs on the UI thread.
        txtOutput.Refresh()
    End Sub
End Class
