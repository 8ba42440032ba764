<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdAddFiles = New System.Windows.Forms.Button
        Me.lstCategories = New System.Windows.Forms.ListBox
        Me.lvwFiles = New System.Windows.Forms.ListView
        Me.colName = New System.Windows.Forms.ColumnHeader
        Me.colCategory = New System.Windows.Forms.ColumnHeader
        Me.ssMain = New System.Windows.Forms.StatusStrip
        Me.tssProgress = New System.Windows.Forms.ToolStripProgressBar
        Me.ssMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdAddFiles
        '
        Me.cmdAddFiles.Location = New System.Drawing.Point(12, 12)
        Me.cmdAddFiles.Name = "cmdAddFiles"
        Me.cmdAddFiles.Size = New System.Drawing.Size(100, 23)
        Me.cmdAddFiles.TabIndex = 0
        Me.cmdAddFiles.Text = "Add Files..."
        Me.cmdAddFiles.UseVisualStyleBackColor = True
        '
        'lstCategories
        '
        Me.lstCategories.FormattingEnabled = True
        Me.lstCategories.Location = New System.Drawing.Point(12, 44)
        Me.lstCategories.Name = "lstCategories"
        Me.lstCategories.Size = New System.Drawing.Size(160, 277)
        Me.lstCategories.Sorted = True
        Me.lstCategories.TabIndex = 1
        '
        'lvwFiles
        '
        Me.lvwFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colCategory})
        Me.lvwFiles.FullRowSelect = True
        Me.lvwFiles.Location = New System.Drawing.Point(180, 44)
        Me.lvwFiles.Name = "lvwFiles"
        Me.lvwFiles.Size = New System.Drawing.Size(368, 277)
        Me.lvwFiles.TabIndex = 2
        Me.lvwFiles.UseCompatibleStateImageBehavior = False
        Me.lvwFiles.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        Me.colName.Text = "Name"
        Me.colName.Width = 220
        '
        'colCategory
        '
        Me.colCategory.Text = "Category"
        Me.colCategory.Width = 140
        '
        'ssMain
        '
        Me.ssMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssProgress})
        Me.ssMain.Location = New System.Drawing.Point(0, 338)
        Me.ssMain.Name = "ssMain"
        Me.ssMain.Size = New System.Drawing.Size(560, 22)
        Me.ssMain.TabIndex = 3
        '
        'tssProgress
        '
        Me.tssProgress.Name = "tssProgress"
        Me.tssProgress.Size = New System.Drawing.Size(200, 16)
        Me.tssProgress.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 360)
        Me.Controls.Add(Me.ssMain)
        Me.Controls.Add(Me.lvwFiles)
        Me.Controls.Add(Me.lstCategories)
        Me.Controls.Add(Me.cmdAddFiles)
        Me.Name = "frmMain"
        Me.Text = "MyComputerVault"
        Me.ssMain.ResumeLayout(False)
        Me.ssMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdAddFiles As System.Windows.Forms.Button
    Friend WithEvents lstCategories As System.Windows.Forms.ListBox
    Friend WithEvents lvwFiles As System.Windows.Forms.ListView
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCategory As System.Windows.Forms.ColumnHeader
    Friend WithEvents ssMain As System.Windows.Forms.StatusStrip
    Friend WithEvents tssProgress As System.Windows.Forms.ToolStripProgressBar
End Class
