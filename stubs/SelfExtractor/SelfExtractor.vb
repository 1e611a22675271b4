' Stand-in for the archive library's self-extractor. Make writes a self-extracting .exe: this
' program, then the zip, then the folder to unzip into and where the zip starts. Run, the .exe
' unzips the files into that folder (or into the folder given as its argument).
Imports System.IO
Imports System.IO.Compression
Imports System.Text

Public Module SelfExtractor
    Private ReadOnly Magic As Byte() = Encoding.ASCII.GetBytes("SFX!")

    ''' <summary>Writes exePath: this program followed by the zip and the folder it unzips to.</summary>
    Public Sub Make(ByVal exePath As String, ByVal zipPath As String, ByVal folder As String)
        Dim program As Byte() = File.ReadAllBytes(GetType(SelfExtractor).Assembly.Location)
        Dim folderBytes As Byte() = Encoding.UTF8.GetBytes(folder)
        Using output As New BinaryWriter(File.Create(exePath))
            output.Write(program)
            output.Write(File.ReadAllBytes(zipPath))
            output.Write(folderBytes)
            output.Write(folderBytes.Length)
            output.Write(CLng(program.Length))
            output.Write(Magic)
        End Using
    End Sub

    Public Function Main(ByVal args() As String) As Integer
        Dim whole As Byte() = File.ReadAllBytes(GetType(SelfExtractor).Assembly.Location)
        Dim n As Integer = whole.Length
        If n < 16 OrElse Encoding.ASCII.GetString(whole, n - 4, 4) <> "SFX!" Then
            Console.Error.WriteLine("No archive is attached to this program.")
            Return 1
        End If
        Dim zipStart As Long = BitConverter.ToInt64(whole, n - 12)
        Dim folderLength As Integer = BitConverter.ToInt32(whole, n - 16)
        Dim folderStart As Integer = n - 16 - folderLength
        Dim folder As String = If(args.Length > 0, args(0), Encoding.UTF8.GetString(whole, folderStart, folderLength))
        folder = Path.GetFullPath(folder.Replace("\", Path.DirectorySeparatorChar))
        Using zip As New ZipArchive(New MemoryStream(whole, CInt(zipStart), CInt(folderStart - zipStart)), ZipArchiveMode.Read)
            For Each entry As ZipArchiveEntry In zip.Entries
                Dim target As String = Path.GetFullPath(Path.Combine(folder, entry.FullName.Replace("/", Path.DirectorySeparatorChar)))
                If Not target.StartsWith(folder) Then Continue For
                If entry.FullName.EndsWith("/") Then
                    Directory.CreateDirectory(target)
                    Continue For
                End If
                Directory.CreateDirectory(Path.GetDirectoryName(target))
                Using source As Stream = entry.Open(), destination As FileStream = File.Create(target)
                    source.CopyTo(destination)
                End Using
                Console.WriteLine(target)
            Next
        End Using
        Return 0
    End Function
End Module
