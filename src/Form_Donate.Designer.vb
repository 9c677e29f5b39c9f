<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Donate
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label_Donate = New System.Windows.Forms.Label
        Me.Button_Donate = New System.Windows.Forms.Button
        Me.Label_Code = New System.Windows.Forms.Label
        Me.TextBox_Code = New System.Windows.Forms.TextBox
        Me.Button_Register = New System.Windows.Forms.Button
        Me.Label_State = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label_Donate
        '
        Me.Label_Donate.Location = New System.Drawing.Point(12, 12)
        Me.Label_Donate.Name = "Label_Donate"
        Me.Label_Donate.Size = New System.Drawing.Size(276, 30)
        Me.Label_Donate.TabIndex = 0
        Me.Label_Donate.Text = "This program is free. If you find it useful, please donate to support it."
        '
        'Button_Donate
        '
        Me.Button_Donate.Location = New System.Drawing.Point(12, 46)
        Me.Button_Donate.Name = "Button_Donate"
        Me.Button_Donate.Size = New System.Drawing.Size(276, 23)
        Me.Button_Donate.TabIndex = 1
        Me.Button_Donate.Text = "Donate"
        '
        'Label_Code
        '
        Me.Label_Code.Location = New System.Drawing.Point(12, 80)
        Me.Label_Code.Name = "Label_Code"
        Me.Label_Code.Size = New System.Drawing.Size(276, 16)
        Me.Label_Code.TabIndex = 2
        Me.Label_Code.Text = "Registration code received after donating:"
        '
        'TextBox_Code
        '
        Me.TextBox_Code.Location = New System.Drawing.Point(12, 99)
        Me.TextBox_Code.Name = "TextBox_Code"
        Me.TextBox_Code.Size = New System.Drawing.Size(195, 20)
        Me.TextBox_Code.TabIndex = 3
        '
        'Button_Register
        '
        Me.Button_Register.Location = New System.Drawing.Point(213, 97)
        Me.Button_Register.Name = "Button_Register"
        Me.Button_Register.Size = New System.Drawing.Size(75, 23)
        Me.Button_Register.TabIndex = 4
        Me.Button_Register.Text = "Register"
        '
        'Label_State
        '
        Me.Label_State.Location = New System.Drawing.Point(12, 127)
        Me.Label_State.Name = "Label_State"
        Me.Label_State.Size = New System.Drawing.Size(276, 30)
        Me.Label_State.TabIndex = 5
        '
        'Form_Donate
        '
        Me.AcceptButton = Me.Button_Register
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 166)
        Me.Controls.Add(Me.Label_Donate)
        Me.Controls.Add(Me.Button_Donate)
        Me.Controls.Add(Me.Label_Code)
        Me.Controls.Add(Me.TextBox_Code)
        Me.Controls.Add(Me.Button_Register)
        Me.Controls.Add(Me.Label_State)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Donate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Donate and register"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label_Donate As System.Windows.Forms.Label
    Friend WithEvents Button_Donate As System.Windows.Forms.Button
    Friend WithEvents Label_Code As System.Windows.Forms.Label
    Friend WithEvents TextBox_Code As System.Windows.Forms.TextBox
    Friend WithEvents Button_Register As System.Windows.Forms.Button
    Friend WithEvents Label_State As System.Windows.Forms.Label

End Class
