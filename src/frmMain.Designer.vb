<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblVersion = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblCopyright = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblRace = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblSector = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblFileType = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNewCYSARIA = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNewMoR = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlFileopen = New System.Windows.Forms.Panel()
        Me.btnAddTimer = New System.Windows.Forms.Button()
        Me.btnAddRace = New System.Windows.Forms.Button()
        Me.lblFilename = New System.Windows.Forms.Label()
        Me.lblFileopen = New System.Windows.Forms.Label()
        Me.pnlCancelSelektModus = New System.Windows.Forms.Panel()
        Me.btnCancelSelektModus = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.raceContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cxtAddtimer = New System.Windows.Forms.ToolStripMenuItem()
        Me.cxtDuplicateTimer = New System.Windows.Forms.ToolStripMenuItem()
        Me.cxtUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.cxtDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.cxtSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.clvRaces = New CustomListView()
        Me.FormStateSaver1 = New Valtanor.FormStateSaver()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.pnlFileopen.SuspendLayout()
        Me.pnlCancelSelektModus.SuspendLayout()
        Me.raceContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblVersion, Me.lblCopyright, Me.lblRace, Me.lblSector, Me.lblFileType})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 443)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(696, 24)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblVersion
        '
        Me.lblVersion.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(49, 19)
        Me.lblVersion.Text = "Version"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCopyright
        '
        Me.lblCopyright.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(64, 19)
        Me.lblCopyright.Text = "Copyright"
        Me.lblCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRace
        '
        Me.lblRace.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.lblRace.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRace.Name = "lblRace"
        Me.lblRace.Size = New System.Drawing.Size(41, 19)
        Me.lblRace.Text = "Race:"
        Me.lblRace.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSector
        '
        Me.lblSector.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.lblSector.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSector.Name = "lblSector"
        Me.lblSector.Size = New System.Drawing.Size(51, 19)
        Me.lblSector.Text = "Sector:"
        Me.lblSector.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFileType
        '
        Me.lblFileType.Name = "lblFileType"
        Me.lblFileType.Size = New System.Drawing.Size(55, 19)
        Me.lblFileType.Text = "Datei für:"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(696, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuOpen, Me.mnuSave, Me.mnuSaveAs, Me.ToolStripSeparator1, Me.mnuClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "File"
        '
        'mnuNew
        '
        Me.mnuNew.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewCYSARIA, Me.mnuNewMoR})
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.Size = New System.Drawing.Size(121, 22)
        Me.mnuNew.Text = "New"
        '
        'mnuNewCYSARIA
        '
        Me.mnuNewCYSARIA.Name = "mnuNewCYSARIA"
        Me.mnuNewCYSARIA.Size = New System.Drawing.Size(186, 22)
        Me.mnuNewCYSARIA.Text = "Crono-Mille-Miglia"
        '
        'mnuNewMoR
        '
        Me.mnuNewMoR.Name = "mnuNewMoR"
        Me.mnuNewMoR.Size = New System.Drawing.Size(186, 22)
        Me.mnuNewMoR.Text = "Master-Of-Regularity"
        '
        'mnuOpen
        '
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Size = New System.Drawing.Size(121, 22)
        Me.mnuOpen.Text = "Open"
        '
        'mnuSave
        '
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.Size = New System.Drawing.Size(121, 22)
        Me.mnuSave.Text = "Save"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Name = "mnuSaveAs"
        Me.mnuSaveAs.Size = New System.Drawing.Size(121, 22)
        Me.mnuSaveAs.Text = "Save as..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(118, 6)
        '
        'mnuClose
        '
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.Size = New System.Drawing.Size(121, 22)
        Me.mnuClose.Text = "Close"
        '
        'pnlFileopen
        '
        Me.pnlFileopen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlFileopen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFileopen.Controls.Add(Me.btnAddTimer)
        Me.pnlFileopen.Controls.Add(Me.btnAddRace)
        Me.pnlFileopen.Controls.Add(Me.lblFilename)
        Me.pnlFileopen.Controls.Add(Me.lblFileopen)
        Me.pnlFileopen.Location = New System.Drawing.Point(0, 27)
        Me.pnlFileopen.Name = "pnlFileopen"
        Me.pnlFileopen.Size = New System.Drawing.Size(696, 32)
        Me.pnlFileopen.TabIndex = 3
        '
        'btnAddTimer
        '
        Me.btnAddTimer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddTimer.Location = New System.Drawing.Point(584, 4)
        Me.btnAddTimer.Name = "btnAddTimer"
        Me.btnAddTimer.Size = New System.Drawing.Size(99, 23)
        Me.btnAddTimer.TabIndex = 3
        Me.btnAddTimer.Text = "Add Sector"
        Me.btnAddTimer.UseVisualStyleBackColor = True
        '
        'btnAddRace
        '
        Me.btnAddRace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddRace.Location = New System.Drawing.Point(480, 4)
        Me.btnAddRace.Name = "btnAddRace"
        Me.btnAddRace.Size = New System.Drawing.Size(98, 23)
        Me.btnAddRace.TabIndex = 2
        Me.btnAddRace.Text = "Add Stage"
        Me.btnAddRace.UseVisualStyleBackColor = True
        '
        'lblFilename
        '
        Me.lblFilename.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFilename.BackColor = System.Drawing.Color.White
        Me.lblFilename.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFilename.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilename.Location = New System.Drawing.Point(70, 5)
        Me.lblFilename.Name = "lblFilename"
        Me.lblFilename.Size = New System.Drawing.Size(398, 20)
        Me.lblFilename.TabIndex = 1
        Me.lblFilename.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFileopen
        '
        Me.lblFileopen.AutoSize = True
        Me.lblFileopen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileopen.Location = New System.Drawing.Point(3, 7)
        Me.lblFileopen.Name = "lblFileopen"
        Me.lblFileopen.Size = New System.Drawing.Size(67, 16)
        Me.lblFileopen.TabIndex = 0
        Me.lblFileopen.Text = "Filename:"
        '
        'pnlCancelSelektModus
        '
        Me.pnlCancelSelektModus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCancelSelektModus.Controls.Add(Me.btnCancelSelektModus)
        Me.pnlCancelSelektModus.Location = New System.Drawing.Point(479, 28)
        Me.pnlCancelSelektModus.Name = "pnlCancelSelektModus"
        Me.pnlCancelSelektModus.Size = New System.Drawing.Size(215, 30)
        Me.pnlCancelSelektModus.TabIndex = 4
        Me.pnlCancelSelektModus.Visible = False
        '
        'btnCancelSelektModus
        '
        Me.btnCancelSelektModus.Location = New System.Drawing.Point(25, 4)
        Me.btnCancelSelektModus.Name = "btnCancelSelektModus"
        Me.btnCancelSelektModus.Size = New System.Drawing.Size(164, 23)
        Me.btnCancelSelektModus.TabIndex = 0
        Me.btnCancelSelektModus.Text = "strDisableSelectModus"
        Me.btnCancelSelektModus.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'raceContextMenu
        '
        Me.raceContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cxtAddtimer, Me.cxtDuplicateTimer, Me.cxtUp, Me.cxtDown, Me.cxtSelect})
        Me.raceContextMenu.Name = "ContextMenu"
        Me.raceContextMenu.Size = New System.Drawing.Size(155, 114)
        '
        'cxtAddtimer
        '
        Me.cxtAddtimer.Name = "cxtAddtimer"
        Me.cxtAddtimer.Size = New System.Drawing.Size(154, 22)
        Me.cxtAddtimer.Text = "Addtimer"
        '
        'cxtDuplicateTimer
        '
        Me.cxtDuplicateTimer.Name = "cxtDuplicateTimer"
        Me.cxtDuplicateTimer.Size = New System.Drawing.Size(154, 22)
        Me.cxtDuplicateTimer.Text = "DuplicateTimer"
        '
        'cxtUp
        '
        Me.cxtUp.Name = "cxtUp"
        Me.cxtUp.Size = New System.Drawing.Size(154, 22)
        Me.cxtUp.Text = "Up"
        '
        'cxtDown
        '
        Me.cxtDown.Name = "cxtDown"
        Me.cxtDown.Size = New System.Drawing.Size(154, 22)
        Me.cxtDown.Text = "Down"
        '
        'cxtSelect
        '
        Me.cxtSelect.Name = "cxtSelect"
        Me.cxtSelect.Size = New System.Drawing.Size(154, 22)
        Me.cxtSelect.Text = "Select"
        '
        'clvRaces
        '
        Me.clvRaces.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.clvRaces.AutoSize = True
        Me.clvRaces.BackColor = System.Drawing.SystemColors.Control
        Me.clvRaces.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.clvRaces.Location = New System.Drawing.Point(0, 57)
        Me.clvRaces.Name = "clvRaces"
        Me.clvRaces.Size = New System.Drawing.Size(696, 386)
        Me.clvRaces.TabIndex = 0
        Me.clvRaces.VerticalScrollValue = 0
        '
        'FormStateSaver1
        '
        Me.FormStateSaver1.FormToSave = Me
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(696, 467)
        Me.Controls.Add(Me.clvRaces)
        Me.Controls.Add(Me.pnlCancelSelektModus)
        Me.Controls.Add(Me.pnlFileopen)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(712, 505)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CYSARIA-Editor"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.pnlFileopen.ResumeLayout(False)
        Me.pnlFileopen.PerformLayout()
        Me.pnlCancelSelektModus.ResumeLayout(False)
        Me.raceContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblVersion As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblRace As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblSector As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblCopyright As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pnlFileopen As System.Windows.Forms.Panel
    Friend WithEvents btnAddTimer As System.Windows.Forms.Button
    Friend WithEvents btnAddRace As System.Windows.Forms.Button
    Friend WithEvents lblFilename As System.Windows.Forms.Label
    Friend WithEvents lblFileopen As System.Windows.Forms.Label
    Friend WithEvents pnlCancelSelektModus As System.Windows.Forms.Panel
    Friend WithEvents btnCancelSelektModus As System.Windows.Forms.Button
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents raceContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cxtAddtimer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cxtDuplicateTimer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cxtUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cxtDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cxtSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents FormStateSaver1 As Valtanor.FormStateSaver
    Friend WithEvents mnuNewCYSARIA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNewMoR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblFileType As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents clvRaces As CustomListView
End Class
