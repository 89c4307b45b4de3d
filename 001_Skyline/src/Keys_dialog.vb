''' <summary>
''' Takes one key for a hotkey. The caller sets the title and shows the dialog modally; the key
''' pressed here goes to Form1.byte_key as its decimal key code, which the caller reads after OK.
''' With no key pressed, byte_key keeps "none" and the caller shows its warning.
''' </summary>
Public Class Keys_dialog

    Private Sub Keys_dialog_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Form1.byte_key.Text = CInt(e.KeyCode).ToString
        Label1.Text = "Key: " & e.KeyCode.ToString
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Label1.Text = "Press the key you want to use."
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Form1.byte_key.Text = "none"
        Label1.Text = "Press the key you want to use."
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
