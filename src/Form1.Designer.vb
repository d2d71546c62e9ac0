<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.eilnr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.obj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.padal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.darbuot = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.data = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.veiksm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.isejo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.laikas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.darid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.redagavimas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nuotrauka = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.NustatymaiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiData = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDataCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWorkingTimeStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.btnAtejo = New System.Windows.Forms.Button()
        Me.btnIsejo = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSearchFragment = New System.Windows.Forms.TextBox()
        Me.nudDupDiff = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ttInfo = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudDupDiff, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(10, 28)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(145, 20)
        Me.DateTimePicker1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(124, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Pasirinkite datą nuo:"
        '
        'dgv
        '
        Me.dgv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgv.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.eilnr, Me.obj, Me.padal, Me.darbuot, Me.data, Me.veiksm, Me.isejo, Me.laikas, Me.darid, Me.redagavimas, Me.nuotrauka})
        Me.dgv.Location = New System.Drawing.Point(7, 87)
        Me.dgv.MultiSelect = False
        Me.dgv.Name = "dgv"
        Me.dgv.ReadOnly = True
        Me.dgv.Size = New System.Drawing.Size(998, 247)
        Me.dgv.TabIndex = 2
        '
        'eilnr
        '
        Me.eilnr.FillWeight = 127.9188!
        Me.eilnr.HeaderText = "Eil. Nr."
        Me.eilnr.Name = "eilnr"
        Me.eilnr.ReadOnly = True
        '
        'obj
        '
        Me.obj.FillWeight = 95.34687!
        Me.obj.HeaderText = "Objektas"
        Me.obj.Name = "obj"
        Me.obj.ReadOnly = True
        '
        'padal
        '
        Me.padal.HeaderText = "Padalinys"
        Me.padal.Name = "padal"
        Me.padal.ReadOnly = True
        '
        'darbuot
        '
        Me.darbuot.FillWeight = 95.34687!
        Me.darbuot.HeaderText = "Darbuotojas"
        Me.darbuot.Name = "darbuot"
        Me.darbuot.ReadOnly = True
        '
        'data
        '
        Me.data.FillWeight = 95.34687!
        Me.data.HeaderText = "Data"
        Me.data.Name = "data"
        Me.data.ReadOnly = True
        '
        'veiksm
        '
        Me.veiksm.FillWeight = 95.34687!
        Me.veiksm.HeaderText = "Atėjo"
        Me.veiksm.Name = "veiksm"
        Me.veiksm.ReadOnly = True
        '
        'isejo
        '
        Me.isejo.FillWeight = 95.34687!
        Me.isejo.HeaderText = "Išėjo"
        Me.isejo.Name = "isejo"
        Me.isejo.ReadOnly = True
        '
        'laikas
        '
        Me.laikas.FillWeight = 95.34687!
        Me.laikas.HeaderText = "Laikas"
        Me.laikas.Name = "laikas"
        Me.laikas.ReadOnly = True
        '
        'darid
        '
        Me.darid.HeaderText = "darid"
        Me.darid.Name = "darid"
        Me.darid.ReadOnly = True
        Me.darid.Visible = False
        '
        'redagavimas
        '
        Me.redagavimas.HeaderText = "redagavimas"
        Me.redagavimas.Name = "redagavimas"
        Me.redagavimas.ReadOnly = True
        Me.redagavimas.Visible = False
        '
        'nuotrauka
        '
        Me.nuotrauka.HeaderText = "Foto"
        Me.nuotrauka.Name = "nuotrauka"
        Me.nuotrauka.ReadOnly = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(904, 54)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(101, 23)
        Me.btnRefresh.TabIndex = 3
        Me.btnRefresh.Text = "Atnaujinti"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NustatymaiToolStripMenuItem, Me.tsmiData})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1012, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'NustatymaiToolStripMenuItem
        '
        Me.NustatymaiToolStripMenuItem.Name = "NustatymaiToolStripMenuItem"
        Me.NustatymaiToolStripMenuItem.Size = New System.Drawing.Size(80, 20)
        Me.NustatymaiToolStripMenuItem.Text = "Nustatymai"
        '
        'tsmiData
        '
        Me.tsmiData.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDataCheck, Me.tsmiWorkingTimeStart})
        Me.tsmiData.Name = "tsmiData"
        Me.tsmiData.Size = New System.Drawing.Size(76, 20)
        Me.tsmiData.Text = "Duomenys"
        '
        'tsmiDataCheck
        '
        Me.tsmiDataCheck.Name = "tsmiDataCheck"
        Me.tsmiDataCheck.Size = New System.Drawing.Size(175, 22)
        Me.tsmiDataCheck.Text = "Duomenų patikra..."
        '
        'tsmiWorkingTimeStart
        '
        Me.tsmiWorkingTimeStart.Name = "tsmiWorkingTimeStart"
        Me.tsmiWorkingTimeStart.Size = New System.Drawing.Size(175, 22)
        Me.tsmiWorkingTimeStart.Text = "Darbo laikas..."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.Label2.Location = New System.Drawing.Point(162, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "iki:"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(165, 28)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(145, 20)
        Me.DateTimePicker2.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(0, 13)
        Me.Label3.TabIndex = 8
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 27)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(321, 54)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(656, 57)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(72, 17)
        Me.CheckBox1.TabIndex = 15
        Me.CheckBox1.Text = "Neatvykę"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 341)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(139, 13)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Iš viso darbuotojų sistemoje:"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.Label8.Location = New System.Drawing.Point(146, 342)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(14, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "0"
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(208, 341)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Atvyko: "
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.Label10.Location = New System.Drawing.Point(249, 342)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(14, 13)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "0"
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(319, 341)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Nedirba:"
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.Label12.Location = New System.Drawing.Point(364, 342)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(14, 13)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "0"
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(437, 341)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 13)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "Neatvyko:"
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.Label14.Location = New System.Drawing.Point(491, 342)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(14, 13)
        Me.Label14.TabIndex = 23
        Me.Label14.Text = "0"
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(892, 27)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(113, 24)
        Me.Button2.TabIndex = 24
        Me.Button2.Text = "Eksportuoti į Excel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(620, 35)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(75, 17)
        Me.CheckBox2.TabIndex = 25
        Me.CheckBox2.Text = "Iš archyvo"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'btnAtejo
        '
        Me.btnAtejo.Location = New System.Drawing.Point(752, 53)
        Me.btnAtejo.Name = "btnAtejo"
        Me.btnAtejo.Size = New System.Drawing.Size(48, 23)
        Me.btnAtejo.TabIndex = 26
        Me.btnAtejo.Text = "Atėjo"
        Me.btnAtejo.UseVisualStyleBackColor = True
        '
        'btnIsejo
        '
        Me.btnIsejo.Location = New System.Drawing.Point(806, 53)
        Me.btnIsejo.Name = "btnIsejo"
        Me.btnIsejo.Size = New System.Drawing.Size(48, 23)
        Me.btnIsejo.TabIndex = 27
        Me.btnIsejo.Text = "Išėjo"
        Me.btnIsejo.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.Label5.Location = New System.Drawing.Point(319, 33)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(159, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Ieškomo teksto fragmentas"
        '
        'txtSearchFragment
        '
        Me.txtSearchFragment.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSearchFragment.Location = New System.Drawing.Point(322, 56)
        Me.txtSearchFragment.Name = "txtSearchFragment"
        Me.txtSearchFragment.Size = New System.Drawing.Size(284, 20)
        Me.txtSearchFragment.TabIndex = 9
        '
        'nudDupDiff
        '
        Me.nudDupDiff.Location = New System.Drawing.Point(833, 27)
        Me.nudDupDiff.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudDupDiff.Name = "nudDupDiff"
        Me.nudDupDiff.Size = New System.Drawing.Size(38, 20)
        Me.nudDupDiff.TabIndex = 28
        Me.nudDupDiff.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ttInfo.SetToolTip(Me.nudDupDiff, "Traktuoti eilutes kaip dublikatus, jei esant tam pačiam veiksmui (atėjo/išėjo) " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "laiko skirtumas tarp eilučių mažiau arba lygu nurodytam kiekiui minučių." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Nulinė reikšmė reiškia rodyti visas eilutes" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(703, 33)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(124, 13)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Dublikatų laiko skirtumas"
        '
        'ttInfo
        '
        Me.ttInfo.AutoPopDelay = 10000
        Me.ttInfo.InitialDelay = 500
        Me.ttInfo.IsBalloon = True
        Me.ttInfo.ReshowDelay = 100
        Me.ttInfo.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ttInfo.ToolTipTitle = "Dublikatų šalinimas"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1012, 361)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.nudDupDiff)
        Me.Controls.Add(Me.txtSearchFragment)
        Me.Controls.Add(Me.btnIsejo)
        Me.Controls.Add(Me.btnAtejo)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.dgv)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "Darbuotojų praėjimo registras"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudDupDiff, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents NustatymaiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents eilnr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents obj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents padal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents darbuot As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents data As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents veiksm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents isejo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents laikas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents darid As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents redagavimas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nuotrauka As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnAtejo As System.Windows.Forms.Button
    Friend WithEvents btnIsejo As System.Windows.Forms.Button
    Friend WithEvents tsmiData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDataCheck As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiWorkingTimeStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtSearchFragment As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents nudDupDiff As NumericUpDown
    Friend WithEvents ttInfo As ToolTip
    Friend WithEvents Label4 As Label
End Class
