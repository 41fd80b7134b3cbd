<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomListView
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.sv = New System.Windows.Forms.Panel
        Me.pnlHolder = New System.Windows.Forms.Panel
        Me.pnlHolder.SuspendLayout()
        Me.SuspendLayout()
        '
        'sv
        '
        Me.sv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sv.Location = New System.Drawing.Point(0, 0)
        Me.sv.Name = "sv"
        Me.sv.Size = New System.Drawing.Size(427, 1)
        Me.sv.TabIndex = 0
        '
        'pnlHolder
        '
        Me.pnlHolder.AutoScroll = True
        Me.pnlHolder.BackColor = System.Drawing.SystemColors.Control
        Me.pnlHolder.Controls.Add(Me.sv)
        Me.pnlHolder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlHolder.Location = New System.Drawing.Point(0, 0)
        Me.pnlHolder.Name = "pnlHolder"
        Me.pnlHolder.Size = New System.Drawing.Size(427, 239)
        Me.pnlHolder.TabIndex = 1
        '
        'CustomListView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.pnlHolder)
        Me.Name = "CustomListView"
        Me.Size = New System.Drawing.Size(427, 239)
        Me.pnlHolder.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents sv As System.Windows.Forms.Panel
    Friend WithEvents pnlHolder As System.Windows.Forms.Panel
End Class
