' Keeps the scheduler's list of job file paths in a plain text file and stores each job's settings
' as a binary-serialized JobDataStruct. GetScheduledJobs reads ScheduleFile one path per line and
' keeps existing, not yet listed paths; SaveScheduledJobs writes a list back in the same
' one-per-line form. A job gets its starting values from the constructor, is written with Save and
' is read back with the shared Open, whose binder limits which types the stream may name. Save and
' Open report failure by returning False or Nothing instead of throwing.
Option Compare Text
Option Strict On
Imports Xceed.FileSystem
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports Archiver.Engine
Imports NETLock

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Jobs"
    'Special Routine for Scheduler
    Private Function GetScheduledJobs() As ArrayList
        Dim JobFiles As New ArrayList
        ' A missing schedule file yields an empty list.
        If File.Exists(ScheduleFile) Then
            Dim SR As StreamReader = Nothing
            Try
                SR = New StreamReader(ScheduleFile)
                While True
                    Dim Line As String = SR.ReadLine
                    If Line Is Nothing Then Exit While

                    ' Errors on one line are swallowed so the remaining lines still load.
                    Try
                        If File.Exists(Line) Then
                            ' ArrayList.Contains uses String.Equals, which is case-sensitive
                            ' despite Option Compare Text, so "C:\A.job" and "c:\a.job" are both
                            ' kept.
                            If JobFiles.Contains(Line) = False Then
                                JobFiles.Add(Line)
                            End If
                        End If
                    Catch
                    End Try
                End While

            Catch
            Finally
                ' If reading fails partway, the paths collected so far are still returned.
                If SR IsNot Nothing Then SR.Close()
            End Try

        End If
        Return JobFiles
    End Function
    Private Sub SaveScheduledJobs(ByVal JobFiles As ArrayList)
        Dim SW As StreamWriter = Nothing
        Try
            ' The constructor overwrites the whole file; a write error is swallowed and may leave
            ' only the lines written before it.
            SW = New StreamWriter(ScheduleFile)
            For i As Integer = 0 To JobFiles.Count - 1
                SW.WriteLine(JobFiles.Item(i))
            Next
        Catch
        Finally
            If SW IsNot Nothing Then SW.Close()
        End Try
    End Sub
    ''' <summary>
    ''' BinaryFormatter needs this attribute, and the public fields below make up the saved file's
    ''' content, so renaming or retyping them affects existing job files.
    ''' </summary>
    <Serializable()> _
    Public Class JobDataStruct

        Public Name As String

        Public FileName As String

        Public ArchiveName As String

        Public ArchiveFolder As String

        Public ArchiveType As Integer

        Public FolderInfo As Integer

        Public CompressionMethod As Integer

        Public CompressionLevel As Integer

        Public FileNameAppend As Integer

        Public Files() As String

        Public FiltersInclude() As String

        Public FiltersExclude() As String

        Public JobType As Integer

        Public ReplaceArchive As Boolean

        Public ResetArchiveAttr As Boolean

        Public AddNewer As Boolean

        Public AddAttrSet As Boolean

        Public FTP As Boolean

        Public FTPServer As String

        Public FTPUploadFolder As String

        Public FTPDefPort As Boolean

        Public FTPPort As Integer

        Public FTPAnonymousLogon As Boolean

        Public FTPUserID As String

        Public FTPPassword As String

        Public FTPCreateUploadFolder As Boolean

        Public FTPOverwrite As Boolean

        Public FTPDeleteFile As Boolean

        Public Scheduled As Boolean

        Public ScheduleType As Integer

        Public ScheduleTime As Integer

        Public ScheduleDays As Integer

        Public ScheduleWeekDays As Integer

        Public ScheduleMonthlyOnDay As Boolean

        Public ScheduleMonthlyDay As Integer

        Public ScheduleMonthlyWeekDay As Integer

        Public ScheduleMonthlyDayOrder As Integer

        Public ScheduleMonthlyMonths As Integer

        Public NextStartTime As DateTime

        ''' <summary>The archive name suffixes, in the order of frmJob's list.</summary>
        Public Enum FileAppendType
            aNone
            aDateDash
            aDateFull
            aDateTime
            aDateTimeShort
            aWeekDayName
        End Enum

        ''' <summary>The folder information stored with the files: None, Relative, Full.</summary>
        Public Enum PathOrigin
            oNone
            oCommon
            oSource
        End Enum

        ''' <summary>The schedule kinds as frmJobSchedule stores them; 0 is Never.</summary>
        Public Enum ScheduleTypeEnum
            ''' <summary>
            ''' The constructor leaves ScheduleType at 0, which is sNever, so a new job starts
            ''' unscheduled.
            ''' </summary>
            sNever
            sDaily
            sWeekly
            sMonthly
        End Enum

        ''' <summary>A new job kept in FileName, with the values its dialogs start from.</summary>
        Public Sub New(ByVal FileName As String)
            Me.FileName = FileName
            ' For "C:\Jobs\Backup.job" this gives Name "Backup", ArchiveName "Backup.zip" and
            ' ArchiveFolder "C:\Jobs\".
            Name = Path.GetFileNameWithoutExtension(FileName)
            ArchiveName = Name & ".zip"
            ArchiveFolder = Path.GetDirectoryName(FileName) & "\"
            Files = New String() {}
            FiltersInclude = New String() {"*.*"}
            ' Job type 0, Normal, whose preset replaces the archive.
            ReplaceArchive = True
            ' These strings start empty rather than Nothing; FiltersExclude is left Nothing,
            ' unlike Files and FiltersInclude.
            FTPServer = "" : FTPUploadFolder = "" : FTPUserID = "" : FTPPassword = ""
            FTPDefPort = True
            FTPPort = 21
            ScheduleDays = 1
            ScheduleMonthlyOnDay = True
            ScheduleMonthlyDay = 1
        End Sub

        Public Function Save() As Boolean
            Dim FS As Stream = Nothing
            Try
                FS = File.OpenWrite(FileName)
                Dim BF As New BinaryFormatter
                BF.Serialize(FS, Me)
                ' The stream is closed on success here and in the Catch on failure, where False is
                ' returned.
                FS.Close()

            Catch ex As Exception
                If Not FS Is Nothing Then FS.Close()
                Return False
            End Try
            Return True
        End Function
        Public Shared Function Open(ByVal FileName As String) As JobDataStruct
            Dim JobData As JobDataStruct
            Dim FS As Stream = Nothing
            Try
                FS = File.OpenRead(FileName)
                Dim BF As New BinaryFormatter
                ' The binder is set before Deserialize so each type named in the stream passes
                ' through BindToType; a rejected type or a failed cast ends in the Catch and Open
                ' returns Nothing.
                BF.Binder = New JobDataBinder
                JobData = CType(BF.Deserialize(FS), JobDataStruct)
                FS.Close()
            Catch ex As Exception
                If Not FS Is Nothing Then FS.Close()
                Return Nothing
            End Try
            Return JobData
        End Function

        Private NotInheritable Class JobDataBinder
            Inherits SerializationBinder
            Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
                ' Only the simple assembly name is kept, so version, culture and key token in the
                ' stream do not affect the match; the = comparisons here are case-insensitive
                ' under Option Compare Text.
                Dim Asm As String = New System.Reflection.AssemblyName(assemblyName).Name
                If Asm = GetType(JobDataStruct).Assembly.GetName().Name AndAlso typeName = GetType(JobDataStruct).FullName Then
                    Return GetType(JobDataStruct)
                End If
                ' Only String, String() and DateTime are accepted from the assembly that defines
                ' String.
                If Asm = GetType(String).Assembly.GetName().Name Then
                    For Each T As Type In New Type() {GetType(String), GetType(String()), GetType(DateTime)}
                        If typeName = T.FullName Then Return T
                    Next
                End If
                ' Any other type stops deserialization with this exception.
                Throw New SerializationException("Unexpected type in job file: " & typeName)
            End Function
        End Class

    End Class
#End Region
End Class
