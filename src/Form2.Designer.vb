<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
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
        Me.Proceed_Button = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FixColor_select = New System.Windows.Forms.CheckBox()
        Me.Scale_select = New System.Windows.Forms.CheckBox()
        Me.Rotate_select = New System.Windows.Forms.CheckBox()
        Me.All = New System.Windows.Forms.RadioButton()
        Me.Area = New System.Windows.Forms.RadioButton()
        Me.cancel_button = New System.Windows.Forms.Button()
        Me.BW_select = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'Proceed_Button
        '
        Me.Proceed_Button.Location = New System.Drawing.Point(12, 154)
        Me.Proceed_Button.Name = "Proceed_Button"
        Me.Proceed_Button.Size = New System.Drawing.Size(117, 27)
        Me.Proceed_Button.TabIndex = 3
        Me.Proceed_Button.Tag = "t"
        Me.Proceed_Button.Text = "Capture and Print"
        Me.Proceed_Button.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'FixColor_select
        '
        Me.FixColor_select.AutoSize = True
        Me.FixColor_select.Checked = True
        Me.FixColor_select.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FixColor_select.Location = New System.Drawing.Point(51, 12)
        Me.FixColor_select.Name = "FixColor_select"
        Me.FixColor_select.Size = New System.Drawing.Size(196, 17)
        Me.FixColor_select.TabIndex = 4
        Me.FixColor_select.Tag = "t"
        Me.FixColor_select.Text = "Fix colors for white print background"
        Me.FixColor_select.UseVisualStyleBackColor = True
        '
        'Scale_select
        '
        Me.Scale_select.AutoSize = True
        Me.Scale_select.Checked = True
        Me.Scale_select.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Scale_select.Location = New System.Drawing.Point(61, 35)
        Me.Scale_select.Name = "Scale_select"
        Me.Scale_select.Size = New System.Drawing.Size(157, 17)
        Me.Scale_select.TabIndex = 5
        Me.Scale_select.Tag = "t"
        Me.Scale_select.Text = "Scale image to fit print page"
        Me.Scale_select.UseVisualStyleBackColor = True
        '
        'Rotate_select
        '
        Me.Rotate_select.AutoSize = True
        Me.Rotate_select.Checked = True
        Me.Rotate_select.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Rotate_select.Location = New System.Drawing.Point(70, 58)
        Me.Rotate_select.Name = "Rotate_select"
        Me.Rotate_select.Size = New System.Drawing.Size(137, 17)
        Me.Rotate_select.TabIndex = 6
        Me.Rotate_select.Tag = "t"
        Me.Rotate_select.Text = "Rotate for best paper fit"
        Me.Rotate_select.UseVisualStyleBackColor = True
        '
        'All
        '
        Me.All.AutoSize = True
        Me.All.Location = New System.Drawing.Point(51, 121)
        Me.All.Name = "All"
        Me.All.Size = New System.Drawing.Size(78, 17)
        Me.All.TabIndex = 7
        Me.All.Tag = "t"
        Me.All.Text = "Full Screen"
        Me.All.UseVisualStyleBackColor = True
        '
        'Area
        '
        Me.Area.AutoSize = True
        Me.Area.Checked = True
        Me.Area.Location = New System.Drawing.Point(164, 121)
        Me.Area.Name = "Area"
        Me.Area.Size = New System.Drawing.Size(92, 17)
        Me.Area.TabIndex = 8
        Me.Area.TabStop = True
        Me.Area.Tag = "t"
        Me.Area.Text = "Selected Area"
        Me.Area.UseVisualStyleBackColor = True
        '
        'cancel_button
        '
        Me.cancel_button.Location = New System.Drawing.Point(222, 156)
        Me.cancel_button.Name = "cancel_button"
        Me.cancel_button.Size = New System.Drawing.Size(75, 23)
        Me.cancel_button.TabIndex = 9
        Me.cancel_button.Tag = "t"
        Me.cancel_button.Text = "Cancel"
        Me.cancel_button.UseVisualStyleBackColor = True
        '
        'BW_select
        '
        Me.BW_select.AutoSize = True
        Me.BW_select.Location = New System.Drawing.Point(78, 83)
        Me.BW_select.Name = "BW_select"
        Me.BW_select.Size = New System.Drawing.Size(139, 17)
        Me.BW_select.TabIndex = 10
        Me.BW_select.Tag = "t"
        Me.BW_select.Text = "Convert to monochrome"
        Me.BW_select.UseVisualStyleBackColor = True
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(309, 193)
        Me.ControlBox = False
        Me.Controls.Add(Me.BW_select)
        Me.Controls.Add(Me.cancel_button)
        Me.Controls.Add(Me.Area)
        Me.Controls.Add(Me.All)
        Me.Controls.Add(Me.Rotate_select)
        Me.Controls.Add(Me.Scale_select)
        Me.Controls.Add(Me.FixColor_select)
        Me.Controls.Add(Me.Proceed_Button)
        Me.Name = "Form2"
        Me.Tag = "t"
        Me.Text = "Capture and Print Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Proceed_Button As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FixColor_select As System.Windows.Forms.CheckBox
    Friend WithEvents Scale_select As System.Windows.Forms.CheckBox
    Friend WithEvents Rotate_select As System.Windows.Forms.CheckBox
    Friend WithEvents All As System.Windows.Forms.RadioButton
    Friend WithEvents Area As System.Windows.Forms.RadioButton
    Friend WithEvents cancel_button As System.Windows.Forms.Button
    Friend WithEvents BW_select As System.Windows.Forms.CheckBox
End Class
