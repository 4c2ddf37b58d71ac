''' <summary>
''' Input checks shared by the number boxes of the forms.
''' </summary>
Module Req

    ''' <summary>
    ''' Lets digits and control keys such as Backspace through and suppresses every other key.
    ''' </summary>
    Sub CheckNum(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Keeps the number in the sender box within min..max; empty text is left alone.
    ''' </summary>
    Sub CheckNum_len(ByVal sender As Object, ByVal e As System.EventArgs, ByVal min As Integer, ByVal max As Integer)
        If sender.Text = "" Then Exit Sub
        If Val(sender.Text) < min Then sender.Text = min
        If Val(sender.Text) > max Then sender.Text = max
    End Sub

End Module
