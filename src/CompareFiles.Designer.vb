<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CompareFiles
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.txtOriginal = New System.Windows.Forms.RichTextBox()
        Me.txtNew = New System.Windows.Forms.RichTextBox()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 23)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtOriginal)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtNew)
        Me.SplitContainer1.Size = New System.Drawing.Size(984, 539)
        Me.SplitContainer1.SplitterDistance = 490
        Me.SplitContainer1.TabIndex = 0
        '
        'txtOriginal
        '
        Me.txtOriginal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOriginal.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOriginal.Location = New System.Drawing.Point(0, 0)
        Me.txtOriginal.Name = "txtOriginal"
        Me.txtOriginal.ReadOnly = True
        Me.txtOriginal.Size = New System.Drawing.Size(490, 539)
        Me.txtOriginal.TabIndex = 0
        Me.txtOriginal.Text = ""
        Me.txtOriginal.WordWrap = False
        '
        'txtNew
        '
        Me.txtNew.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNew.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNew.Location = New System.Drawing.Point(0, 0)
        Me.txtNew.Name = "txtNew"
        Me.txtNew.ReadOnly = True
        Me.txtNew.Size = New System.Drawing.Size(490, 539)
        Me.txtNew.TabIndex = 1
        Me.txtNew.Text = ""
        Me.txtNew.WordWrap = False
        '
        'lblResult
        '
        Me.lblResult.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblResult.Location = New System.Drawing.Point(0, 0)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Padding = New System.Windows.Forms.Padding(3)
        Me.lblResult.Size = New System.Drawing.Size(984, 23)
        Me.lblResult.TabIndex = 1
        '
        'CompareFiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 562)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.lblResult)
        Me.Name = "CompareFiles"
        Me.Text = "Compare Files"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents txtOriginal As System.Windows.Forms.RichTextBox
    Friend WithEvents txtNew As System.Windows.Forms.RichTextBox
    Friend WithEvents lblResult As System.Windows.Forms.Label
End Class
