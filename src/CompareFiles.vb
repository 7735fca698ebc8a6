Public Class CompareFiles

    Private _originalLines As String()
    Private _newLines As String()
    Private _differentLines As New List(Of Integer)

    ''' <summary>
    ''' Shows both texts side by side and marks the lines that differ, compared line by line.
    ''' </summary>
    Public Sub New(ByVal originalText As String, ByVal newText As String, ByVal filePath As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text &= " " & filePath
        ' Carriage returns are removed so that CRLF and LF texts compare by their lines only.
        _originalLines = originalText.Replace(ControlChars.Cr, "").Split(ControlChars.Lf)
        _newLines = newText.Replace(ControlChars.Cr, "").Split(ControlChars.Lf)
        txtOriginal.Text = String.Join(vbLf, _originalLines)
        txtNew.Text = String.Join(vbLf, _newLines)

        For i As Integer = 0 To Math.Max(_originalLines.Length, _newLines.Length) - 1
            If i >= _originalLines.Length OrElse i >= _newLines.Length OrElse _originalLines(i) <> _newLines(i) Then
                _differentLines.Add(i)
            End If
        Next
        lblResult.Text = "Original (left) and new (right): " & _differentLines.Count & " lines differ, marked."

    End Sub

    ''' <summary>
    ''' The lines are marked once the boxes exist; a RichTextBox made later drops colors set before.
    ''' </summary>
    Private Sub CompareFiles_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each i In _differentLines
            MarkLine(txtOriginal, _originalLines, i)
            MarkLine(txtNew, _newLines, i)
        Next
        txtOriginal.Select(0, 0)
        txtNew.Select(0, 0)
    End Sub
    Private Sub MarkLine(ByVal box As RichTextBox, ByVal lines As String(), ByVal lineIndex As Integer)
        If lineIndex >= lines.Length Then Return
        box.Select(box.GetFirstCharIndexFromLine(lineIndex), lines(lineIndex).Length)
        box.SelectionColor = Color.Red
    End Sub
End Class
