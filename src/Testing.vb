''' <summary>
''' Prints a tab-separated table of every indexed nuclide, ordered by name, to the output box for
''' checking. For each index entry the Run handler builds a Nuclide and joins its ingestion,
''' inhalation and vapor/gas forms into one comma-separated column. It then adds the nuclide's
''' default chemical form, default inhalation type and default Fms. Any exception stops the listing
''' with a message box, and the rows already written stay in the box.
''' </summary>
Public Class Testing

    Private Sub btnRun_Click(sender As System.Object, e As System.EventArgs) Handles btnRun.Click
        txtOutput.Text = ""
        Me.Cursor = Cursors.WaitCursor
        Try

            Dim myAll = Data4.Cap88DatabaseContext.NuclideIndexes.GetAll.OrderBy(Function(a) a.NuclideName).ToList
            ' The header columns follow the order of the values written for each row below.
            AddText("Elem" & vbTab & "Name" & vbTab & "Forms" & _
                    vbTab & "DefForm" & vbTab & "DefInh" & vbTab & "Fms")
            For Each item In myAll
                Dim myNuclide = New Dataset4.Nuclide(item.NuclideName, 1, True)
                Dim myForms As New List(Of String)
                myForms.AddRange(myNuclide.GetIngestionForms)
                myForms.AddRange(myNuclide.GetInhalationForms)
                myForms.AddRange(myNuclide.GetVaporGasForms)
                AddText(myNuclide.ElementName & vbTab &
                    myNuclide.Name & vbTab &
                    String.Join(",", myForms.ToArray) & vbTab &
                    myNuclide.GetDefaultChemicalForm & vbTab &
                    myNuclide.GetDefaultInhalationType & vbTab &
                    myNuclide.FindDefaultFms)
                myNuclide.FindDefaultFms()
            Next
            ' The Finally block still runs on this return, so the cursor is reset.
            Return

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Passing NoCrLf as True appends without a line break, so the next call continues on the same
    ''' line.
    ''' </summary>
    Private Sub AddText(ByVal value As String, Optional ByVal NoCrLf As Boolean = False)
        Dim myNewLine = ""
        If NoCrLf = False Then myNewLine = Environment.NewLine
        txtOutput.Text &= value & myNewLine
    End Sub

    ''' <summary>
    ''' Create new instance
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddText("This form diplays LINQ queries found in the form's btnRun_Click event. It's useful for some testing.")

    End Sub
End Class
