' Prints a listing of an archive's files: the constructor opens the archive, collects its files
' into Files, and starts a PrintDocument whose PrintPage handler draws each page. Every page gets
' a header with a timestamp, the archive name, the page number and column titles, then up to 60
' rows of name, modified time, size and ratio. NumberOfItemsPrinted and PageInfo carry state from
' one page to the next. ControlIfExistsAnotherPageToPrint advances them and decides whether
' another page follows.
Imports System.IO
Imports Xceed.FileSystem
Imports Xceed.Zip
Imports System.Drawing
Imports System.Drawing.Printing

Public Class PrintFile

  Private Archive As AbstractFolder
  Private Files() As AbstractFile
  Private NumberOfItemsPrinted As Integer = 0
  Private PageInfo As Integer = 1
  Private FileName As String
  Private WithEvents m_zipEvents As New ZipEvents

  Sub New(ByVal _FileName As String)
    FileName = _FileName
    Try
      Dim pd As New Printing.PrintDocument()
      ' The file list must be filled before Print, since the PrintPage handler reads Files and the
      ' header reads Archive.
      OpenZipFile(FileName)
      AddHandler pd.PrintPage, New Printing.PrintPageEventHandler(AddressOf Me.pd_PrintPage)
      pd.Print()
    Catch ex As Exception
      MessageBox.Show("An error occurred while printing ...  ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub pd_PrintPage(ByVal sender As System.Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
    Dim maxRows As Single
    Dim count As Integer
    Dim i As Integer

    ' A page holds at most 60 file rows, whatever the paper size or font height.
    maxRows = 60
    count = 0
    ' Mono's printer Graphics draws in points (1/72 inch), .NET's in hundredths of an inch.
    If Type.GetType("Mono.Runtime") IsNot Nothing Then ev.Graphics.ScaleTransform(0.72F, 0.72F)
    PrintPageMask(ev)
    Try
      ' Printing resumes at the first file not yet printed; a page holds at most maxRows files.
      For i = NumberOfItemsPrinted To Files.Length - 1
        If count < maxRows Then
          Print(ev, Files(i), count)
          count = count + 1
        Else
          Exit For
        End If
      Next i
    Catch ex As Exception
      System.Windows.Forms.MessageBox.Show("An error occurred: " & ex.Message)
      ' The failed entry counts as printed, so the next page goes on after it.
      count = count + 1
    End Try
    ControlIfExistsAnotherPageToPrint(ev, count)
  End Sub

  Private Function ControlFileLength(ByVal FileName As String) As String
    ' A name over 50 characters becomes its first 50 characters plus "...", 53 in all.
    If FileName.Length > 50 Then
      Return FileName.Substring(0, 50) & "..."
    Else
      Return FileName
    End If
  End Function

  Private Sub ControlIfExistsAnotherPageToPrint(ByRef ev As System.Drawing.Printing.PrintPageEventArgs, ByVal count As Integer)
    Dim totalCount As Integer

    ' For example, with 130 files the pages print rows 0–59, 60–119 and 120–129; after the third
    ' page, 10 + 120 equals Files.Length, so HasMorePages becomes false.
    totalCount = count + NumberOfItemsPrinted
    If totalCount < Files.Length Then
      ev.HasMorePages = True
      NumberOfItemsPrinted = totalCount
      SetPageInfo()
    Else
      ev.HasMorePages = False
    End If
  End Sub

  Private Sub SetPageInfo()
    PageInfo = PageInfo + 1
  End Sub


  Private Sub PrintPageMask(ByRef ev As System.Drawing.Printing.PrintPageEventArgs)
    Dim i As Integer
    ' Header items pair by index with the positions below. The timestamp and archive name sit at
    ' the left margin and the page number at x 750, both on y 50. The column titles sit on y 80 at
    ' the same offsets the rows use. Str adds a leading space, so the label reads "Page  2".
    Dim mask As String() = New String() {SetArchiveInfo(), "Page " & Str(PageInfo), "Name ", "Modified ", "Size ", "Ratio "}
    Dim xPositions As Integer() = New Integer() {ev.MarginBounds.Left, 750, ev.MarginBounds.Left, ev.MarginBounds.Left + 400, ev.MarginBounds.Left + 550, ev.MarginBounds.Left + 650}
    Dim yPositions As Integer() = New Integer() {50, 50, 80, 80, 80, 80}
    Dim headFont As New System.Drawing.Font("Arial", 10, FontStyle.Bold)

    For i = 0 To mask.Length - 1
      Print(ev, mask(i), xPositions(i), yPositions(i), headFont)
    Next i
    headFont.Dispose()
  End Sub

  Private Sub Print(ByRef ev As System.Drawing.Printing.PrintPageEventArgs, ByVal File As AbstractFile, ByVal count As Integer)
    Dim params As String()
    Dim xPositions As Integer()
    Dim i As Integer
    Dim currentY As Single

    ' Each row is one Arial 10 line below the last, so row 0 lies on the top margin. One font
    ' serves the row and is then disposed.
    Dim rowFont As New System.Drawing.Font("Arial", 10, FontStyle.Regular)
    currentY = ev.MarginBounds.Top + (count * (rowFont.GetHeight(ev.Graphics)))
    ' The values line up with the header titles: name, last write time, size and compression
    ' ratio.
    params = New String() {ControlFileLength(File.Name), Convert.ToString(File.LastWriteDateTime), Convert.ToString(File.Size), GetCompressedPercents(File)}
    xPositions = New Integer() {ev.MarginBounds.Left, ev.MarginBounds.Left + 400, ev.MarginBounds.Left + 550, ev.MarginBounds.Left + 650}

    For i = 0 To params.Length - 1
      Print(ev, params(i), xPositions(i), currentY, rowFont)
    Next i
    rowFont.Dispose()
  End Sub

  Private Sub Print(ByRef ev As System.Drawing.Printing.PrintPageEventArgs, ByVal Label As String, ByVal XPosition As Integer, ByVal Yposition As Integer, ByVal Font As Font)
    ev.Graphics.DrawString(Label, Font, Brushes.Black, XPosition, Yposition, New StringFormat())
  End Sub

  Private Function SetArchiveInfo() As String
    Dim result As String = Convert.ToString(DateTime.Now)

    ' When the archive's hosted full name exceeds 50 characters, only the file-name part of
    ' FileName follows the timestamp; otherwise the whole FileName does.
    If (Archive.HostedFullName.Length > 50) Then
      'Insert short name
      result = result & "       " & Path.GetFileName(FileName)
    Else
      result = result & "       " & FileName
    End If
    Return result
  End Function

  Private Sub OpenZipFile(ByVal ZipFilename As String)
    Dim zipFile As DiskFile

    Try
      zipFile = New DiskFile(ZipFilename)
      ' A missing file leaves Archive and Files unset.
      If zipFile.Exists Then
        Archive = OpenArchiveFile(zipFile)
        FillFileArray()
      End If
    Catch Ex As Exception
      MsgBox("An error ocured: " & Ex.Message)
    End Try
  End Sub

  Private Sub FillFileArray()
    If Not Archive Is Nothing Then
      Try
        Files = Archive.GetFiles(Me.m_zipEvents, Nothing, True)
      Catch ex As Exception
        MessageBox.Show(ex.Message, "EazyZip Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
    End If
  End Sub

End Class
