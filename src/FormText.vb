Public Class FormText

    Private Sub ButtonFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFont.Click
        FontDialog1.Font = TextBoxDescr.Font
        If FontDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBoxDescr.Font = FontDialog1.Font
        End If
    End Sub

    Private Sub ButtonColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonColor.Click
        ColorDialog1.Color = TextBoxDescr.ForeColor
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBoxDescr.ForeColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' Tag holds the text slot that opentext opened this dialog for.
        Dim nr As Integer = Me.Tag
        text_descr(nr) = TextBoxDescr.Text
        text_font(nr) = TextBoxDescr.Font
        text_color(nr) = TextBoxDescr.ForeColor
        text_align(nr) = ComboBoxAlignment.SelectedIndex
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub FormText_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancel or any other way of closing leaves Tag at -1, which opentext reads as nothing to
        ' do.
        If Me.DialogResult <> Windows.Forms.DialogResult.OK Then Me.Tag = -1
    End Sub
End Class
