<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchForm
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
        Me.components = New System.ComponentModel.Container()
        Me.FindWhatLabel = New System.Windows.Forms.Label()
        Me.MatchCaseCheckBox = New System.Windows.Forms.CheckBox()
        Me.MatchWordCheckBox = New System.Windows.Forms.CheckBox()
        Me.FindWhatComboBox = New System.Windows.Forms.ComboBox()
        Me.FindNextButton = New System.Windows.Forms.Button()
        Me.FindAllButton = New System.Windows.Forms.Button()
        Me.TransparencyTrackBar = New System.Windows.Forms.TrackBar()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.TransparencyTrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'FindWhatLabel
        '
        Me.FindWhatLabel.AutoSize = True
        Me.FindWhatLabel.Location = New System.Drawing.Point(12, 9)
        Me.FindWhatLabel.Name = "FindWhatLabel"
        Me.FindWhatLabel.Size = New System.Drawing.Size(65, 13)
        Me.FindWhatLabel.TabIndex = 1
        Me.FindWhatLabel.Text = "Find what :"
        '
        'MatchCaseCheckBox
        '
        Me.MatchCaseCheckBox.AutoSize = True
        Me.MatchCaseCheckBox.Location = New System.Drawing.Point(15, 39)
        Me.MatchCaseCheckBox.Name = "MatchCaseCheckBox"
        Me.MatchCaseCheckBox.Size = New System.Drawing.Size(83, 17)
        Me.MatchCaseCheckBox.TabIndex = 3
        Me.MatchCaseCheckBox.Text = "Match case"
        Me.ToolTip1.SetToolTip(Me.MatchCaseCheckBox, "Match text case only")
        Me.MatchCaseCheckBox.UseVisualStyleBackColor = True
        '
        'MatchWordCheckBox
        '
        Me.MatchWordCheckBox.AutoSize = True
        Me.MatchWordCheckBox.Location = New System.Drawing.Point(15, 62)
        Me.MatchWordCheckBox.Name = "MatchWordCheckBox"
        Me.MatchWordCheckBox.Size = New System.Drawing.Size(88, 17)
        Me.MatchWordCheckBox.TabIndex = 4
        Me.MatchWordCheckBox.Text = "Match word"
        Me.ToolTip1.SetToolTip(Me.MatchWordCheckBox, "Match whole text only")
        Me.MatchWordCheckBox.UseVisualStyleBackColor = True
        '
        'FindWhatComboBox
        '
        Me.FindWhatComboBox.FormattingEnabled = True
        Me.FindWhatComboBox.Location = New System.Drawing.Point(83, 6)
        Me.FindWhatComboBox.Name = "FindWhatComboBox"
        Me.FindWhatComboBox.Size = New System.Drawing.Size(212, 21)
        Me.FindWhatComboBox.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.FindWhatComboBox, "Enter the text to find")
        '
        'FindNextButton
        '
        Me.FindNextButton.Location = New System.Drawing.Point(220, 33)
        Me.FindNextButton.Name = "FindNextButton"
        Me.FindNextButton.Size = New System.Drawing.Size(75, 23)
        Me.FindNextButton.TabIndex = 7
        Me.FindNextButton.Text = "Find Next"
        Me.ToolTip1.SetToolTip(Me.FindNextButton, "Find the next item with text")
        Me.FindNextButton.UseVisualStyleBackColor = True
        '
        'FindAllButton
        '
        Me.FindAllButton.Location = New System.Drawing.Point(220, 62)
        Me.FindAllButton.Name = "FindAllButton"
        Me.FindAllButton.Size = New System.Drawing.Size(75, 23)
        Me.FindAllButton.TabIndex = 8
        Me.FindAllButton.Text = "Find All"
        Me.ToolTip1.SetToolTip(Me.FindAllButton, "Find all items with text")
        Me.FindAllButton.UseVisualStyleBackColor = True
        '
        'TransparencyTrackBar
        '
        Me.TransparencyTrackBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TransparencyTrackBar.Location = New System.Drawing.Point(3, 18)
        Me.TransparencyTrackBar.Maximum = 100
        Me.TransparencyTrackBar.Minimum = 50
        Me.TransparencyTrackBar.Name = "TransparencyTrackBar"
        Me.TransparencyTrackBar.Size = New System.Drawing.Size(103, 25)
        Me.TransparencyTrackBar.TabIndex = 6
        Me.TransparencyTrackBar.TickFrequency = 10
        Me.TransparencyTrackBar.Value = 100
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TransparencyTrackBar)
        Me.GroupBox1.Location = New System.Drawing.Point(104, 39)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(109, 46)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Transparency :"
        Me.ToolTip1.SetToolTip(Me.GroupBox1, "Change this form's transparency")
        '
        'SearchForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.ClientSize = New System.Drawing.Size(309, 96)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.FindAllButton)
        Me.Controls.Add(Me.FindNextButton)
        Me.Controls.Add(Me.FindWhatComboBox)
        Me.Controls.Add(Me.MatchWordCheckBox)
        Me.Controls.Add(Me.MatchCaseCheckBox)
        Me.Controls.Add(Me.FindWhatLabel)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SearchForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Find"
        CType(Me.TransparencyTrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FindWhatLabel As System.Windows.Forms.Label
    Friend WithEvents MatchCaseCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents MatchWordCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents FindWhatComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents FindNextButton As System.Windows.Forms.Button
    Friend WithEvents FindAllButton As System.Windows.Forms.Button
    Friend WithEvents TransparencyTrackBar As System.Windows.Forms.TrackBar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
