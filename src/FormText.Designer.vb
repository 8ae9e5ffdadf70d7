<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormText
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBoxDescr = New System.Windows.Forms.TextBox
        Me.ButtonFont = New System.Windows.Forms.Button
        Me.ButtonColor = New System.Windows.Forms.Button
        Me.LabelAlignment = New System.Windows.Forms.Label
        Me.ComboBoxAlignment = New System.Windows.Forms.ComboBox
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.SuspendLayout()
        '
        'TextBoxDescr
        '
        Me.TextBoxDescr.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxDescr.Location = New System.Drawing.Point(12, 12)
        Me.TextBoxDescr.Multiline = True
        Me.TextBoxDescr.Name = "TextBoxDescr"
        Me.TextBoxDescr.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxDescr.Size = New System.Drawing.Size(400, 120)
        Me.TextBoxDescr.TabIndex = 0
        '
        'ButtonFont
        '
        Me.ButtonFont.Location = New System.Drawing.Point(12, 142)
        Me.ButtonFont.Name = "ButtonFont"
        Me.ButtonFont.Size = New System.Drawing.Size(75, 23)
        Me.ButtonFont.TabIndex = 1
        Me.ButtonFont.Text = "Font..."
        Me.ButtonFont.UseVisualStyleBackColor = True
        '
        'ButtonColor
        '
        Me.ButtonColor.Location = New System.Drawing.Point(93, 142)
        Me.ButtonColor.Name = "ButtonColor"
        Me.ButtonColor.Size = New System.Drawing.Size(75, 23)
        Me.ButtonColor.TabIndex = 2
        Me.ButtonColor.Text = "Color..."
        Me.ButtonColor.UseVisualStyleBackColor = True
        '
        'LabelAlignment
        '
        Me.LabelAlignment.AutoSize = True
        Me.LabelAlignment.Location = New System.Drawing.Point(186, 147)
        Me.LabelAlignment.Name = "LabelAlignment"
        Me.LabelAlignment.Size = New System.Drawing.Size(56, 13)
        Me.LabelAlignment.TabIndex = 3
        Me.LabelAlignment.Text = "Alignment:"
        '
        'ComboBoxAlignment
        '
        Me.ComboBoxAlignment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxAlignment.Location = New System.Drawing.Point(291, 144)
        Me.ComboBoxAlignment.Name = "ComboBoxAlignment"
        Me.ComboBoxAlignment.Size = New System.Drawing.Size(121, 21)
        Me.ComboBoxAlignment.TabIndex = 4
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(256, 180)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 5
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(337, 180)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 6
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'FormText
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(424, 215)
        Me.Controls.Add(Me.TextBoxDescr)
        Me.Controls.Add(Me.ButtonFont)
        Me.Controls.Add(Me.ButtonColor)
        Me.Controls.Add(Me.LabelAlignment)
        Me.Controls.Add(Me.ComboBoxAlignment)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormText"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Text"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxDescr As System.Windows.Forms.TextBox
    Friend WithEvents ButtonFont As System.Windows.Forms.Button
    Friend WithEvents ButtonColor As System.Windows.Forms.Button
    Friend WithEvents LabelAlignment As System.Windows.Forms.Label
    Friend WithEvents ComboBoxAlignment As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
End Class
