''' <summary>
''' Shows the progress of an extract or compress job: the caller feeds two percentage bars, the
''' archive name and the current file name, and polls getAbort to learn whether the user cancelled.
''' The bars ignore values outside 0 to 100, but the overall value is still written into the title
''' and the status text. The two text setters move themselves onto the control's thread with Invoke,
''' so a worker thread may call them, while the bar setters do not. The cancel button sets the flag
''' and then closes and disposes the form.
''' </summary>
Public Class ProgressForm
    Inherits System.Windows.Forms.Form
    Private Delegate Sub delSetInfo(ByVal str As String)
    Dim mProcess As String
    Dim Abort As Boolean

#Region "New"

    ''' <summary>
    ''' The title is the process text followed directly by "files.", so the caller supplies any
    ''' space: "Extracting " gives "Extracting files.".
    ''' </summary>
    Public Sub New(ByVal process As String)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.mProcess = process
        Me.Text = Me.mProcess & "files." 'Extracting files or Compressing files
    End Sub
#End Region

#Region "Funktionen"

    Public Sub SetFileProgressValue(ByVal value As Integer)
        If value >= 0 And value <= 100 Then
            FileProgress.Value = value
        End If
    End Sub
    Public Sub setEntireProgressValue(ByVal value As Integer)
        If value >= 0 And value <= 100 Then
            EntireProgress.Value = value
        End If
        ' For example, value 40 with process "Extracting " gives the title "40% Extracting " and
        ' the status "40%  completed".
        Me.Text = Convert.ToString(value) & "% " & Me.mProcess
        txtProgress.Text = Convert.ToString(value) & "%  completed"
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Abort = True
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Public Sub setInfo(ByVal ArchiveName As String)
        If txtArchiveName.InvokeRequired = True Then
            ' Invoke calls this same method again on the UI thread, with the argument packed into
            ' an object array that matches the delSetInfo signature.
            txtArchiveName.Invoke(New delSetInfo(AddressOf setInfo), New Object() {ArchiveName})
        Else
            txtArchiveName.Text = ArchiveName
        End If
    End Sub
    Public Sub setCurrentFile(ByVal FileName As String)
        If txtFileName.InvokeRequired = True Then
            txtFileName.Invoke(New delSetInfo(AddressOf setCurrentFile), New Object() {FileName})
        Else
            txtFileName.Text = "Current archive: " & FileName
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub NotifyIcon1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

#End Region

#Region "Properties"

    ReadOnly Property getAbort() As Boolean
        Get
            Return Abort
        End Get
    End Property

#End Region

End Class
