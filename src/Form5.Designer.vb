<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form5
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
        Me.lblTotalJackpotAmount = New System.Windows.Forms.Label()
        Me.TextBoxTotalJackpotAmount = New System.Windows.Forms.TextBox()
        Me.btnSaveJackpot = New System.Windows.Forms.Button()
        Me.btnCancelJackpot = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblTotalJackpotAmount
        '
        Me.lblTotalJackpotAmount.AutoSize = True
        Me.lblTotalJackpotAmount.Location = New System.Drawing.Point(10, 16)
        Me.lblTotalJackpotAmount.Name = "lblTotalJackpotAmount"
        Me.lblTotalJackpotAmount.Size = New System.Drawing.Size(100, 13)
        Me.lblTotalJackpotAmount.TabIndex = 2
        Me.lblTotalJackpotAmount.Text = "Total Jackpot"
        '
        'TextBoxTotalJackpotAmount
        '
        Me.TextBoxTotalJackpotAmount.Location = New System.Drawing.Point(99, 14)
        Me.TextBoxTotalJackpotAmount.Name = "TextBoxTotalJackpotAmount"
        Me.TextBoxTotalJackpotAmount.Size = New System.Drawing.Size(75, 20)
        Me.TextBoxTotalJackpotAmount.TabIndex = 0
        Me.TextBoxTotalJackpotAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnSaveJackpot
        '
        Me.btnSaveJackpot.Location = New System.Drawing.Point(18, 48)
        Me.btnSaveJackpot.Name = "btnSaveJackpot"
        Me.btnSaveJackpot.Size = New System.Drawing.Size(75, 23)
        Me.btnSaveJackpot.TabIndex = 1
        Me.btnSaveJackpot.Text = "Save"
        Me.btnSaveJackpot.UseVisualStyleBackColor = True
        '
        'btnCancelJackpot
        '
        Me.btnCancelJackpot.Location = New System.Drawing.Point(99, 48)
        Me.btnCancelJackpot.Name = "btnCancelJackpot"
        Me.btnCancelJackpot.Size = New System.Drawing.Size(75, 23)
        Me.btnCancelJackpot.TabIndex = 3
        Me.btnCancelJackpot.Text = "Cancel"
        Me.btnCancelJackpot.UseVisualStyleBackColor = True
        '
        'Form5
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(193, 84)
        Me.Controls.Add(Me.lblTotalJackpotAmount)
        Me.Controls.Add(Me.TextBoxTotalJackpotAmount)
        Me.Controls.Add(Me.btnSaveJackpot)
        Me.Controls.Add(Me.btnCancelJackpot)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form5"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Jackpot"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTotalJackpotAmount As System.Windows.Forms.Label
    Friend WithEvents TextBoxTotalJackpotAmount As System.Windows.Forms.TextBox
    Friend WithEvents btnSaveJackpot As System.Windows.Forms.Button
    Friend WithEvents btnCancelJackpot As System.Windows.Forms.Button
End Class
