' Shows an About dialog with the running application's version and a web link, closing on OK.
Option Explicit On 
Partial Public Class frmAbout

    Public Sub New()
        MyBase.New()

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' The version text comes from the application's assembly information.
        Me.Label2.Text = String.Format("Ver. {0}", My.Application.Info.Version.ToString())
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Opens the same address that frmAbout_Load places in the link label, using the system's
        ' default handler.
        Process.Start("http://www.vendor.example")
    End Sub
    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.LinkLabel1.Text = "http://www.vendor.example"
    End Sub
End Class
