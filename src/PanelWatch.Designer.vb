<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PanelWatch
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PanelWatch))
        Me.txtRaceName = New System.Windows.Forms.TextBox()
        Me.lblNumber = New System.Windows.Forms.Label()
        Me.lblStartTime = New System.Windows.Forms.Label()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.lblKm = New System.Windows.Forms.Label()
        Me.lblKmh = New System.Windows.Forms.Label()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.cbxAstart = New System.Windows.Forms.CheckBox()
        Me.cbxAsplit = New System.Windows.Forms.CheckBox()
        Me.cbxSelect = New System.Windows.Forms.CheckBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.tbtn = New System.Windows.Forms.CheckBox()
        Me.btnTime_ = New System.Windows.Forms.Button()
        Me.rbtnCrono = New System.Windows.Forms.RadioButton()
        Me.rbtnTimer = New System.Windows.Forms.RadioButton()
        Me.gbxRadiobox = New System.Windows.Forms.GroupBox()
        Me.btnKmh = New SeldeRa.LockButton()
        Me.btnKm = New SeldeRa.LockButton()
        Me.btnStartTime = New SeldeRa.LockButton()
        Me.btnTime = New SeldeRa.LockButton()
        Me.ToolTipContdown = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTipTimer = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbxRadiobox.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtRaceName
        '
        Me.txtRaceName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRaceName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRaceName.Location = New System.Drawing.Point(13, 21)
        Me.txtRaceName.Name = "txtRaceName"
        Me.txtRaceName.Size = New System.Drawing.Size(146, 24)
        Me.txtRaceName.TabIndex = 0
        '
        'lblNumber
        '
        Me.lblNumber.AutoSize = True
        Me.lblNumber.Location = New System.Drawing.Point(10, 5)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(13, 13)
        Me.lblNumber.TabIndex = 5
        Me.lblNumber.Text = "1"
        Me.lblNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStartTime
        '
        Me.lblStartTime.Location = New System.Drawing.Point(172, 5)
        Me.lblStartTime.Name = "lblStartTime"
        Me.lblStartTime.Size = New System.Drawing.Size(104, 13)
        Me.lblStartTime.TabIndex = 6
        Me.lblStartTime.Text = "StartTime"
        Me.lblStartTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTime
        '
        Me.lblTime.Location = New System.Drawing.Point(296, 5)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(104, 13)
        Me.lblTime.TabIndex = 7
        Me.lblTime.Text = "Time"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKm
        '
        Me.lblKm.Location = New System.Drawing.Point(420, 5)
        Me.lblKm.Name = "lblKm"
        Me.lblKm.Size = New System.Drawing.Size(89, 13)
        Me.lblKm.TabIndex = 8
        Me.lblKm.Text = "Km"
        Me.lblKm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKmh
        '
        Me.lblKmh.Location = New System.Drawing.Point(529, 5)
        Me.lblKmh.Name = "lblKmh"
        Me.lblKmh.Size = New System.Drawing.Size(89, 13)
        Me.lblKmh.TabIndex = 9
        Me.lblKmh.Text = "Km/h"
        Me.lblKmh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnDelete.Font = New System.Drawing.Font("Segoe MDL2 Assets", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDelete.Location = New System.Drawing.Point(630, 18)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(28, 28)
        Me.btnDelete.TabIndex = 10
        Me.btnDelete.Text = ChrW(&HE107)
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'lblCount
        '
        Me.lblCount.Location = New System.Drawing.Point(42, 56)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(39, 23)
        Me.lblCount.TabIndex = 12
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbxAstart
        '
        Me.cbxAstart.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cbxAstart.Location = New System.Drawing.Point(175, 46)
        Me.cbxAstart.Name = "cbxAstart"
        Me.cbxAstart.Size = New System.Drawing.Size(118, 36)
        Me.cbxAstart.TabIndex = 13
        Me.cbxAstart.Text = "Autostart"
        Me.cbxAstart.UseVisualStyleBackColor = True
        '
        'cbxAsplit
        '
        Me.cbxAsplit.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cbxAsplit.Location = New System.Drawing.Point(299, 46)
        Me.cbxAsplit.Name = "cbxAsplit"
        Me.cbxAsplit.Size = New System.Drawing.Size(118, 36)
        Me.cbxAsplit.TabIndex = 14
        Me.cbxAsplit.Text = "Autosplit"
        Me.cbxAsplit.UseVisualStyleBackColor = True
        '
        'cbxSelect
        '
        Me.cbxSelect.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cbxSelect.AutoSize = True
        Me.cbxSelect.Location = New System.Drawing.Point(643, 59)
        Me.cbxSelect.Name = "cbxSelect"
        Me.cbxSelect.Size = New System.Drawing.Size(15, 14)
        Me.cbxSelect.TabIndex = 15
        Me.cbxSelect.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "btn_minus.png")
        Me.ImageList1.Images.SetKeyName(1, "btn_plus.png")
        '
        'tbtn
        '
        Me.tbtn.Appearance = System.Windows.Forms.Appearance.Button
        Me.tbtn.ImageIndex = 0
        Me.tbtn.ImageList = Me.ImageList1
        Me.tbtn.Location = New System.Drawing.Point(13, 55)
        Me.tbtn.Name = "tbtn"
        Me.tbtn.Size = New System.Drawing.Size(24, 24)
        Me.tbtn.TabIndex = 16
        Me.tbtn.UseVisualStyleBackColor = True
        '
        'btnTime_
        '
        Me.btnTime_.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTime_.Location = New System.Drawing.Point(299, 21)
        Me.btnTime_.Name = "btnTime_"
        Me.btnTime_.Size = New System.Drawing.Size(101, 25)
        Me.btnTime_.TabIndex = 18
        Me.btnTime_.Tag = "btnTime_"
        Me.btnTime_.Text = "00:00:00.00"
        Me.btnTime_.UseVisualStyleBackColor = True
        Me.btnTime_.Visible = False
        '
        'rbtnCrono
        '
        Me.rbtnCrono.AutoSize = True
        Me.rbtnCrono.Checked = True
        Me.rbtnCrono.Font = New System.Drawing.Font("Wingdings", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.rbtnCrono.Location = New System.Drawing.Point(16, 9)
        Me.rbtnCrono.Name = "rbtnCrono"
        Me.rbtnCrono.Size = New System.Drawing.Size(39, 25)
        Me.rbtnCrono.TabIndex = 0
        Me.rbtnCrono.TabStop = True
        Me.rbtnCrono.Text = "6"
        Me.ToolTipContdown.SetToolTip(Me.rbtnCrono, "Coutdown")
        Me.rbtnCrono.UseVisualStyleBackColor = True
        '
        'rbtnTimer
        '
        Me.rbtnTimer.AutoSize = True
        Me.rbtnTimer.Font = New System.Drawing.Font("Wingdings", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.rbtnTimer.Location = New System.Drawing.Point(127, 8)
        Me.rbtnTimer.Name = "rbtnTimer"
        Me.rbtnTimer.Size = New System.Drawing.Size(45, 25)
        Me.rbtnTimer.TabIndex = 1
        Me.rbtnTimer.Text = "¾"
        Me.ToolTipTimer.SetToolTip(Me.rbtnTimer, "Stopwatch")
        Me.rbtnTimer.UseVisualStyleBackColor = True
        '
        'gbxRadiobox
        '
        Me.gbxRadiobox.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.gbxRadiobox.Controls.Add(Me.rbtnCrono)
        Me.gbxRadiobox.Controls.Add(Me.rbtnTimer)
        Me.gbxRadiobox.Location = New System.Drawing.Point(429, 46)
        Me.gbxRadiobox.Name = "gbxRadiobox"
        Me.gbxRadiobox.Size = New System.Drawing.Size(185, 36)
        Me.gbxRadiobox.TabIndex = 21
        Me.gbxRadiobox.TabStop = False
        '
        'btnKmh
        '
        Me.btnKmh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnKmh.CornerRadius = 5
        Me.btnKmh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnKmh.Location = New System.Drawing.Point(536, 20)
        Me.btnKmh.LockClose = False
        Me.btnKmh.LockedColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnKmh.LockVisible = True
        Me.btnKmh.Margin = New System.Windows.Forms.Padding(4)
        Me.btnKmh.Name = "btnKmh"
        Me.btnKmh.Size = New System.Drawing.Size(80, 28)
        Me.btnKmh.TabIndex = 25
        Me.btnKmh.Tag = "btnKmh"
        Me.btnKmh.TextColor = System.Drawing.Color.White
        Me.btnKmh.TextSize = 10
        Me.btnKmh.TextValue = "0,00"
        Me.btnKmh.unlockedColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'btnKm
        '
        Me.btnKm.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnKm.CornerRadius = 5
        Me.btnKm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnKm.Location = New System.Drawing.Point(429, 20)
        Me.btnKm.LockClose = False
        Me.btnKm.LockedColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnKm.LockVisible = True
        Me.btnKm.Margin = New System.Windows.Forms.Padding(4)
        Me.btnKm.Name = "btnKm"
        Me.btnKm.Size = New System.Drawing.Size(89, 28)
        Me.btnKm.TabIndex = 24
        Me.btnKm.Tag = "btnKm"
        Me.btnKm.TextColor = System.Drawing.Color.White
        Me.btnKm.TextSize = 10
        Me.btnKm.TextValue = "0,000"
        Me.btnKm.unlockedColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'btnStartTime
        '
        Me.btnStartTime.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnStartTime.CornerRadius = 5
        Me.btnStartTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStartTime.Location = New System.Drawing.Point(175, 20)
        Me.btnStartTime.LockClose = False
        Me.btnStartTime.LockedColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnStartTime.LockVisible = False
        Me.btnStartTime.Margin = New System.Windows.Forms.Padding(4)
        Me.btnStartTime.Name = "btnStartTime"
        Me.btnStartTime.Size = New System.Drawing.Size(101, 28)
        Me.btnStartTime.TabIndex = 23
        Me.btnStartTime.Tag = "btnStartTime"
        Me.btnStartTime.TextColor = System.Drawing.Color.White
        Me.btnStartTime.TextSize = 10
        Me.btnStartTime.TextValue = "00:00:00.00"
        Me.btnStartTime.unlockedColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'btnTime
        '
        Me.btnTime.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnTime.CornerRadius = 5
        Me.btnTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTime.Location = New System.Drawing.Point(294, 20)
        Me.btnTime.LockClose = False
        Me.btnTime.LockedColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnTime.LockVisible = True
        Me.btnTime.Margin = New System.Windows.Forms.Padding(4)
        Me.btnTime.Name = "btnTime"
        Me.btnTime.Size = New System.Drawing.Size(117, 28)
        Me.btnTime.TabIndex = 22
        Me.btnTime.Tag = "btnTime"
        Me.btnTime.TextColor = System.Drawing.Color.White
        Me.btnTime.TextSize = 10
        Me.btnTime.TextValue = "00:00:00.00"
        Me.btnTime.unlockedColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'PanelWatch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.btnKmh)
        Me.Controls.Add(Me.btnKm)
        Me.Controls.Add(Me.btnStartTime)
        Me.Controls.Add(Me.btnTime)
        Me.Controls.Add(Me.gbxRadiobox)
        Me.Controls.Add(Me.btnTime_)
        Me.Controls.Add(Me.tbtn)
        Me.Controls.Add(Me.cbxSelect)
        Me.Controls.Add(Me.cbxAsplit)
        Me.Controls.Add(Me.cbxAstart)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.lblKmh)
        Me.Controls.Add(Me.lblKm)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.lblStartTime)
        Me.Controls.Add(Me.lblNumber)
        Me.Controls.Add(Me.txtRaceName)
        Me.Name = "PanelWatch"
        Me.Size = New System.Drawing.Size(673, 85)
        Me.gbxRadiobox.ResumeLayout(False)
        Me.gbxRadiobox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtRaceName As System.Windows.Forms.TextBox
    Friend WithEvents lblNumber As System.Windows.Forms.Label
    Friend WithEvents lblStartTime As System.Windows.Forms.Label
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents lblKm As System.Windows.Forms.Label
    Friend WithEvents lblKmh As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents cbxAstart As System.Windows.Forms.CheckBox
    Friend WithEvents cbxAsplit As System.Windows.Forms.CheckBox
    Friend WithEvents cbxSelect As System.Windows.Forms.CheckBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents tbtn As System.Windows.Forms.CheckBox
    Friend WithEvents btnTime_ As Button
    Friend WithEvents rbtnTimer As RadioButton
    Friend WithEvents rbtnCrono As RadioButton
    Friend WithEvents gbxRadiobox As GroupBox
    Friend WithEvents btnTime As LockButton
    Friend WithEvents btnStartTime As LockButton
    Friend WithEvents btnKm As LockButton
    Friend WithEvents btnKmh As LockButton
    Friend WithEvents ToolTipContdown As ToolTip
    Friend WithEvents ToolTipTimer As ToolTip
End Class
