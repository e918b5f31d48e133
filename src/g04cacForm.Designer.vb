<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class g04cacForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents AboutButton As System.Windows.Forms.Button
    Public WithEvents editButton As System.Windows.Forms.Button
    Public WithEvents clearButton As System.Windows.Forms.Button
    Public WithEvents browseButton As System.Windows.Forms.Button
    Public WithEvents fileNameText As System.Windows.Forms.TextBox
    Public WithEvents quitButton As System.Windows.Forms.Button
    Public WithEvents ResultsList As System.Windows.Forms.ListBox
    Public WithEvents runButton As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(g04cacForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.editButton = New System.Windows.Forms.Button
        Me.clearButton = New System.Windows.Forms.Button
        Me.browseButton = New System.Windows.Forms.Button
        Me.fileNameText = New System.Windows.Forms.TextBox
        Me.ResultsList = New System.Windows.Forms.ListBox
        Me.runButton = New System.Windows.Forms.Button
        Me.AboutButton = New System.Windows.Forms.Button
        Me.quitButton = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'editButton
        '
        Me.editButton.BackColor = System.Drawing.SystemColors.Control
        Me.editButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.editButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.editButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.editButton.Location = New System.Drawing.Point(744, 8)
        Me.editButton.Name = "editButton"
        Me.editButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.editButton.Size = New System.Drawing.Size(73, 25)
        Me.editButton.TabIndex = 7
        Me.editButton.Text = "Edit File"
        Me.ToolTip1.SetToolTip(Me.editButton, "Edit the named data file")
        '
        'clearButton
        '
        Me.clearButton.BackColor = System.Drawing.SystemColors.Control
        Me.clearButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.clearButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.clearButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.clearButton.Location = New System.Drawing.Point(384, 40)
        Me.clearButton.Name = "clearButton"
        Me.clearButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.clearButton.Size = New System.Drawing.Size(169, 25)
        Me.clearButton.TabIndex = 6
        Me.clearButton.Text = "Clear Results Window"
        Me.ToolTip1.SetToolTip(Me.clearButton, "Clear the results window below")
        '
        'browseButton
        '
        Me.browseButton.BackColor = System.Drawing.SystemColors.Control
        Me.browseButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.browseButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.browseButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.browseButton.Location = New System.Drawing.Point(632, 8)
        Me.browseButton.Name = "browseButton"
        Me.browseButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.browseButton.Size = New System.Drawing.Size(105, 25)
        Me.browseButton.TabIndex = 5
        Me.browseButton.Text = "Browse for File"
        Me.ToolTip1.SetToolTip(Me.browseButton, "Browse for a different input data file")
        '
        'fileNameText
        '
        Me.fileNameText.AcceptsReturn = True
        Me.fileNameText.AutoSize = False
        Me.fileNameText.BackColor = System.Drawing.SystemColors.Window
        Me.fileNameText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.fileNameText.Font = New System.Drawing.Font("Lucida Console", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fileNameText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fileNameText.Location = New System.Drawing.Point(80, 12)
        Me.fileNameText.MaxLength = 0
        Me.fileNameText.Name = "fileNameText"
        Me.fileNameText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fileNameText.Size = New System.Drawing.Size(545, 20)
        Me.fileNameText.TabIndex = 4
        Me.fileNameText.Text = System.Windows.Forms.Application.StartupPath & "\g04cace.d"
        Me.ToolTip1.SetToolTip(Me.fileNameText, "The name of the input data file")
        '
        'ResultsList
        '
        Me.ResultsList.BackColor = System.Drawing.SystemColors.Window
        Me.ResultsList.Cursor = System.Windows.Forms.Cursors.Default
        Me.ResultsList.Font = New System.Drawing.Font("Lucida Console", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResultsList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ResultsList.ItemHeight = 12
        Me.ResultsList.Location = New System.Drawing.Point(7, 72)
        Me.ResultsList.Name = "ResultsList"
        Me.ResultsList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ResultsList.Size = New System.Drawing.Size(809, 268)
        Me.ResultsList.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.ResultsList, "Results of running the g04cac example program")
        '
        'runButton
        '
        Me.runButton.BackColor = System.Drawing.SystemColors.Control
        Me.runButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.runButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.runButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.runButton.Location = New System.Drawing.Point(144, 40)
        Me.runButton.Name = "runButton"
        Me.runButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.runButton.Size = New System.Drawing.Size(217, 25)
        Me.runButton.TabIndex = 0
        Me.runButton.Text = "Run g04cac example program"
        Me.ToolTip1.SetToolTip(Me.runButton, "Click to run g04cac example program, with the specified input data file")
        '
        'AboutButton
        '
        Me.AboutButton.BackColor = System.Drawing.SystemColors.Control
        Me.AboutButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.AboutButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AboutButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AboutButton.Location = New System.Drawing.Point(664, 40)
        Me.AboutButton.Name = "AboutButton"
        Me.AboutButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AboutButton.Size = New System.Drawing.Size(73, 25)
        Me.AboutButton.TabIndex = 8
        Me.AboutButton.Text = "About Me"
        '
        'quitButton
        '
        Me.quitButton.BackColor = System.Drawing.SystemColors.Control
        Me.quitButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.quitButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.quitButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.quitButton.Location = New System.Drawing.Point(584, 40)
        Me.quitButton.Name = "quitButton"
        Me.quitButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.quitButton.Size = New System.Drawing.Size(49, 25)
        Me.quitButton.TabIndex = 2
        Me.quitButton.Text = "Quit"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(0, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(81, 17)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Input data file:"
        '
        'g04cacForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(819, 348)
        Me.Controls.Add(Me.AboutButton)
        Me.Controls.Add(Me.editButton)
        Me.Controls.Add(Me.clearButton)
        Me.Controls.Add(Me.browseButton)
        Me.Controls.Add(Me.fileNameText)
        Me.Controls.Add(Me.quitButton)
        Me.Controls.Add(Me.ResultsList)
        Me.Controls.Add(Me.runButton)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "g04cacForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "g04cac Example Program"
        Me.ResumeLayout(False)

    End Sub
End Class
