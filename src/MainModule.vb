Imports System.IO

''' <summary>
''' The start: the main window, with an archive open when one is given, or the compress dialog for
''' the files and folders a desktop shell passes.
''' </summary>
Module MainModule
    Public mainForm As frmMain
    Public SkinEngine1 As New SkinEngine

    <STAThread()>
    Public Sub Main(ByVal args() As String)
        Application.EnableVisualStyles()
        If args.Length = 1 AndAlso File.Exists(args(0)) AndAlso Array.IndexOf(General.GetFormats(), "*" & Path.GetExtension(args(0)).ToLower()) >= 0 Then
            mainForm = New frmMain(True)
            ' Opened once the window has loaded, so the licence check in frmMain_Load comes first.
            AddHandler mainForm.Shown, Sub() mainForm.OpenArchive(Path.GetFullPath(args(0)))
            Application.Run(mainForm)
        ElseIf args.Length = 0 Then
            mainForm = New frmMain(True)
            Application.Run(mainForm)
        Else
            ' The licence check runs before the compress dialog too, on a main form that is never shown.
            Call New frmMain(False).Trialware()
            Dim files As New ArrayList
            For Each item As String In args
                files.Add(Path.GetFullPath(item))
            Next
            Application.Run(New ShellCompress(files))
        End If
    End Sub
End Module
