<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form4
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
        Me.lblMacro1 = New System.Windows.Forms.Label()
        Me.txtMacro1 = New System.Windows.Forms.TextBox()
        Me.lblMacro2 = New System.Windows.Forms.Label()
        Me.txtMacro2 = New System.Windows.Forms.TextBox()
        Me.lblMacro3 = New System.Windows.Forms.Label()
        Me.txtMacro3 = New System.Windows.Forms.TextBox()
        Me.lblMacro4 = New System.Windows.Forms.Label()
        Me.txtMacro4 = New System.Windows.Forms.TextBox()
        Me.lblMacro5 = New System.Windows.Forms.Label()
        Me.txtMacro5 = New System.Windows.Forms.TextBox()
        Me.lblMacro6 = New System.Windows.Forms.Label()
        Me.txtMacro6 = New System.Windows.Forms.TextBox()
        Me.lblMacro7 = New System.Windows.Forms.Label()
        Me.txtMacro7 = New System.Windows.Forms.TextBox()
        Me.lblMacro8 = New System.Windows.Forms.Label()
        Me.txtMacro8 = New System.Windows.Forms.TextBox()
        Me.lblMacro9 = New System.Windows.Forms.Label()
        Me.txtMacro9 = New System.Windows.Forms.TextBox()
        Me.btnSaveMacros = New System.Windows.Forms.Button()
        Me.btnCancelMacros = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblMacro1
        '
        Me.lblMacro1.AutoSize = True
        Me.lblMacro1.Location = New System.Drawing.Point(10, 15)
        Me.lblMacro1.Name = "lblMacro1"
        Me.lblMacro1.Text = "Macro 1"
        '
        'txtMacro1
        '
        Me.txtMacro1.Location = New System.Drawing.Point(70, 12)
        Me.txtMacro1.Multiline = True
        Me.txtMacro1.Name = "txtMacro1"
        Me.txtMacro1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMacro1.Size = New System.Drawing.Size(240, 36)
        Me.txtMacro1.TabIndex = 0
        '
        'lblMacro2
        '
        Me.lblMacro2.AutoSize = True
        Me.lblMacro2.Location = New System.Drawing.Point(10, 57)
        Me.lblMacro2.Name = "lblMacro2"
        Me.lblMacro2.Text = "Macro 2"
        '
        'txtMacro2
        '
        Me.txtMacro2.Location = New System.Drawing.Point(70, 54)
        Me.txtMacro2.Multiline = True
        Me.txtMacro2.Name = "txtMacro2"
        Me.txtMacro2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMacro2.Size = New System.Drawing.Size(240, 36)
        Me.txtMacro2.TabIndex = 1
        '
        'lblMacro3
        '
        Me.lblMacro3.AutoSize = True
        Me.lblMacro3.Location = New System.Drawing.Point(10, 99)
        Me.lblMacro3.Name = "lblMacro3"
        Me.lblMacro3.Text = "Macro 3"
        '
        'txtMacro3
        '
        Me.txtMacro3.Location = New System.Drawing.Point(70, 96)
        Me.txtMacro3.Multiline = True
        Me.txtMacro3.Name = "txtMacro3"
        Me.txtMacro3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMacro3.Size = New System.Drawing.Size(240, 36)
        Me.txtMacro3.TabIndex = 2
        '
        'lblMacro4
        '
        Me.lblMacro4.AutoSize = True
        Me.lblMacro4.Location = New System.Drawing.Point(10, 141)
        Me.lblMacro4.Name = "lblMacro4"
        Me.lblMacro4.Text = "Macro 4"
        '
        'txtMacro4
        '
        Me.txtMacro4.Location = New System.Drawing.Point(70, 138)
        Me.txtMacro4.Multiline = True
        Me.txtMacro4.Name = "txtMacro4"
        Me.txtMacro4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMacro4.Size = New System.Drawing.Size(240, 36)
        Me.txtMacro4.TabIndex = 3
        '
        'lblMacro5
        '
        Me.lblMacro5.AutoSize = True
        Me.lblMacro5.Location = New System.Drawing.Point(10, 183)
        Me.lblMacro5.Name = "lblMacro5"
        Me.lblMacro5.Text = "Macro 5"
        '
        'txtMacro5
        '
        Me.txtMacro5.Location = New System.Drawing.Point(70, 180)
        Me.txtMacro5.Multiline = True
        Me.txtMacro5.Name = "txtMacro5"
        Me.txtMacro5.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMacro5.Size = New System.Drawing.Size(240, 36)
        Me.txtMacro5.TabIndex = 4
        '
        'lblMacro6
        '
        Me.lblMacro6.AutoSize = True
        Me.lblMacro6.Location = New System.Drawing.Point(10, 225)
        Me.lblMacro6.Name = "lblMacro6"
        Me.lblMacro6.Text = "Macro 6"
        '
        'txtMacro6
        '
        Me.txtMacro6.Location = New System.Drawing.Point(70, 222)
        Me.txtMacro6.Multiline = True
        Me.txtMacro6.Name = "txtMacro6"
        Me.txtMacro6.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMacro6.Size = New System.Drawing.Size(240, 36)
        Me.txtMacro6.TabIndex = 5
        '
        'lblMacro7
        '
        Me.lblMacro7.AutoSize = True
        Me.lblMacro7.Location = New System.Drawing.Point(10, 267)
        Me.lblMacro7.Name = "lblMacro7"
        Me.lblMacro7.Text = "Macro 7"
        '
        'txtMacro7
        '
        Me.txtMacro7.Location = New System.Drawing.Point(70, 264)
        Me.txtMacro7.Multiline = True
        Me.txtMacro7.Name = "txtMacro7"
        Me.txtMacro7.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMacro7.Size = New System.Drawing.Size(240, 36)
        Me.txtMacro7.TabIndex = 6
        '
        'lblMacro8
        '
        Me.lblMacro8.AutoSize = True
        Me.lblMacro8.Location = New System.Drawing.Point(10, 309)
        Me.lblMacro8.Name = "lblMacro8"
        Me.lblMacro8.Text = "Macro 8"
        '
        'txtMacro8
        '
        Me.txtMacro8.Location = New System.Drawing.Point(70, 306)
        Me.txtMacro8.Multiline = True
        Me.txtMacro8.Name = "txtMacro8"
        Me.txtMacro8.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMacro8.Size = New System.Drawing.Size(240, 36)
        Me.txtMacro8.TabIndex = 7
        '
        'lblMacro9
        '
        Me.lblMacro9.AutoSize = True
        Me.lblMacro9.Location = New System.Drawing.Point(10, 351)
        Me.lblMacro9.Name = "lblMacro9"
        Me.lblMacro9.Text = "Macro 9"
        '
        'txtMacro9
        '
        Me.txtMacro9.Location = New System.Drawing.Point(70, 348)
        Me.txtMacro9.Multiline = True
        Me.txtMacro9.Name = "txtMacro9"
        Me.txtMacro9.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMacro9.Size = New System.Drawing.Size(240, 36)
        Me.txtMacro9.TabIndex = 8
        '
        'btnSaveMacros
        '
        Me.btnSaveMacros.Location = New System.Drawing.Point(70, 390)
        Me.btnSaveMacros.Name = "btnSaveMacros"
        Me.btnSaveMacros.Size = New System.Drawing.Size(75, 23)
        Me.btnSaveMacros.TabIndex = 9
        Me.btnSaveMacros.Text = "Save"
        Me.btnSaveMacros.UseVisualStyleBackColor = True
        '
        'btnCancelMacros
        '
        Me.btnCancelMacros.Location = New System.Drawing.Point(151, 390)
        Me.btnCancelMacros.Name = "btnCancelMacros"
        Me.btnCancelMacros.Size = New System.Drawing.Size(75, 23)
        Me.btnCancelMacros.TabIndex = 10
        Me.btnCancelMacros.Text = "Cancel"
        Me.btnCancelMacros.UseVisualStyleBackColor = True
        '
        'Form4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(322, 425)
        Me.Controls.Add(Me.lblMacro1)
        Me.Controls.Add(Me.txtMacro1)
        Me.Controls.Add(Me.lblMacro2)
        Me.Controls.Add(Me.txtMacro2)
        Me.Controls.Add(Me.lblMacro3)
        Me.Controls.Add(Me.txtMacro3)
        Me.Controls.Add(Me.lblMacro4)
        Me.Controls.Add(Me.txtMacro4)
        Me.Controls.Add(Me.lblMacro5)
        Me.Controls.Add(Me.txtMacro5)
        Me.Controls.Add(Me.lblMacro6)
        Me.Controls.Add(Me.txtMacro6)
        Me.Controls.Add(Me.lblMacro7)
        Me.Controls.Add(Me.txtMacro7)
        Me.Controls.Add(Me.lblMacro8)
        Me.Controls.Add(Me.txtMacro8)
        Me.Controls.Add(Me.lblMacro9)
        Me.Controls.Add(Me.txtMacro9)
        Me.Controls.Add(Me.btnSaveMacros)
        Me.Controls.Add(Me.btnCancelMacros)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form4"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Macro Settings"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMacro1 As System.Windows.Forms.Label
    Friend WithEvents txtMacro1 As System.Windows.Forms.TextBox
    Friend WithEvents lblMacro2 As System.Windows.Forms.Label
    Friend WithEvents txtMacro2 As System.Windows.Forms.TextBox
    Friend WithEvents lblMacro3 As System.Windows.Forms.Label
    Friend WithEvents txtMacro3 As System.Windows.Forms.TextBox
    Friend WithEvents lblMacro4 As System.Windows.Forms.Label
    Friend WithEvents txtMacro4 As System.Windows.Forms.TextBox
    Friend WithEvents lblMacro5 As System.Windows.Forms.Label
    Friend WithEvents txtMacro5 As System.Windows.Forms.TextBox
    Friend WithEvents lblMacro6 As System.Windows.Forms.Label
    Friend WithEvents txtMacro6 As System.Windows.Forms.TextBox
    Friend WithEvents lblMacro7 As System.Windows.Forms.Label
    Friend WithEvents txtMacro7 As System.Windows.Forms.TextBox
    Friend WithEvents lblMacro8 As System.Windows.Forms.Label
    Friend WithEvents txtMacro8 As System.Windows.Forms.TextBox
    Friend WithEvents lblMacro9 As System.Windows.Forms.Label
    Friend WithEvents txtMacro9 As System.Windows.Forms.TextBox
    Friend WithEvents btnSaveMacros As System.Windows.Forms.Button
    Friend WithEvents btnCancelMacros As System.Windows.Forms.Button
End Class
