<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Nustatymai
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Nustatymai))
        Me.dg2 = New System.Windows.Forms.DataGridView()
        Me.proj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pavad_t = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.iejimas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.isejimas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGPSCoordinates = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Deviation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.proj_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mob_ireng = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtGPSCoords = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkRod = New System.Windows.Forms.CheckBox()
        Me.txtTrump = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtExit = New System.Windows.Forms.TextBox()
        Me.txtEntry = New System.Windows.Forms.TextBox()
        Me.txtFullName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btnArchyvas = New System.Windows.Forms.Button()
        Me.btnAach = New System.Windows.Forms.Button()
        Me.chkLoadObjectsInMainWindow = New System.Windows.Forms.CheckBox()
        Me.txtDeviation = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkShowArchive = New System.Windows.Forms.CheckBox()
        CType(Me.dg2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'dg2
        '
        Me.dg2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.proj, Me.pavad_t, Me.iejimas, Me.isejimas, Me.colGPSCoordinates, Me.Deviation, Me.proj_id, Me.mob_ireng})
        Me.dg2.Location = New System.Drawing.Point(9, 21)
        Me.dg2.Name = "dg2"
        Me.dg2.ReadOnly = True
        Me.dg2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dg2.Size = New System.Drawing.Size(1063, 211)
        Me.dg2.TabIndex = 0
        '
        'proj
        '
        Me.proj.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.proj.HeaderText = "Projektas/Objektas"
        Me.proj.Name = "proj"
        Me.proj.ReadOnly = True
        Me.proj.Width = 250
        '
        'pavad_t
        '
        Me.pavad_t.HeaderText = "Sutrumpintas pavadinimas"
        Me.pavad_t.Name = "pavad_t"
        Me.pavad_t.ReadOnly = True
        Me.pavad_t.Width = 128
        '
        'iejimas
        '
        Me.iejimas.HeaderText = "Įėjimas"
        Me.iejimas.Name = "iejimas"
        Me.iejimas.ReadOnly = True
        Me.iejimas.Width = 129
        '
        'isejimas
        '
        Me.isejimas.HeaderText = "Išėjimas"
        Me.isejimas.Name = "isejimas"
        Me.isejimas.ReadOnly = True
        Me.isejimas.Width = 128
        '
        'colGPSCoordinates
        '
        Me.colGPSCoordinates.HeaderText = "GPS koordinatės"
        Me.colGPSCoordinates.Name = "colGPSCoordinates"
        Me.colGPSCoordinates.ReadOnly = True
        Me.colGPSCoordinates.Width = 128
        '
        'Deviation
        '
        Me.Deviation.HeaderText = "Paklaida (m)"
        Me.Deviation.Name = "Deviation"
        Me.Deviation.ReadOnly = True
        Me.Deviation.Width = 129
        '
        'proj_id
        '
        Me.proj_id.HeaderText = "proj_id"
        Me.proj_id.Name = "proj_id"
        Me.proj_id.ReadOnly = True
        Me.proj_id.Visible = False
        '
        'mob_ireng
        '
        Me.mob_ireng.HeaderText = "Rodyti mob. Įreng."
        Me.mob_ireng.Name = "mob_ireng"
        Me.mob_ireng.ReadOnly = True
        Me.mob_ireng.Width = 128
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(186, Byte))
        Me.btnSave.Location = New System.Drawing.Point(8, 312)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 23)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Atnaujinti"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(974, 318)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(98, 23)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Uždaryti"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtGPSCoords)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.chkRod)
        Me.GroupBox1.Controls.Add(Me.txtTrump)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtExit)
        Me.GroupBox1.Controls.Add(Me.txtEntry)
        Me.GroupBox1.Controls.Add(Me.txtFullName)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 238)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(959, 68)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Objekto išsaugojimas/redagavimas"
        '
        'txtGPSCoords
        '
        Me.txtGPSCoords.Location = New System.Drawing.Point(790, 37)
        Me.txtGPSCoords.Name = "txtGPSCoords"
        Me.txtGPSCoords.Size = New System.Drawing.Size(132, 20)
        Me.txtGPSCoords.TabIndex = 10
        Me.txtGPSCoords.WordWrap = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(790, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(87, 13)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "GPS koordinatės"
        '
        'chkRod
        '
        Me.chkRod.AutoSize = True
        Me.chkRod.Location = New System.Drawing.Point(419, 17)
        Me.chkRod.Name = "chkRod"
        Me.chkRod.Size = New System.Drawing.Size(141, 17)
        Me.chkRod.TabIndex = 8
        Me.chkRod.Text = "Rodyti mob. įrenginiuose"
        Me.chkRod.UseVisualStyleBackColor = True
        '
        'txtTrump
        '
        Me.txtTrump.Location = New System.Drawing.Point(275, 37)
        Me.txtTrump.Name = "txtTrump"
        Me.txtTrump.Size = New System.Drawing.Size(289, 20)
        Me.txtTrump.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(273, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(130, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Sutrumpintas pavadinimas"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(678, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Išėjimas"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(569, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Įėjimas"
        '
        'txtExit
        '
        Me.txtExit.Location = New System.Drawing.Point(681, 37)
        Me.txtExit.Name = "txtExit"
        Me.txtExit.Size = New System.Drawing.Size(103, 20)
        Me.txtExit.TabIndex = 3
        '
        'txtEntry
        '
        Me.txtEntry.Location = New System.Drawing.Point(572, 37)
        Me.txtEntry.Name = "txtEntry"
        Me.txtEntry.Size = New System.Drawing.Size(101, 20)
        Me.txtEntry.TabIndex = 2
        '
        'txtFullName
        '
        Me.txtFullName.Location = New System.Drawing.Point(13, 37)
        Me.txtFullName.Name = "txtFullName"
        Me.txtFullName.Size = New System.Drawing.Size(256, 20)
        Me.txtFullName.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Pavadinimas"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(974, 238)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(98, 75)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Spalvų reikšmės"
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(7, 55)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 16)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Archyvas"
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(7, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Projektai"
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(7, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Objektai"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(104, 313)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(91, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Naujas objektas"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(198, 313)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 23)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "Atšaukti"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'btnArchyvas
        '
        Me.btnArchyvas.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnArchyvas.Location = New System.Drawing.Point(313, 313)
        Me.btnArchyvas.Name = "btnArchyvas"
        Me.btnArchyvas.Size = New System.Drawing.Size(96, 23)
        Me.btnArchyvas.TabIndex = 7
        Me.btnArchyvas.Text = "Įtraukti į archyvą"
        Me.btnArchyvas.UseVisualStyleBackColor = True
        '
        'btnAach
        '
        Me.btnAach.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAach.Location = New System.Drawing.Point(418, 313)
        Me.btnAach.Name = "btnAach"
        Me.btnAach.Size = New System.Drawing.Size(108, 23)
        Me.btnAach.TabIndex = 8
        Me.btnAach.Text = "Atšaukti iš archyvo"
        Me.btnAach.UseVisualStyleBackColor = True
        '
        'chkLoadObjectsInMainWindow
        '
        Me.chkLoadObjectsInMainWindow.AutoSize = True
        Me.chkLoadObjectsInMainWindow.Location = New System.Drawing.Point(556, 316)
        Me.chkLoadObjectsInMainWindow.Name = "chkLoadObjectsInMainWindow"
        Me.chkLoadObjectsInMainWindow.Size = New System.Drawing.Size(196, 17)
        Me.chkLoadObjectsInMainWindow.TabIndex = 9
        Me.chkLoadObjectsInMainWindow.Text = "Rodyti objektus pagrindiniame lange"
        Me.chkLoadObjectsInMainWindow.UseVisualStyleBackColor = True
        '
        'txtDeviation
        '
        Me.txtDeviation.Location = New System.Drawing.Point(799, 316)
        Me.txtDeviation.Name = "txtDeviation"
        Me.txtDeviation.Size = New System.Drawing.Size(132, 20)
        Me.txtDeviation.TabIndex = 12
        Me.txtDeviation.WordWrap = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(799, 301)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 13)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Paklaida (m)"
        '
        'chkShowArchive
        '
        Me.chkShowArchive.AutoSize = True
        Me.chkShowArchive.Location = New System.Drawing.Point(8, -2)
        Me.chkShowArchive.Name = "chkShowArchive"
        Me.chkShowArchive.Size = New System.Drawing.Size(117, 17)
        Me.chkShowArchive.TabIndex = 12
        Me.chkShowArchive.Text = "Rodyti archyvuotus"
        Me.chkShowArchive.UseVisualStyleBackColor = True
        '
        'Nustatymai
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1084, 345)
        Me.Controls.Add(Me.chkShowArchive)
        Me.Controls.Add(Me.txtDeviation)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.chkLoadObjectsInMainWindow)
        Me.Controls.Add(Me.btnAach)
        Me.Controls.Add(Me.btnArchyvas)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.dg2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Nustatymai"
        Me.Text = "Nustatymai"
        CType(Me.dg2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dg2 As DataGridView
    Friend WithEvents btnSave As Button
    Friend WithEvents btnClose As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents txtExit As TextBox
    Friend WithEvents txtEntry As TextBox
    Friend WithEvents txtFullName As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents btnArchyvas As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents btnAach As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents txtTrump As TextBox
    Friend WithEvents chkRod As CheckBox
    Friend WithEvents txtGPSCoords As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkLoadObjectsInMainWindow As System.Windows.Forms.CheckBox
    Friend WithEvents txtDeviation As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents proj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pavad_t As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents iejimas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents isejimas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colGPSCoordinates As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Deviation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents proj_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mob_ireng As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkShowArchive As System.Windows.Forms.CheckBox
End Class
