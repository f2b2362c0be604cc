<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmErrorSettings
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
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.optErrorOptionSend = New System.Windows.Forms.RadioButton()
        Me.optErrorOptionAsk = New System.Windows.Forms.RadioButton()
        Me.optErrorOptionNoSend = New System.Windows.Forms.RadioButton()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.btnSaveAndClose = New System.Windows.Forms.Button()
        Me.lblSeparator1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblMessage
        '
        Me.lblMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.lblMessage.Location = New System.Drawing.Point(12, 9)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(459, 126)
        Me.lblMessage.TabIndex = 0
        Me.lblMessage.Text = "Error report is generated." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Please save the report" & _
            " on your disk and send it to {0}."
        '
        'optErrorOptionSend
        '
        Me.optErrorOptionSend.AutoSize = True
        Me.optErrorOptionSend.Location = New System.Drawing.Point(15, 146)
        Me.optErrorOptionSend.Name = "optErrorOptionSend"
        Me.optErrorOptionSend.Size = New System.Drawing.Size(379, 19)
        Me.optErrorOptionSend.TabIndex = 1
        Me.optErrorOptionSend.Text = "Send error report with diagnostic information as and when require. "
        Me.optErrorOptionSend.UseVisualStyleBackColor = True
        '
        'optErrorOptionAsk
        '
        Me.optErrorOptionAsk.AutoSize = True
        Me.optErrorOptionAsk.Checked = True
        Me.optErrorOptionAsk.Location = New System.Drawing.Point(15, 170)
        Me.optErrorOptionAsk.Name = "optErrorOptionAsk"
        Me.optErrorOptionAsk.Size = New System.Drawing.Size(196, 19)
        Me.optErrorOptionAsk.TabIndex = 2
        Me.optErrorOptionAsk.TabStop = True
        Me.optErrorOptionAsk.Text = "Ask me before sending report.    "
        Me.optErrorOptionAsk.UseVisualStyleBackColor = True
        '
        'optErrorOptionNoSend
        '
        Me.optErrorOptionNoSend.AutoSize = True
        Me.optErrorOptionNoSend.Location = New System.Drawing.Point(15, 194)
        Me.optErrorOptionNoSend.Name = "optErrorOptionNoSend"
        Me.optErrorOptionNoSend.Size = New System.Drawing.Size(218, 19)
        Me.optErrorOptionNoSend.TabIndex = 3
        Me.optErrorOptionNoSend.Text = "Never ask as I do not want to send it."
        Me.optErrorOptionNoSend.UseVisualStyleBackColor = True
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Location = New System.Drawing.Point(12, 225)
        Me.lblEmail.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(210, 15)
        Me.lblEmail.TabIndex = 4
        Me.lblEmail.Text = "Include my email address (Optional) :  "
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(230, 222)
        Me.txtEmail.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEmail.MaxLength = 150
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(241, 23)
        Me.txtEmail.TabIndex = 5
        '
        'btnSaveAndClose
        '
        Me.btnSaveAndClose.AutoSize = True
        Me.btnSaveAndClose.Location = New System.Drawing.Point(303, 260)
        Me.btnSaveAndClose.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSaveAndClose.Name = "btnSaveAndClose"
        Me.btnSaveAndClose.Size = New System.Drawing.Size(168, 30)
        Me.btnSaveAndClose.TabIndex = 6
        Me.btnSaveAndClose.Text = "&Save and Close"
        Me.btnSaveAndClose.UseVisualStyleBackColor = True
        '
        'lblSeparator1
        '
        Me.lblSeparator1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeparator1.Location = New System.Drawing.Point(15, 135)
        Me.lblSeparator1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblSeparator1.Name = "lblSeparator1"
        Me.lblSeparator1.Size = New System.Drawing.Size(456, 1)
        Me.lblSeparator1.TabIndex = 17
        '
        'frmErrorSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(480, 301)
        Me.Controls.Add(Me.lblSeparator1)
        Me.Controls.Add(Me.btnSaveAndClose)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.optErrorOptionNoSend)
        Me.Controls.Add(Me.optErrorOptionAsk)
        Me.Controls.Add(Me.optErrorOptionSend)
        Me.Controls.Add(Me.lblMessage)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmErrorSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Error Reporting Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents optErrorOptionSend As System.Windows.Forms.RadioButton
    Friend WithEvents optErrorOptionAsk As System.Windows.Forms.RadioButton
    Friend WithEvents optErrorOptionNoSend As System.Windows.Forms.RadioButton
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents btnSaveAndClose As System.Windows.Forms.Button
    Friend WithEvents lblSeparator1 As System.Windows.Forms.Label
End Class
