<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWorkTimes
    Inherits System.Windows.Forms.Form

    'Form переопределяет dispose для очистки списка компонентов.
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWorkTimes))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbObjectsType = New System.Windows.Forms.ComboBox()
        Me.gbObjects = New System.Windows.Forms.GroupBox()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.gbMassDataChange = New System.Windows.Forms.GroupBox()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.txtReceivers = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dtpLateTime = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpStartWork = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.dgvObjects = New System.Windows.Forms.DataGridView()
        Me.ObjectId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ObjectName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WorkTimeStart = New Controls.Classes.TimeColumn()
        Me.LateTime = New Controls.Classes.TimeColumn()
        Me.Receivers = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
        Me.tsbDelWorkTimes = New System.Windows.Forms.ToolStripButton()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TimeColumn1 = New Controls.Classes.TimeColumn()
        Me.TimeColumn2 = New Controls.Classes.TimeColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tsslRecords = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ttHelp = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbObjects.SuspendLayout()
        Me.gbMassDataChange.SuspendLayout()
        CType(Me.dgvObjects, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(29, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Objekto tipas:"
        '
        'cmbObjectsType
        '
        Me.cmbObjectsType.DisplayMember = "Name"
        Me.cmbObjectsType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbObjectsType.FormattingEnabled = True
        Me.cmbObjectsType.Location = New System.Drawing.Point(111, 27)
        Me.cmbObjectsType.Name = "cmbObjectsType"
        Me.cmbObjectsType.Size = New System.Drawing.Size(196, 21)
        Me.cmbObjectsType.TabIndex = 1
        Me.cmbObjectsType.ValueMember = "Id"
        '
        'gbObjects
        '
        Me.gbObjects.Controls.Add(Me.lblHelp)
        Me.gbObjects.Controls.Add(Me.gbMassDataChange)
        Me.gbObjects.Controls.Add(Me.btnSearch)
        Me.gbObjects.Controls.Add(Me.txtSearch)
        Me.gbObjects.Controls.Add(Me.dgvObjects)
        Me.gbObjects.Location = New System.Drawing.Point(20, 69)
        Me.gbObjects.Name = "gbObjects"
        Me.gbObjects.Size = New System.Drawing.Size(886, 413)
        Me.gbObjects.TabIndex = 2
        Me.gbObjects.TabStop = False
        Me.gbObjects.Text = "Objektai"
        '
        'lblHelp
        '
        Me.lblHelp.AutoEllipsis = True
        Me.lblHelp.BackColor = System.Drawing.SystemColors.Info
        Me.lblHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelp.Location = New System.Drawing.Point(12, 20)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(407, 77)
        Me.lblHelp.TabIndex = 4
        Me.lblHelp.Text = resources.GetString("lblHelp.Text")
        '
        'gbMassDataChange
        '
        Me.gbMassDataChange.Controls.Add(Me.btnEdit)
        Me.gbMassDataChange.Controls.Add(Me.txtReceivers)
        Me.gbMassDataChange.Controls.Add(Me.Label4)
        Me.gbMassDataChange.Controls.Add(Me.dtpLateTime)
        Me.gbMassDataChange.Controls.Add(Me.Label3)
        Me.gbMassDataChange.Controls.Add(Me.dtpStartWork)
        Me.gbMassDataChange.Controls.Add(Me.Label2)
        Me.gbMassDataChange.Location = New System.Drawing.Point(428, 53)
        Me.gbMassDataChange.Name = "gbMassDataChange"
        Me.gbMassDataChange.Size = New System.Drawing.Size(448, 75)
        Me.gbMassDataChange.TabIndex = 3
        Me.gbMassDataChange.TabStop = False
        Me.gbMassDataChange.Text = "Masinis duomenų keitimas rodomose eilutėse"
        '
        'btnEdit
        '
        Me.btnEdit.Image = My.Resources.Resources.ASX_Edit_blue_16x
        Me.btnEdit.Location = New System.Drawing.Point(280, 25)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(24, 19)
        Me.btnEdit.TabIndex = 6
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'txtReceivers
        '
        Me.txtReceivers.Location = New System.Drawing.Point(66, 52)
        Me.txtReceivers.Name = "txtReceivers"
        Me.txtReceivers.Size = New System.Drawing.Size(372, 20)
        Me.txtReceivers.TabIndex = 5
        Me.ttHelp.SetToolTip(Me.txtReceivers, "Įveskite gavėjų el. pašto adresus per kabliataškį")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 55)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Gavėjai"
        '
        'dtpLateTime
        '
        Me.dtpLateTime.Checked = False
        Me.dtpLateTime.CustomFormat = "HH:mm"
        Me.dtpLateTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpLateTime.Location = New System.Drawing.Point(198, 24)
        Me.dtpLateTime.Name = "dtpLateTime"
        Me.dtpLateTime.ShowCheckBox = True
        Me.dtpLateTime.ShowUpDown = True
        Me.dtpLateTime.Size = New System.Drawing.Size(66, 20)
        Me.dtpLateTime.TabIndex = 3
        Me.ttHelp.SetToolTip(Me.dtpLateTime, "Pažymėkite ir įveskite laiką minutėmis ar valandomis. Pvz. 00:20, 01:10")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(137, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Vėlavimas"
        '
        'dtpStartWork
        '
        Me.dtpStartWork.Checked = False
        Me.dtpStartWork.CustomFormat = "HH:mm"
        Me.dtpStartWork.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStartWork.Location = New System.Drawing.Point(65, 24)
        Me.dtpStartWork.Name = "dtpStartWork"
        Me.dtpStartWork.ShowCheckBox = True
        Me.dtpStartWork.ShowUpDown = True
        Me.dtpStartWork.Size = New System.Drawing.Size(66, 20)
        Me.dtpStartWork.TabIndex = 1
        Me.ttHelp.SetToolTip(Me.dtpStartWork, "Pažymėkite ir įveskite darbo laiko pradžią")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Pradžia"
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(392, 107)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(29, 20)
        Me.btnSearch.TabIndex = 2
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSearch.Location = New System.Drawing.Point(11, 108)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(375, 20)
        Me.txtSearch.TabIndex = 1
        Me.ttHelp.SetToolTip(Me.txtSearch, "Įveskite paieškos fragmentą ir spauskite Enter arba paieškos mygtuką")
        '
        'dgvObjects
        '
        Me.dgvObjects.AllowUserToAddRows = False
        Me.dgvObjects.AllowUserToDeleteRows = False
        Me.dgvObjects.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvObjects.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ObjectId, Me.ObjectName, Me.WorkTimeStart, Me.LateTime, Me.Receivers})
        Me.dgvObjects.Location = New System.Drawing.Point(11, 134)
        Me.dgvObjects.Name = "dgvObjects"
        Me.dgvObjects.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvObjects.Size = New System.Drawing.Size(865, 273)
        Me.dgvObjects.TabIndex = 0
        Me.ttHelp.SetToolTip(Me.dgvObjects, resources.GetString("dgvObjects.ToolTip"))
        '
        'ObjectId
        '
        Me.ObjectId.DataPropertyName = "objekto_id"
        Me.ObjectId.Frozen = True
        Me.ObjectId.HeaderText = "ObjectId"
        Me.ObjectId.Name = "ObjectId"
        Me.ObjectId.ReadOnly = True
        Me.ObjectId.Visible = False
        '
        'ObjectName
        '
        Me.ObjectName.DataPropertyName = "ObjectName"
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.NullValue = "N/A"
        Me.ObjectName.DefaultCellStyle = DataGridViewCellStyle1
        Me.ObjectName.Frozen = True
        Me.ObjectName.HeaderText = "Objektas"
        Me.ObjectName.MinimumWidth = 50
        Me.ObjectName.Name = "ObjectName"
        Me.ObjectName.ReadOnly = True
        Me.ObjectName.ToolTipText = "Objekto, kuriam priskiriama darbo pradžia pavadinimas (pvz. Projektas, padalinys," &
    " darbuotojas)"
        Me.ObjectName.Width = 250
        '
        'WorkTimeStart
        '
        Me.WorkTimeStart.DataPropertyName = "pradzia"
        Me.WorkTimeStart.HeaderText = "Darbo pradžia"
        Me.WorkTimeStart.Name = "WorkTimeStart"
        Me.WorkTimeStart.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.WorkTimeStart.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'LateTime
        '
        Me.LateTime.DataPropertyName = "leistinas_velavimas"
        Me.LateTime.HeaderText = "Galima vėluoti"
        Me.LateTime.Name = "LateTime"
        '
        'Receivers
        '
        Me.Receivers.DataPropertyName = "gavejai"
        Me.Receivers.HeaderText = "Gavėjai"
        Me.Receivers.Name = "Receivers"
        Me.Receivers.Width = 300
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSave, Me.tsbDelWorkTimes})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(905, 25)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbSave
        '
        Me.tsbSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSave.Image = My.Resources.Resources.Save_16x
        Me.tsbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSave.Name = "tsbSave"
        Me.tsbSave.Size = New System.Drawing.Size(23, 22)
        Me.tsbSave.Text = "Saugoti"
        '
        'tsbDelWorkTimes
        '
        Me.tsbDelWorkTimes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDelWorkTimes.Image = My.Resources.Resources.DeleteTableRow_16x
        Me.tsbDelWorkTimes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDelWorkTimes.Name = "tsbDelWorkTimes"
        Me.tsbDelWorkTimes.Size = New System.Drawing.Size(23, 22)
        Me.tsbDelWorkTimes.Text = "Šalinti"
        Me.tsbDelWorkTimes.ToolTipText = "Šalinti pasirinktų objektų darbo laiko pradžoą"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "objekto_id"
        Me.DataGridViewTextBoxColumn1.Frozen = True
        Me.DataGridViewTextBoxColumn1.HeaderText = "ObjectId"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "ObjectName"
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.NullValue = "N/A"
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn2.Frozen = True
        Me.DataGridViewTextBoxColumn2.HeaderText = "Objektas"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.ToolTipText = "Objekto, kuriam priskiriama darbo pradžia pavadinimas (pvz. Projektas, padalinys," &
    " darbuotojas)"
        Me.DataGridViewTextBoxColumn2.Width = 250
        '
        'TimeColumn1
        '
        Me.TimeColumn1.DataPropertyName = "pradzia"
        Me.TimeColumn1.HeaderText = "Darbo pradžia"
        Me.TimeColumn1.Name = "TimeColumn1"
        Me.TimeColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TimeColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'TimeColumn2
        '
        Me.TimeColumn2.DataPropertyName = "leistinas_velavimas"
        Me.TimeColumn2.HeaderText = "Galima vėluoti"
        Me.TimeColumn2.Name = "TimeColumn2"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "gavejai"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Gavėjai"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslRecords})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 485)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(905, 22)
        Me.StatusStrip1.TabIndex = 4
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tsslRecords
        '
        Me.tsslRecords.AutoSize = False
        Me.tsslRecords.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tsslRecords.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsslRecords.Name = "tsslRecords"
        Me.tsslRecords.Size = New System.Drawing.Size(64, 17)
        Me.tsslRecords.Text = "0"
        Me.tsslRecords.ToolTipText = "Įrašų skaičius"
        '
        'ttHelp
        '
        Me.ttHelp.AutoPopDelay = 5000
        Me.ttHelp.InitialDelay = 500
        Me.ttHelp.ReshowDelay = 200
        Me.ttHelp.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ttHelp.ToolTipTitle = "Pagalba"
        '
        'frmWorkTimes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(905, 507)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.gbObjects)
        Me.Controls.Add(Me.cmbObjectsType)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWorkTimes"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Darbo pradžia"
        Me.gbObjects.ResumeLayout(False)
        Me.gbObjects.PerformLayout()
        Me.gbMassDataChange.ResumeLayout(False)
        Me.gbMassDataChange.PerformLayout()
        CType(Me.dgvObjects, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents cmbObjectsType As ComboBox
    Friend WithEvents gbObjects As GroupBox
    Friend WithEvents dgvObjects As DataGridView
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents tsbSave As ToolStripButton
    Friend WithEvents btnSearch As Button
    Friend WithEvents txtSearch As TextBox
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents TimeColumn1 As Controls.Classes.TimeColumn
    Friend WithEvents TimeColumn2 As Controls.Classes.TimeColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents tsslRecords As ToolStripStatusLabel
    Friend WithEvents tsbDelWorkTimes As ToolStripButton
    Friend WithEvents gbMassDataChange As GroupBox
    Friend WithEvents btnEdit As Button
    Friend WithEvents txtReceivers As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Protected WithEvents dtpLateTime As DateTimePicker
    Protected WithEvents dtpStartWork As DateTimePicker
    Friend WithEvents ObjectId As DataGridViewTextBoxColumn
    Friend WithEvents ObjectName As DataGridViewTextBoxColumn
    Friend WithEvents WorkTimeStart As Controls.Classes.TimeColumn
    Friend WithEvents LateTime As Controls.Classes.TimeColumn
    Friend WithEvents Receivers As DataGridViewTextBoxColumn
    Friend WithEvents ttHelp As ToolTip
    Friend WithEvents lblHelp As Label
End Class
