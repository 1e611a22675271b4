''' <summary>
''' Lets the user edit a comment that is seeded through the constructor. On save it passes the text
''' to listeners through SetArchiveComment, then closes the dialog.
''' </summary>
Public Class CommentDialog

    ' Event Handlers
    Public Event SetArchiveComment(ByVal comment As String)
    Public Sub New(ByVal initialText As String)
        MyBase.New()
        '
        ' the designer requires this call
        InitializeComponent()
        '
        ' set initial text
        txtComment.Text = initialText
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Cursor = Cursors.WaitCursor
        Dim i As Integer
        ' 
        ' get the comment to save
        Dim comment As String = ""
        ' Each line is followed by a bare line feed, including the last one. For example, lines
        ' "a" and "b" become "a" + Lf + "b" + Lf.
        For i = 0 To txtComment.Lines.Length - 1
            comment = comment + txtComment.Lines(i) + ControlChars.Lf
        Next
        '
        RaiseEvent SetArchiveComment(comment)
        btnSave.Enabled = False
        comment = Nothing
        '
        Cursor = Cursors.Default
        ' close dialog
        Close()
    End Sub


    ''' <summary>
    ''' Any edit enables saving again.
    ''' </summary>
    Private Sub txtComment_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComment.TextChanged
        btnSave.Enabled = True
    End Sub


End Class
