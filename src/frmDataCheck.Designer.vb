<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataCheck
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
        Me.gbSelection = New System.Windows.Forms.GroupBox()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbRefresh = New System.Windows.Forms.ToolStripButton()
        Me.tsbLoadData = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dgvData = New System.Windows.Forms.DataGridView()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tsslTotalRows = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslControlRowsOnly = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslManualEntry = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslNoExtNum = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslAIVAOnlyRow = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslTotalRowsAIVA = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslMinExtRef = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslMaxExtRef = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslTotalRowsControl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslMinId = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslMaxId = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tspbProgress = New System.Windows.Forms.ToolStripProgressBar()
        Me.tsslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblAIVARowOnly = New System.Windows.Forms.Label()
        Me.lblNOExtRefId = New System.Windows.Forms.Label()
        Me.lblAIVAManualRow = New System.Windows.Forms.Label()
        Me.lblControlDataOnly = New System.Windows.Forms.Label()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.gbSelection.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbSelection
        '
        Me.gbSelection.Controls.Add(Me.dtpTo)
        Me.gbSelection.Controls.Add(Me.Label2)
        Me.gbSelection.Controls.Add(Me.dtpFrom)
        Me.gbSelection.Controls.Add(Me.Label1)
        Me.gbSelection.Location = New System.Drawing.Point(0, 38)
        Me.gbSelection.Name = "gbSelection"
        Me.gbSelection.Size = New System.Drawing.Size(411, 50)
        Me.gbSelection.TabIndex = 0
        Me.gbSelection.TabStop = False
        Me.gbSelection.Text = "Atrankos kriterijai"
        '
        'dtpTo
        '
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTo.Location = New System.Drawing.Point(290, 19)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(92, 20)
        Me.dtpTo.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(220, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Periodas iki:"
        '
        'dtpFrom
        '
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFrom.Location = New System.Drawing.Point(95, 19)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(92, 20)
        Me.dtpFrom.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Periodas nuo:"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbRefresh, Me.tsbLoadData, Me.tsbDelete})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1010, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbRefresh
        '
        Me.tsbRefresh.Image = Global.Registras.My.Resources.Resources.Refresh_16x
        Me.tsbRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRefresh.Name = "tsbRefresh"
        Me.tsbRefresh.Size = New System.Drawing.Size(76, 22)
        Me.tsbRefresh.Text = "Peržiūrėti"
        Me.tsbRefresh.ToolTipText = "Peržiūrėti duomenis"
        '
        'tsbLoadData
        '
        Me.tsbLoadData.Image = Global.Registras.My.Resources.Resources.ASX_Upload_blue_16x
        Me.tsbLoadData.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbLoadData.Name = "tsbLoadData"
        Me.tsbLoadData.Size = New System.Drawing.Size(166, 22)
        Me.tsbLoadData.Text = "Užkrauti pasirinktas eilutes"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.dgvData)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 94)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1010, 349)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Duomenys"
        '
        'dgvData
        '
        Me.dgvData.AllowUserToAddRows = False
        Me.dgvData.AllowUserToDeleteRows = False
        Me.dgvData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvData.Location = New System.Drawing.Point(13, 23)
        Me.dgvData.Name = "dgvData"
        Me.dgvData.ReadOnly = True
        Me.dgvData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvData.Size = New System.Drawing.Size(985, 301)
        Me.dgvData.TabIndex = 0
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslTotalRows, Me.tsslControlRowsOnly, Me.tsslManualEntry, Me.tsslNoExtNum, Me.tsslAIVAOnlyRow, Me.tsslTotalRowsAIVA, Me.tsslMinExtRef, Me.tsslMaxExtRef, Me.tsslTotalRowsControl, Me.tsslMinId, Me.tsslMaxId, Me.tspbProgress, Me.tsslStatus})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 421)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1010, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tsslTotalRows
        '
        Me.tsslTotalRows.AutoSize = False
        Me.tsslTotalRows.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslTotalRows.Name = "tsslTotalRows"
        Me.tsslTotalRows.Size = New System.Drawing.Size(40, 17)
        Me.tsslTotalRows.Text = "0"
        Me.tsslTotalRows.ToolTipText = "Viso eilučių"
        '
        'tsslControlRowsOnly
        '
        Me.tsslControlRowsOnly.AutoSize = False
        Me.tsslControlRowsOnly.Name = "tsslControlRowsOnly"
        Me.tsslControlRowsOnly.Size = New System.Drawing.Size(32, 17)
        Me.tsslControlRowsOnly.Text = "0"
        '
        'tsslManualEntry
        '
        Me.tsslManualEntry.AutoSize = False
        Me.tsslManualEntry.Name = "tsslManualEntry"
        Me.tsslManualEntry.Size = New System.Drawing.Size(32, 17)
        Me.tsslManualEntry.Text = "0"
        '
        'tsslNoExtNum
        '
        Me.tsslNoExtNum.AutoSize = False
        Me.tsslNoExtNum.Name = "tsslNoExtNum"
        Me.tsslNoExtNum.Size = New System.Drawing.Size(32, 17)
        Me.tsslNoExtNum.Text = "0"
        '
        'tsslAIVAOnlyRow
        '
        Me.tsslAIVAOnlyRow.AutoSize = False
        Me.tsslAIVAOnlyRow.Name = "tsslAIVAOnlyRow"
        Me.tsslAIVAOnlyRow.Size = New System.Drawing.Size(32, 17)
        Me.tsslAIVAOnlyRow.Text = "0"
        '
        'tsslTotalRowsAIVA
        '
        Me.tsslTotalRowsAIVA.AutoSize = False
        Me.tsslTotalRowsAIVA.AutoToolTip = True
        Me.tsslTotalRowsAIVA.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.tsslTotalRowsAIVA.Name = "tsslTotalRowsAIVA"
        Me.tsslTotalRowsAIVA.Padding = New System.Windows.Forms.Padding(16, 0, 0, 0)
        Me.tsslTotalRowsAIVA.Size = New System.Drawing.Size(64, 17)
        Me.tsslTotalRowsAIVA.Text = "0"
        Me.tsslTotalRowsAIVA.ToolTipText = "Viso eilučių AIVA DB per nurodytą periodą"
        '
        'tsslMinExtRef
        '
        Me.tsslMinExtRef.AutoSize = False
        Me.tsslMinExtRef.AutoToolTip = True
        Me.tsslMinExtRef.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.tsslMinExtRef.Name = "tsslMinExtRef"
        Me.tsslMinExtRef.Size = New System.Drawing.Size(64, 17)
        Me.tsslMinExtRef.Text = "0"
        Me.tsslMinExtRef.ToolTipText = "Mažiausias praėjimo kontrolės ID AIVA DB"
        '
        'tsslMaxExtRef
        '
        Me.tsslMaxExtRef.AutoSize = False
        Me.tsslMaxExtRef.AutoToolTip = True
        Me.tsslMaxExtRef.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.tsslMaxExtRef.Name = "tsslMaxExtRef"
        Me.tsslMaxExtRef.Size = New System.Drawing.Size(64, 17)
        Me.tsslMaxExtRef.Text = "0"
        Me.tsslMaxExtRef.ToolTipText = "Didžiausias praėjimo kontrolės ID AIVA DB"
        '
        'tsslTotalRowsControl
        '
        Me.tsslTotalRowsControl.AutoSize = False
        Me.tsslTotalRowsControl.AutoToolTip = True
        Me.tsslTotalRowsControl.BackColor = System.Drawing.SystemColors.InfoText
        Me.tsslTotalRowsControl.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.tsslTotalRowsControl.Name = "tsslTotalRowsControl"
        Me.tsslTotalRowsControl.Padding = New System.Windows.Forms.Padding(16, 0, 0, 0)
        Me.tsslTotalRowsControl.Size = New System.Drawing.Size(64, 17)
        Me.tsslTotalRowsControl.Text = "0"
        Me.tsslTotalRowsControl.ToolTipText = "Bendras eilučių kiekis Kontrolės DB per nurodytą periodą"
        '
        'tsslMinId
        '
        Me.tsslMinId.AutoSize = False
        Me.tsslMinId.AutoToolTip = True
        Me.tsslMinId.BackColor = System.Drawing.SystemColors.ControlText
        Me.tsslMinId.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.tsslMinId.Name = "tsslMinId"
        Me.tsslMinId.Size = New System.Drawing.Size(64, 17)
        Me.tsslMinId.Text = "0"
        Me.tsslMinId.ToolTipText = "Mažiausias praėjimo kontrolės ID Kontrolės DB"
        '
        'tsslMaxId
        '
        Me.tsslMaxId.AutoSize = False
        Me.tsslMaxId.AutoToolTip = True
        Me.tsslMaxId.BackColor = System.Drawing.SystemColors.ControlText
        Me.tsslMaxId.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.tsslMaxId.Name = "tsslMaxId"
        Me.tsslMaxId.Size = New System.Drawing.Size(64, 17)
        Me.tsslMaxId.Text = "0"
        Me.tsslMaxId.ToolTipText = "Didžiausias praėjimo kontrolės ID Kontrolės DB"
        '
        'tspbProgress
        '
        Me.tspbProgress.AutoSize = False
        Me.tspbProgress.Name = "tspbProgress"
        Me.tspbProgress.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.tspbProgress.Size = New System.Drawing.Size(100, 16)
        Me.tspbProgress.Visible = False
        '
        'tsslStatus
        '
        Me.tsslStatus.Name = "tsslStatus"
        Me.tsslStatus.Size = New System.Drawing.Size(0, 17)
        Me.tsslStatus.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblAIVARowOnly)
        Me.GroupBox2.Controls.Add(Me.lblNOExtRefId)
        Me.GroupBox2.Controls.Add(Me.lblAIVAManualRow)
        Me.GroupBox2.Controls.Add(Me.lblControlDataOnly)
        Me.GroupBox2.Location = New System.Drawing.Point(417, 28)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(437, 66)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Spalvų paaiškinimai"
        '
        'lblAIVARowOnly
        '
        Me.lblAIVARowOnly.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAIVARowOnly.Location = New System.Drawing.Point(211, 47)
        Me.lblAIVARowOnly.Name = "lblAIVARowOnly"
        Me.lblAIVARowOnly.Size = New System.Drawing.Size(186, 13)
        Me.lblAIVARowOnly.TabIndex = 3
        Me.lblAIVARowOnly.Text = "Eilutė yra tik AIVA DB"
        '
        'lblNOExtRefId
        '
        Me.lblNOExtRefId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNOExtRefId.Location = New System.Drawing.Point(211, 23)
        Me.lblNOExtRefId.Name = "lblNOExtRefId"
        Me.lblNOExtRefId.Size = New System.Drawing.Size(186, 13)
        Me.lblNOExtRefId.TabIndex = 2
        Me.lblNOExtRefId.Text = "Eilutė be išorinio numerio"
        '
        'lblAIVAManualRow
        '
        Me.lblAIVAManualRow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAIVAManualRow.Location = New System.Drawing.Point(15, 47)
        Me.lblAIVAManualRow.Name = "lblAIVAManualRow"
        Me.lblAIVAManualRow.Size = New System.Drawing.Size(180, 13)
        Me.lblAIVAManualRow.TabIndex = 1
        Me.lblAIVAManualRow.Text = "Ranka įvesta eilutė"
        '
        'lblControlDataOnly
        '
        Me.lblControlDataOnly.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblControlDataOnly.Location = New System.Drawing.Point(15, 23)
        Me.lblControlDataOnly.Name = "lblControlDataOnly"
        Me.lblControlDataOnly.Size = New System.Drawing.Size(180, 13)
        Me.lblControlDataOnly.TabIndex = 0
        Me.lblControlDataOnly.Text = "Eilutė yra tik praėjimo kontrolės DB"
        '
        'tsbDelete
        '
        Me.tsbDelete.Image = Global.Registras.My.Resources.Resources.DeleteTableRow_16x
        Me.tsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDelete.Name = "tsbDelete"
        Me.tsbDelete.Size = New System.Drawing.Size(71, 22)
        Me.tsbDelete.Text = "Pašalinti"
        Me.tsbDelete.ToolTipText = "Pašalinti pasirinktas AIVA DB eilutes be sąryšio su kontrole"
        '
        'frmDataCheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1010, 443)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.gbSelection)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDataCheck"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Duomenų patikra"
        Me.gbSelection.ResumeLayout(False)
        Me.gbSelection.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbSelection As GroupBox
    Friend WithEvents dtpTo As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents dtpFrom As DateTimePicker
    Friend WithEvents Label1 As Label
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents tsslTotalRows As ToolStripStatusLabel
    Friend WithEvents dgvData As DataGridView
    Friend WithEvents tsbRefresh As ToolStripButton
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents lblAIVARowOnly As Label
    Friend WithEvents lblNOExtRefId As Label
    Friend WithEvents lblAIVAManualRow As Label
    Friend WithEvents lblControlDataOnly As Label
    Friend WithEvents tsslControlRowsOnly As ToolStripStatusLabel
    Friend WithEvents tsslManualEntry As ToolStripStatusLabel
    Friend WithEvents tsslNoExtNum As ToolStripStatusLabel
    Friend WithEvents tsslAIVAOnlyRow As ToolStripStatusLabel
    Friend WithEvents tsslTotalRowsAIVA As ToolStripStatusLabel
    Friend WithEvents tsslMinExtRef As ToolStripStatusLabel
    Friend WithEvents tsslMaxExtRef As ToolStripStatusLabel
    Friend WithEvents tsslTotalRowsControl As ToolStripStatusLabel
    Friend WithEvents tsslMinId As ToolStripStatusLabel
    Friend WithEvents tsslMaxId As ToolStripStatusLabel
    Friend WithEvents tsbLoadData As ToolStripButton
    Friend WithEvents tspbProgress As ToolStripProgressBar
    Friend WithEvents tsslStatus As ToolStripStatusLabel
    Friend WithEvents tsbDelete As ToolStripButton
End Class
