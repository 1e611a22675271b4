' Stand-in for the skinning component behind MainModule.SkinEngine1: it takes the forms it is
' given and changes nothing in their look.
Imports System.Windows.Forms

Public Class SkinEngine
    Private ReadOnly forms As New List(Of Form)
    Public SkinAllForm As Boolean

    Public Sub AddForm(ByVal form As Form)
        forms.Add(form)
    End Sub
End Class
