<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm2Ctlr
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblCtlr = New System.Windows.Forms.Label
        Me.lblPad = New System.Windows.Forms.Label
        Me.txtPad = New System.Windows.Forms.TextBox
        Me.lblTmo = New System.Windows.Forms.Label
        Me.txtTmo = New System.Windows.Forms.TextBox
        Me.lblMsg = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblCtlr
        '
        Me.lblCtlr.Location = New System.Drawing.Point(20, 15)
        Me.lblCtlr.Name = "lblCtlr"
        Me.lblCtlr.Size = New System.Drawing.Size(300, 50)
        Me.lblCtlr.TabIndex = 0
        '
        'lblPad
        '
        Me.lblPad.AutoSize = True
        Me.lblPad.Location = New System.Drawing.Point(20, 78)
        Me.lblPad.Name = "lblPad"
        Me.lblPad.TabIndex = 1
        Me.lblPad.Text = "Primary Address (0-30)"
        '
        'txtPad
        '
        Me.txtPad.Location = New System.Drawing.Point(200, 75)
        Me.txtPad.Name = "txtPad"
        Me.txtPad.Size = New System.Drawing.Size(50, 20)
        Me.txtPad.TabIndex = 2
        '
        'lblTmo
        '
        Me.lblTmo.AutoSize = True
        Me.lblTmo.Location = New System.Drawing.Point(20, 108)
        Me.lblTmo.Name = "lblTmo"
        Me.lblTmo.TabIndex = 3
        Me.lblTmo.Text = "Timeout code (0-17)"
        '
        'txtTmo
        '
        Me.txtTmo.Location = New System.Drawing.Point(200, 105)
        Me.txtTmo.Name = "txtTmo"
        Me.txtTmo.Size = New System.Drawing.Size(50, 20)
        Me.txtTmo.TabIndex = 4
        '
        'lblMsg
        '
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Location = New System.Drawing.Point(20, 135)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(300, 20)
        Me.lblMsg.TabIndex = 5
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(160, 165)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(245, 165)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frm2Ctlr
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(340, 200)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.txtTmo)
        Me.Controls.Add(Me.lblTmo)
        Me.Controls.Add(Me.txtPad)
        Me.Controls.Add(Me.lblPad)
        Me.Controls.Add(Me.lblCtlr)
        Me.Name = "frm2Ctlr"
        Me.Text = "Configure GPIB Ctlr"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCtlr As System.Windows.Forms.Label
    Friend WithEvents lblPad As System.Windows.Forms.Label
    Friend WithEvents txtPad As System.Windows.Forms.TextBox
    Friend WithEvents lblTmo As System.Windows.Forms.Label
    Friend WithEvents txtTmo As System.Windows.Forms.TextBox
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
