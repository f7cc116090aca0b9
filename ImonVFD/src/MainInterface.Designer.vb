<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainInterface
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.pnlPreview = New System.Windows.Forms.Panel()
        Me.lblLine2 = New System.Windows.Forms.Label()
        Me.lblLine1 = New System.Windows.Forms.Label()
        Me.grpLine1 = New System.Windows.Forms.GroupBox()
        Me.lstLine1 = New System.Windows.Forms.ListBox()
        Me.grpLine2 = New System.Windows.Forms.GroupBox()
        Me.lstLine2 = New System.Windows.Forms.ListBox()
        Me.chkScrolling = New System.Windows.Forms.CheckBox()
        Me.timScrolling = New System.Windows.Forms.Timer(Me.components)
        Me.lblErrtitle = New System.Windows.Forms.Label()
        Me.lblErrText = New System.Windows.Forms.Label()
        Me.nudScrollSpeed = New System.Windows.Forms.NumericUpDown()
        Me.lblScrollSpeed = New System.Windows.Forms.Label()
        Me.pnlPreview.SuspendLayout()
        Me.grpLine1.SuspendLayout()
        Me.grpLine2.SuspendLayout()
        CType(Me.nudScrollSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(204, 255)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(53, 25)
        Me.btnUpdate.TabIndex = 7
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'pnlPreview
        '
        Me.pnlPreview.BackColor = System.Drawing.Color.Black
        Me.pnlPreview.Controls.Add(Me.lblLine2)
        Me.pnlPreview.Controls.Add(Me.lblLine1)
        Me.pnlPreview.Location = New System.Drawing.Point(13, 19)
        Me.pnlPreview.Name = "pnlPreview"
        Me.pnlPreview.Size = New System.Drawing.Size(244, 46)
        Me.pnlPreview.TabIndex = 8
        '
        'lblLine2
        '
        Me.lblLine2.BackColor = System.Drawing.Color.Black
        Me.lblLine2.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLine2.ForeColor = System.Drawing.Color.Cyan
        Me.lblLine2.Location = New System.Drawing.Point(58, 23)
        Me.lblLine2.Name = "lblLine2"
        Me.lblLine2.Size = New System.Drawing.Size(119, 14)
        Me.lblLine2.TabIndex = 1
        Me.lblLine2.Text = "....+....1....+."
        '
        'lblLine1
        '
        Me.lblLine1.BackColor = System.Drawing.Color.Black
        Me.lblLine1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLine1.ForeColor = System.Drawing.Color.Cyan
        Me.lblLine1.Location = New System.Drawing.Point(58, 9)
        Me.lblLine1.Name = "lblLine1"
        Me.lblLine1.Size = New System.Drawing.Size(119, 19)
        Me.lblLine1.TabIndex = 0
        Me.lblLine1.Text = "....+....1....+."
        '
        'grpLine1
        '
        Me.grpLine1.Controls.Add(Me.lstLine1)
        Me.grpLine1.Location = New System.Drawing.Point(13, 71)
        Me.grpLine1.Name = "grpLine1"
        Me.grpLine1.Size = New System.Drawing.Size(106, 136)
        Me.grpLine1.TabIndex = 10
        Me.grpLine1.TabStop = False
        Me.grpLine1.Text = "Line 1"
        '
        'lstLine1
        '
        Me.lstLine1.FormattingEnabled = True
        Me.lstLine1.Items.AddRange(New Object() {"Album", "Artist", "Bitrate", "Duration", "File type", "Last played", "Title", "Year"})
        Me.lstLine1.Location = New System.Drawing.Point(9, 19)
        Me.lstLine1.Name = "lstLine1"
        Me.lstLine1.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstLine1.Size = New System.Drawing.Size(85, 108)
        Me.lstLine1.TabIndex = 0
        '
        'grpLine2
        '
        Me.grpLine2.Controls.Add(Me.lstLine2)
        Me.grpLine2.Location = New System.Drawing.Point(151, 71)
        Me.grpLine2.Name = "grpLine2"
        Me.grpLine2.Size = New System.Drawing.Size(106, 136)
        Me.grpLine2.TabIndex = 11
        Me.grpLine2.TabStop = False
        Me.grpLine2.Text = "Line 2"
        '
        'lstLine2
        '
        Me.lstLine2.FormattingEnabled = True
        Me.lstLine2.Items.AddRange(New Object() {"Album", "Artist", "Bitrate", "Duration", "File type", "Last played", "Title", "Year"})
        Me.lstLine2.Location = New System.Drawing.Point(9, 19)
        Me.lstLine2.Name = "lstLine2"
        Me.lstLine2.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstLine2.Size = New System.Drawing.Size(85, 108)
        Me.lstLine2.TabIndex = 0
        '
        'chkScrolling
        '
        Me.chkScrolling.AutoSize = True
        Me.chkScrolling.Location = New System.Drawing.Point(15, 217)
        Me.chkScrolling.Name = "chkScrolling"
        Me.chkScrolling.Size = New System.Drawing.Size(102, 17)
        Me.chkScrolling.TabIndex = 12
        Me.chkScrolling.Text = "Enable Scrolling"
        Me.chkScrolling.UseVisualStyleBackColor = True
        '
        'timScrolling
        '
        Me.timScrolling.Interval = 500
        '
        'lblErrtitle
        '
        Me.lblErrtitle.AutoSize = True
        Me.lblErrtitle.Location = New System.Drawing.Point(12, 309)
        Me.lblErrtitle.Name = "lblErrtitle"
        Me.lblErrtitle.Size = New System.Drawing.Size(54, 13)
        Me.lblErrtitle.TabIndex = 13
        Me.lblErrtitle.Text = "Last error:"
        '
        'lblErrText
        '
        Me.lblErrText.AutoSize = True
        Me.lblErrText.Location = New System.Drawing.Point(12, 325)
        Me.lblErrText.Name = "lblErrText"
        Me.lblErrText.Size = New System.Drawing.Size(0, 13)
        Me.lblErrText.TabIndex = 14
        '
        'nudScrollSpeed
        '
        Me.nudScrollSpeed.Enabled = False
        Me.nudScrollSpeed.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudScrollSpeed.Location = New System.Drawing.Point(13, 260)
        Me.nudScrollSpeed.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudScrollSpeed.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudScrollSpeed.Name = "nudScrollSpeed"
        Me.nudScrollSpeed.Size = New System.Drawing.Size(106, 20)
        Me.nudScrollSpeed.TabIndex = 15
        Me.nudScrollSpeed.Value = New Decimal(New Integer() {500, 0, 0, 0})
        '
        'lblScrollSpeed
        '
        Me.lblScrollSpeed.AutoSize = True
        Me.lblScrollSpeed.Location = New System.Drawing.Point(14, 241)
        Me.lblScrollSpeed.Name = "lblScrollSpeed"
        Me.lblScrollSpeed.Size = New System.Drawing.Size(89, 13)
        Me.lblScrollSpeed.TabIndex = 16
        Me.lblScrollSpeed.Text = "Scroll Speed (ms)"
        '
        'MainInterface
        '
        Me.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Controls.Add(Me.lblScrollSpeed)
        Me.Controls.Add(Me.nudScrollSpeed)
        Me.Controls.Add(Me.lblErrText)
        Me.Controls.Add(Me.lblErrtitle)
        Me.Controls.Add(Me.chkScrolling)
        Me.Controls.Add(Me.grpLine2)
        Me.Controls.Add(Me.grpLine1)
        Me.Controls.Add(Me.pnlPreview)
        Me.Controls.Add(Me.btnUpdate)
        Me.Name = "MainInterface"
        Me.Size = New System.Drawing.Size(274, 432)
        Me.pnlPreview.ResumeLayout(False)
        Me.grpLine1.ResumeLayout(False)
        Me.grpLine2.ResumeLayout(False)
        CType(Me.nudScrollSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents pnlPreview As System.Windows.Forms.Panel
    Friend WithEvents lblLine1 As System.Windows.Forms.Label
    Friend WithEvents lblLine2 As System.Windows.Forms.Label
    Friend WithEvents grpLine1 As System.Windows.Forms.GroupBox
    Friend WithEvents lstLine1 As System.Windows.Forms.ListBox
    Friend WithEvents grpLine2 As System.Windows.Forms.GroupBox
    Friend WithEvents lstLine2 As System.Windows.Forms.ListBox
    Friend WithEvents chkScrolling As System.Windows.Forms.CheckBox
    Friend WithEvents timScrolling As System.Windows.Forms.Timer
    Friend WithEvents lblErrtitle As System.Windows.Forms.Label
    Friend WithEvents lblErrText As System.Windows.Forms.Label
    Friend WithEvents nudScrollSpeed As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblScrollSpeed As System.Windows.Forms.Label

End Class
