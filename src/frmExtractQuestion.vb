''' <summary>
''' Asks whether an extracted file replaces one that exists; the caller reads Result after
''' ShowDialog.
''' </summary>
Public Class frmExtractQuestion

    Public Enum ResultEnum
        Yes
        No
        YesForAll
        NoForAll
        Cancel
    End Enum

    Public Result As ResultEnum = ResultEnum.Cancel

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub Answer(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click, btnNo.Click, btnYesForAll.Click, btnNoForAll.Click, btnCancel.Click
        Result = CType(CType(sender, Button).Tag, ResultEnum)
        Close()
    End Sub
End Class
