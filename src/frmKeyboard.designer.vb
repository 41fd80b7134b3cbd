<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKeyboard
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
    Me.pnlKey = New System.Windows.Forms.Panel()
    Me.btn7 = New System.Windows.Forms.Button()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.btnOK = New System.Windows.Forms.Button()
    Me.btnDel = New System.Windows.Forms.Button()
    Me.btn0 = New System.Windows.Forms.Button()
    Me.btn3 = New System.Windows.Forms.Button()
    Me.btn2 = New System.Windows.Forms.Button()
    Me.btn1 = New System.Windows.Forms.Button()
    Me.btn6 = New System.Windows.Forms.Button()
    Me.btn5 = New System.Windows.Forms.Button()
    Me.btn4 = New System.Windows.Forms.Button()
    Me.btn9 = New System.Windows.Forms.Button()
    Me.btn8 = New System.Windows.Forms.Button()
    Me.pnlForTime = New System.Windows.Forms.Panel()
    Me.pnlTimer = New System.Windows.Forms.Panel()
    Me.txtHundredths = New System.Windows.Forms.TextBox()
    Me.txtSecunde = New System.Windows.Forms.TextBox()
    Me.txtMinute = New System.Windows.Forms.TextBox()
    Me.txtStunde = New System.Windows.Forms.TextBox()
    Me.pnlHaederHolder = New System.Windows.Forms.Panel()
    Me.pnlTimeHaeder = New System.Windows.Forms.Panel()
    Me.lblHundredths = New System.Windows.Forms.Label()
    Me.lblSecunde = New System.Windows.Forms.Label()
    Me.lblMinute = New System.Windows.Forms.Label()
    Me.lblStunde = New System.Windows.Forms.Label()
    Me.pnlTimerfromStart = New System.Windows.Forms.Panel()
    Me.cbxTimerfromStart = New System.Windows.Forms.CheckBox()
    Me.pnlForKm = New System.Windows.Forms.Panel()
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.txtKm = New System.Windows.Forms.TextBox()
    Me.lblDigit = New System.Windows.Forms.Label()
    Me.txtm = New System.Windows.Forms.TextBox()
    Me.pnlTitelForKm = New System.Windows.Forms.Panel()
    Me.lblkm = New System.Windows.Forms.Label()
    Me.pnlForKmh = New System.Windows.Forms.Panel()
    Me.Panel4 = New System.Windows.Forms.Panel()
    Me.txtKmh = New System.Windows.Forms.TextBox()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.txtKmm = New System.Windows.Forms.TextBox()
    Me.pnlTitelForKmh = New System.Windows.Forms.Panel()
    Me.lblKmh = New System.Windows.Forms.Label()
    Me.pnlKey.SuspendLayout()
    Me.pnlForTime.SuspendLayout()
    Me.pnlTimer.SuspendLayout()
    Me.pnlHaederHolder.SuspendLayout()
    Me.pnlTimeHaeder.SuspendLayout()
    Me.pnlTimerfromStart.SuspendLayout()
    Me.pnlForKm.SuspendLayout()
    Me.Panel1.SuspendLayout()
    Me.pnlTitelForKm.SuspendLayout()
    Me.pnlForKmh.SuspendLayout()
    Me.Panel4.SuspendLayout()
    Me.pnlTitelForKmh.SuspendLayout()
    Me.SuspendLayout()
    '
    'pnlKey
    '
    Me.pnlKey.Controls.Add(Me.btn7)
    Me.pnlKey.Controls.Add(Me.btnCancel)
    Me.pnlKey.Controls.Add(Me.btnOK)
    Me.pnlKey.Controls.Add(Me.btnDel)
    Me.pnlKey.Controls.Add(Me.btn0)
    Me.pnlKey.Controls.Add(Me.btn3)
    Me.pnlKey.Controls.Add(Me.btn2)
    Me.pnlKey.Controls.Add(Me.btn1)
    Me.pnlKey.Controls.Add(Me.btn6)
    Me.pnlKey.Controls.Add(Me.btn5)
    Me.pnlKey.Controls.Add(Me.btn4)
    Me.pnlKey.Controls.Add(Me.btn9)
    Me.pnlKey.Controls.Add(Me.btn8)
    Me.pnlKey.Location = New System.Drawing.Point(0, 49)
    Me.pnlKey.Name = "pnlKey"
    Me.pnlKey.Size = New System.Drawing.Size(213, 200)
    Me.pnlKey.TabIndex = 0
    '
    'btn7
    '
    Me.btn7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btn7.ForeColor = System.Drawing.Color.Black
    Me.btn7.Location = New System.Drawing.Point(3, 3)
    Me.btn7.Margin = New System.Windows.Forms.Padding(0)
    Me.btn7.Name = "btn7"
    Me.btn7.Size = New System.Drawing.Size(69, 35)
    Me.btn7.TabIndex = 13
    Me.btn7.Text = "7"
    Me.btn7.UseVisualStyleBackColor = True
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnCancel.Location = New System.Drawing.Point(114, 163)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(82, 28)
    Me.btnCancel.TabIndex = 12
    Me.btnCancel.Text = "Cancel"
    Me.btnCancel.UseVisualStyleBackColor = True
    '
    'btnOK
    '
    Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnOK.Location = New System.Drawing.Point(16, 163)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(82, 28)
    Me.btnOK.TabIndex = 11
    Me.btnOK.Text = "OK"
    Me.btnOK.UseVisualStyleBackColor = True
    '
    'btnDel
    '
    Me.btnDel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnDel.ForeColor = System.Drawing.Color.Red
    Me.btnDel.Location = New System.Drawing.Point(141, 108)
    Me.btnDel.Margin = New System.Windows.Forms.Padding(0)
    Me.btnDel.Name = "btnDel"
    Me.btnDel.Size = New System.Drawing.Size(69, 35)
    Me.btnDel.TabIndex = 10
    Me.btnDel.Text = "C"
    Me.btnDel.UseVisualStyleBackColor = True
    '
    'btn0
    '
    Me.btn0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btn0.ForeColor = System.Drawing.Color.Black
    Me.btn0.Location = New System.Drawing.Point(3, 108)
    Me.btn0.Margin = New System.Windows.Forms.Padding(0)
    Me.btn0.Name = "btn0"
    Me.btn0.Size = New System.Drawing.Size(138, 35)
    Me.btn0.TabIndex = 9
    Me.btn0.Text = "0"
    Me.btn0.UseVisualStyleBackColor = True
    '
    'btn3
    '
    Me.btn3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btn3.ForeColor = System.Drawing.Color.Black
    Me.btn3.Location = New System.Drawing.Point(141, 73)
    Me.btn3.Margin = New System.Windows.Forms.Padding(0)
    Me.btn3.Name = "btn3"
    Me.btn3.Size = New System.Drawing.Size(69, 35)
    Me.btn3.TabIndex = 8
    Me.btn3.Text = "3"
    Me.btn3.UseVisualStyleBackColor = True
    '
    'btn2
    '
    Me.btn2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btn2.ForeColor = System.Drawing.Color.Black
    Me.btn2.Location = New System.Drawing.Point(72, 73)
    Me.btn2.Margin = New System.Windows.Forms.Padding(0)
    Me.btn2.Name = "btn2"
    Me.btn2.Size = New System.Drawing.Size(69, 35)
    Me.btn2.TabIndex = 7
    Me.btn2.Text = "2"
    Me.btn2.UseVisualStyleBackColor = True
    '
    'btn1
    '
    Me.btn1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btn1.ForeColor = System.Drawing.Color.Black
    Me.btn1.Location = New System.Drawing.Point(3, 73)
    Me.btn1.Margin = New System.Windows.Forms.Padding(0)
    Me.btn1.Name = "btn1"
    Me.btn1.Size = New System.Drawing.Size(69, 35)
    Me.btn1.TabIndex = 6
    Me.btn1.Text = "1"
    Me.btn1.UseVisualStyleBackColor = True
    '
    'btn6
    '
    Me.btn6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btn6.ForeColor = System.Drawing.Color.Black
    Me.btn6.Location = New System.Drawing.Point(141, 38)
    Me.btn6.Margin = New System.Windows.Forms.Padding(0)
    Me.btn6.Name = "btn6"
    Me.btn6.Size = New System.Drawing.Size(69, 35)
    Me.btn6.TabIndex = 5
    Me.btn6.Text = "6"
    Me.btn6.UseVisualStyleBackColor = True
    '
    'btn5
    '
    Me.btn5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btn5.ForeColor = System.Drawing.Color.Black
    Me.btn5.Location = New System.Drawing.Point(72, 38)
    Me.btn5.Margin = New System.Windows.Forms.Padding(0)
    Me.btn5.Name = "btn5"
    Me.btn5.Size = New System.Drawing.Size(69, 35)
    Me.btn5.TabIndex = 4
    Me.btn5.Text = "5"
    Me.btn5.UseVisualStyleBackColor = True
    '
    'btn4
    '
    Me.btn4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btn4.ForeColor = System.Drawing.Color.Black
    Me.btn4.Location = New System.Drawing.Point(3, 38)
    Me.btn4.Margin = New System.Windows.Forms.Padding(0)
    Me.btn4.Name = "btn4"
    Me.btn4.Size = New System.Drawing.Size(69, 35)
    Me.btn4.TabIndex = 3
    Me.btn4.Text = "4"
    Me.btn4.UseVisualStyleBackColor = True
    '
    'btn9
    '
    Me.btn9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btn9.ForeColor = System.Drawing.Color.Black
    Me.btn9.Location = New System.Drawing.Point(141, 3)
    Me.btn9.Margin = New System.Windows.Forms.Padding(0)
    Me.btn9.Name = "btn9"
    Me.btn9.Size = New System.Drawing.Size(69, 35)
    Me.btn9.TabIndex = 2
    Me.btn9.Text = "9"
    Me.btn9.UseVisualStyleBackColor = True
    '
    'btn8
    '
    Me.btn8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btn8.ForeColor = System.Drawing.Color.Black
    Me.btn8.Location = New System.Drawing.Point(72, 3)
    Me.btn8.Margin = New System.Windows.Forms.Padding(0)
    Me.btn8.Name = "btn8"
    Me.btn8.Size = New System.Drawing.Size(69, 35)
    Me.btn8.TabIndex = 1
    Me.btn8.Text = "8"
    Me.btn8.UseVisualStyleBackColor = True
    '
    'pnlForTime
    '
    Me.pnlForTime.Controls.Add(Me.pnlTimer)
    Me.pnlForTime.Controls.Add(Me.pnlHaederHolder)
    Me.pnlForTime.Location = New System.Drawing.Point(284, 49)
    Me.pnlForTime.Name = "pnlForTime"
    Me.pnlForTime.Size = New System.Drawing.Size(213, 89)
    Me.pnlForTime.TabIndex = 1
    '
    'pnlTimer
    '
    Me.pnlTimer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.pnlTimer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.pnlTimer.Controls.Add(Me.txtHundredths)
    Me.pnlTimer.Controls.Add(Me.txtSecunde)
    Me.pnlTimer.Controls.Add(Me.txtMinute)
    Me.pnlTimer.Controls.Add(Me.txtStunde)
    Me.pnlTimer.Location = New System.Drawing.Point(10, 32)
    Me.pnlTimer.Name = "pnlTimer"
    Me.pnlTimer.Size = New System.Drawing.Size(193, 51)
    Me.pnlTimer.TabIndex = 2
    '
    'txtHundredths
    '
    Me.txtHundredths.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtHundredths.Location = New System.Drawing.Point(144, 5)
    Me.txtHundredths.MaxLength = 2
    Me.txtHundredths.Name = "txtHundredths"
    Me.txtHundredths.Size = New System.Drawing.Size(40, 40)
    Me.txtHundredths.TabIndex = 3
    Me.txtHundredths.Tag = "99"
    Me.txtHundredths.Text = "00"
    Me.txtHundredths.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'txtSecunde
    '
    Me.txtSecunde.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtSecunde.Location = New System.Drawing.Point(98, 5)
    Me.txtSecunde.MaxLength = 2
    Me.txtSecunde.Name = "txtSecunde"
    Me.txtSecunde.Size = New System.Drawing.Size(40, 40)
    Me.txtSecunde.TabIndex = 2
    Me.txtSecunde.Tag = "59"
    Me.txtSecunde.Text = "00"
    Me.txtSecunde.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'txtMinute
    '
    Me.txtMinute.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtMinute.Location = New System.Drawing.Point(52, 5)
    Me.txtMinute.MaxLength = 2
    Me.txtMinute.Name = "txtMinute"
    Me.txtMinute.Size = New System.Drawing.Size(40, 40)
    Me.txtMinute.TabIndex = 1
    Me.txtMinute.Tag = "59"
    Me.txtMinute.Text = "00"
    Me.txtMinute.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'txtStunde
    '
    Me.txtStunde.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtStunde.Location = New System.Drawing.Point(6, 5)
    Me.txtStunde.MaxLength = 2
    Me.txtStunde.Name = "txtStunde"
    Me.txtStunde.Size = New System.Drawing.Size(40, 40)
    Me.txtStunde.TabIndex = 0
    Me.txtStunde.Tag = "23"
    Me.txtStunde.Text = "00"
    Me.txtStunde.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'pnlHaederHolder
    '
    Me.pnlHaederHolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
    Me.pnlHaederHolder.Controls.Add(Me.pnlTimeHaeder)
    Me.pnlHaederHolder.Location = New System.Drawing.Point(0, 0)
    Me.pnlHaederHolder.Name = "pnlHaederHolder"
    Me.pnlHaederHolder.Size = New System.Drawing.Size(213, 26)
    Me.pnlHaederHolder.TabIndex = 1
    '
    'pnlTimeHaeder
    '
    Me.pnlTimeHaeder.Controls.Add(Me.lblHundredths)
    Me.pnlTimeHaeder.Controls.Add(Me.lblSecunde)
    Me.pnlTimeHaeder.Controls.Add(Me.lblMinute)
    Me.pnlTimeHaeder.Controls.Add(Me.lblStunde)
    Me.pnlTimeHaeder.Location = New System.Drawing.Point(10, 0)
    Me.pnlTimeHaeder.Name = "pnlTimeHaeder"
    Me.pnlTimeHaeder.Size = New System.Drawing.Size(193, 26)
    Me.pnlTimeHaeder.TabIndex = 0
    '
    'lblHundredths
    '
    Me.lblHundredths.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.lblHundredths.Location = New System.Drawing.Point(145, 3)
    Me.lblHundredths.Name = "lblHundredths"
    Me.lblHundredths.Size = New System.Drawing.Size(44, 20)
    Me.lblHundredths.TabIndex = 3
    Me.lblHundredths.Text = "Cents"
    Me.lblHundredths.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblSecunde
    '
    Me.lblSecunde.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.lblSecunde.Location = New System.Drawing.Point(98, 3)
    Me.lblSecunde.Name = "lblSecunde"
    Me.lblSecunde.Size = New System.Drawing.Size(44, 20)
    Me.lblSecunde.TabIndex = 2
    Me.lblSecunde.Text = "Second"
    Me.lblSecunde.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblMinute
    '
    Me.lblMinute.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.lblMinute.Location = New System.Drawing.Point(51, 3)
    Me.lblMinute.Name = "lblMinute"
    Me.lblMinute.Size = New System.Drawing.Size(44, 20)
    Me.lblMinute.TabIndex = 1
    Me.lblMinute.Text = "Minute"
    Me.lblMinute.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblStunde
    '
    Me.lblStunde.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.lblStunde.Location = New System.Drawing.Point(4, 3)
    Me.lblStunde.Name = "lblStunde"
    Me.lblStunde.Size = New System.Drawing.Size(44, 20)
    Me.lblStunde.TabIndex = 0
    Me.lblStunde.Text = "Hour"
    Me.lblStunde.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'pnlTimerfromStart
    '
    Me.pnlTimerfromStart.Controls.Add(Me.cbxTimerfromStart)
    Me.pnlTimerfromStart.Location = New System.Drawing.Point(284, 157)
    Me.pnlTimerfromStart.Name = "pnlTimerfromStart"
    Me.pnlTimerfromStart.Size = New System.Drawing.Size(213, 31)
    Me.pnlTimerfromStart.TabIndex = 2
    '
    'cbxTimerfromStart
    '
    Me.cbxTimerfromStart.Location = New System.Drawing.Point(10, 4)
    Me.cbxTimerfromStart.Name = "cbxTimerfromStart"
    Me.cbxTimerfromStart.Size = New System.Drawing.Size(193, 24)
    Me.cbxTimerfromStart.TabIndex = 0
    Me.cbxTimerfromStart.Text = "Zeit vom 1.Sector der Etappe"
    Me.cbxTimerfromStart.UseVisualStyleBackColor = True
    '
    'pnlForKm
    '
    Me.pnlForKm.Controls.Add(Me.Panel1)
    Me.pnlForKm.Controls.Add(Me.pnlTitelForKm)
    Me.pnlForKm.Location = New System.Drawing.Point(284, 229)
    Me.pnlForKm.Name = "pnlForKm"
    Me.pnlForKm.Size = New System.Drawing.Size(213, 92)
    Me.pnlForKm.TabIndex = 3
    '
    'Panel1
    '
    Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.Panel1.Controls.Add(Me.txtKm)
    Me.Panel1.Controls.Add(Me.lblDigit)
    Me.Panel1.Controls.Add(Me.txtm)
    Me.Panel1.Location = New System.Drawing.Point(32, 32)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(148, 51)
    Me.Panel1.TabIndex = 3
    '
    'txtKm
    '
    Me.txtKm.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtKm.Location = New System.Drawing.Point(9, 5)
    Me.txtKm.MaxLength = 3
    Me.txtKm.Name = "txtKm"
    Me.txtKm.Size = New System.Drawing.Size(55, 40)
    Me.txtKm.TabIndex = 5
    Me.txtKm.Tag = "999"
    Me.txtKm.Text = "000"
    Me.txtKm.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'lblDigit
    '
    Me.lblDigit.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblDigit.Location = New System.Drawing.Point(64, 5)
    Me.lblDigit.Name = "lblDigit"
    Me.lblDigit.Size = New System.Drawing.Size(18, 40)
    Me.lblDigit.TabIndex = 4
    Me.lblDigit.Text = ","
    Me.lblDigit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    '
    'txtm
    '
    Me.txtm.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtm.Location = New System.Drawing.Point(82, 5)
    Me.txtm.MaxLength = 3
    Me.txtm.Name = "txtm"
    Me.txtm.Size = New System.Drawing.Size(55, 40)
    Me.txtm.TabIndex = 6
    Me.txtm.Tag = "999"
    Me.txtm.Text = "000"
    Me.txtm.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'pnlTitelForKm
    '
    Me.pnlTitelForKm.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
    Me.pnlTitelForKm.Controls.Add(Me.lblkm)
    Me.pnlTitelForKm.Dock = System.Windows.Forms.DockStyle.Top
    Me.pnlTitelForKm.Location = New System.Drawing.Point(0, 0)
    Me.pnlTitelForKm.Name = "pnlTitelForKm"
    Me.pnlTitelForKm.Size = New System.Drawing.Size(213, 26)
    Me.pnlTitelForKm.TabIndex = 2
    '
    'lblkm
    '
    Me.lblkm.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblkm.Location = New System.Drawing.Point(0, 0)
    Me.lblkm.Name = "lblkm"
    Me.lblkm.Size = New System.Drawing.Size(213, 26)
    Me.lblkm.TabIndex = 1
    Me.lblkm.Text = "Km"
    Me.lblkm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'pnlForKmh
    '
    Me.pnlForKmh.Controls.Add(Me.Panel4)
    Me.pnlForKmh.Controls.Add(Me.pnlTitelForKmh)
    Me.pnlForKmh.Location = New System.Drawing.Point(284, 344)
    Me.pnlForKmh.Name = "pnlForKmh"
    Me.pnlForKmh.Size = New System.Drawing.Size(213, 92)
    Me.pnlForKmh.TabIndex = 4
    '
    'Panel4
    '
    Me.Panel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.Panel4.Controls.Add(Me.txtKmh)
    Me.Panel4.Controls.Add(Me.Label1)
    Me.Panel4.Controls.Add(Me.txtKmm)
    Me.Panel4.Location = New System.Drawing.Point(41, 32)
    Me.Panel4.Name = "Panel4"
    Me.Panel4.Size = New System.Drawing.Size(131, 51)
    Me.Panel4.TabIndex = 3
    '
    'txtKmh
    '
    Me.txtKmh.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtKmh.Location = New System.Drawing.Point(9, 5)
    Me.txtKmh.MaxLength = 3
    Me.txtKmh.Name = "txtKmh"
    Me.txtKmh.Size = New System.Drawing.Size(55, 40)
    Me.txtKmh.TabIndex = 7
    Me.txtKmh.Tag = "999"
    Me.txtKmh.Text = "000"
    Me.txtKmh.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'Label1
    '
    Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.Location = New System.Drawing.Point(64, 5)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(18, 40)
    Me.Label1.TabIndex = 4
    Me.Label1.Text = ","
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    '
    'txtKmm
    '
    Me.txtKmm.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtKmm.Location = New System.Drawing.Point(82, 5)
    Me.txtKmm.MaxLength = 2
    Me.txtKmm.Name = "txtKmm"
    Me.txtKmm.Size = New System.Drawing.Size(40, 40)
    Me.txtKmm.TabIndex = 8
    Me.txtKmm.Tag = "99"
    Me.txtKmm.Text = "00"
    Me.txtKmm.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'pnlTitelForKmh
    '
    Me.pnlTitelForKmh.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
    Me.pnlTitelForKmh.Controls.Add(Me.lblKmh)
    Me.pnlTitelForKmh.Dock = System.Windows.Forms.DockStyle.Top
    Me.pnlTitelForKmh.Location = New System.Drawing.Point(0, 0)
    Me.pnlTitelForKmh.Name = "pnlTitelForKmh"
    Me.pnlTitelForKmh.Size = New System.Drawing.Size(213, 26)
    Me.pnlTitelForKmh.TabIndex = 2
    '
    'lblKmh
    '
    Me.lblKmh.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblKmh.Location = New System.Drawing.Point(0, 0)
    Me.lblKmh.Name = "lblKmh"
    Me.lblKmh.Size = New System.Drawing.Size(213, 26)
    Me.lblKmh.TabIndex = 1
    Me.lblKmh.Text = "Km/h"
    Me.lblKmh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'frmKeyboard
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.AutoSize = True
    Me.ClientSize = New System.Drawing.Size(213, 288)
    Me.Controls.Add(Me.pnlForKmh)
    Me.Controls.Add(Me.pnlForKm)
    Me.Controls.Add(Me.pnlTimerfromStart)
    Me.Controls.Add(Me.pnlForTime)
    Me.Controls.Add(Me.pnlKey)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmKeyboard"
    Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "CYSARIA-Keyboard"
    Me.pnlKey.ResumeLayout(False)
    Me.pnlForTime.ResumeLayout(False)
    Me.pnlTimer.ResumeLayout(False)
    Me.pnlTimer.PerformLayout()
    Me.pnlHaederHolder.ResumeLayout(False)
    Me.pnlTimeHaeder.ResumeLayout(False)
    Me.pnlTimerfromStart.ResumeLayout(False)
    Me.pnlForKm.ResumeLayout(False)
    Me.Panel1.ResumeLayout(False)
    Me.Panel1.PerformLayout()
    Me.pnlTitelForKm.ResumeLayout(False)
    Me.pnlForKmh.ResumeLayout(False)
    Me.Panel4.ResumeLayout(False)
    Me.Panel4.PerformLayout()
    Me.pnlTitelForKmh.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents pnlKey As System.Windows.Forms.Panel
  Friend WithEvents btnDel As System.Windows.Forms.Button
  Friend WithEvents btn0 As System.Windows.Forms.Button
  Friend WithEvents btn3 As System.Windows.Forms.Button
  Friend WithEvents btn2 As System.Windows.Forms.Button
  Friend WithEvents btn1 As System.Windows.Forms.Button
  Friend WithEvents btn6 As System.Windows.Forms.Button
  Friend WithEvents btn5 As System.Windows.Forms.Button
  Friend WithEvents btn4 As System.Windows.Forms.Button
  Friend WithEvents btn9 As System.Windows.Forms.Button
  Friend WithEvents btn8 As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btn7 As System.Windows.Forms.Button
  Friend WithEvents pnlForTime As System.Windows.Forms.Panel
  Friend WithEvents pnlTimerfromStart As System.Windows.Forms.Panel
  Friend WithEvents pnlForKm As System.Windows.Forms.Panel
  Friend WithEvents pnlTimeHaeder As System.Windows.Forms.Panel
  Friend WithEvents lblStunde As System.Windows.Forms.Label
  Friend WithEvents lblHundredths As System.Windows.Forms.Label
  Friend WithEvents lblSecunde As System.Windows.Forms.Label
  Friend WithEvents lblMinute As System.Windows.Forms.Label
  Friend WithEvents pnlTimer As System.Windows.Forms.Panel
  Friend WithEvents pnlHaederHolder As System.Windows.Forms.Panel
  Friend WithEvents txtStunde As System.Windows.Forms.TextBox
  Friend WithEvents txtHundredths As System.Windows.Forms.TextBox
  Friend WithEvents txtSecunde As System.Windows.Forms.TextBox
  Friend WithEvents txtMinute As System.Windows.Forms.TextBox
  Friend WithEvents cbxTimerfromStart As System.Windows.Forms.CheckBox
  Friend WithEvents pnlTitelForKm As System.Windows.Forms.Panel
  Friend WithEvents lblkm As System.Windows.Forms.Label
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents txtKm As System.Windows.Forms.TextBox
  Friend WithEvents lblDigit As System.Windows.Forms.Label
  Friend WithEvents txtm As System.Windows.Forms.TextBox
  Friend WithEvents pnlForKmh As System.Windows.Forms.Panel
  Friend WithEvents Panel4 As System.Windows.Forms.Panel
  Friend WithEvents txtKmh As System.Windows.Forms.TextBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents txtKmm As System.Windows.Forms.TextBox
  Friend WithEvents pnlTitelForKmh As System.Windows.Forms.Panel
  Friend WithEvents lblKmh As System.Windows.Forms.Label
End Class
