Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A control may only be changed from the thread that created it, so a delegate of this shape
    ''' lets other threads pass the text to that thread through Control.Invoke.
    ''' </summary>
    Private Delegate Sub FillRichTextBoxDelegate(TB As RichTextBox, txt As String)
    Private Delegate Sub FillTextBoxDelegate(TB As TextBox, txt As String)
End Class
