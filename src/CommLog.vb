Public Class CommLog
    ''' <summary>
    ''' Appends one line to the log in the given colour and keeps the last line in view.
    ''' </summary>
    Public Sub AddNormalString(ByVal text As String, ByVal color As Color)
        RichTextBox1.SelectionStart = RichTextBox1.TextLength
        RichTextBox1.SelectionLength = 0
        RichTextBox1.SelectionColor = color
        RichTextBox1.AppendText(text & vbNewLine)
        RichTextBox1.SelectionStart = RichTextBox1.TextLength
        RichTextBox1.ScrollToCaret()
    End Sub
End Class
