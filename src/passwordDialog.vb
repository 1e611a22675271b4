''' <summary>
''' Password entry form whose constructor flag decides whether pnlback is shown; when the flag is
''' False, the panel is hidden and the form shrinks to 100 pixels high.
''' </summary>
Public Class passwordDialog
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New(ByVal repeat As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        pnlback.Visible = repeat
        If repeat = False Then
            Me.Height = 100
        End If
        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub passwordDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub txtPwd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Dispose closes and releases the form without raising any event.
        Me.Dispose()
    End Sub
End Class
