Imports System.IO

''' <summary>
''' A settings file of [sections] holding key=value lines. Section and key names match without
''' regard to case. A commented section or key is written behind ";" and is not read back.
''' </summary>
Public Class IniFile
    ''' <summary>
    ''' Sections keep the order they were read or added in, and Save writes them in that order.
    ''' </summary>
    Private ReadOnly sections As New List(Of Section)

    ''' <summary>
    ''' Save writes Comment as a "; " line above the key, and IsCommented puts ";" before the key
    ''' line itself.
    ''' </summary>
    Private Class Key
        Public Name, Value, Comment As String
        Public IsCommented As Boolean
    End Class

    ''' <summary>Reads the file, unless createNew asks for an empty one.</summary>
    Public Sub New(ByVal path As String, ByVal createNew As Boolean)
        ' With createNew or a missing file the object starts with no sections, so GetKeyValue
        ' throws for any key until keys are added.
        If createNew OrElse Not File.Exists(path) Then Return
        Dim current As Section = Nothing
        For Each raw As String In File.ReadAllLines(path)
            Dim line As String = raw.Trim()
            ' Blank lines and every ";" line are skipped, so commented sections, commented keys
            ' and comments are not loaded and a later Save drops them.
            If line = "" OrElse line.StartsWith(";") Then Continue For
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                current = New Section(line.Substring(1, line.Length - 2))
                sections.Add(current)
            ElseIf current IsNot Nothing AndAlso line.IndexOf("="c) > 0 Then
                Dim equals As Integer = line.IndexOf("="c)
                current.Add(New Key With {.Name = line.Substring(0, equals).Trim(), .Value = line.Substring(equals + 1).Trim()})
            End If
        Next
    End Sub

    Private Function FindSection(ByVal name As String) As Section
        Return sections.Find(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
    End Function

    Private Function FindKey(ByVal section As Section, ByVal name As String) As Key
        ' A Nothing section gives Nothing, which lets callers pass FindSection's result straight
        ' in.
        If section Is Nothing Then Return Nothing
        For Each k As Key In section
            If String.Equals(k.Name, name, StringComparison.OrdinalIgnoreCase) Then Return k
        Next
        Return Nothing
    End Function

    ''' <summary>The key's value; a missing section or key raises an exception.</summary>
    Public Function GetKeyValue(ByVal key As String, ByVal section As String) As String
        Dim k As Key = FindKey(FindSection(section), key)
        ' A commented key counts as missing.
        If k Is Nothing OrElse k.IsCommented Then Throw New KeyNotFoundException("No key """ & key & """ in section [" & section & "]")
        Return k.Value
    End Function

    Public Sub AddSection(ByVal name As String, ByVal commented As Boolean)
        ' An existing section keeps its commented flag.
        If FindSection(name) Is Nothing Then sections.Add(New Section(name, commented))
    End Sub

    Public Sub AddKey(ByVal key As String, ByVal value As String, ByVal section As String, ByVal commented As Boolean, ByVal comment As String)
        AddSection(section, False)
        ' AddSection has just made sure the section exists, so s is not Nothing here.
        Dim s As Section = FindSection(section)
        Dim k As Key = FindKey(s, key)
        If k Is Nothing Then
            k = New Key With {.Name = key}
            s.Add(k)
        End If
        ' An existing key is overwritten in full: value, commented flag and comment.
        k.Value = value : k.IsCommented = commented : k.Comment = comment
    End Sub

    ''' <summary>Sets a key's value, adding the key and its section when they are missing.</summary>
    Public Sub ChangeValue(ByVal key As String, ByVal section As String, ByVal value As String)
        Dim k As Key = FindKey(FindSection(section), key)
        If k Is Nothing Then
            AddKey(key, value, section, False, Nothing)
        Else
            ' Only the value changes, so a commented key stays commented and GetKeyValue still
            ' treats it as missing.
            k.Value = value
        End If
    End Sub

    Public Sub Save(ByVal path As String)
        Using writer As New StreamWriter(path, False)
            For Each s As Section In sections
                writer.WriteLine(If(s.IsCommented, ";", "") & "[" & s.Name & "]")
                For Each k As Key In s
                    If Not String.IsNullOrEmpty(k.Comment) Then writer.WriteLine("; " & k.Comment)
                    ' Keys of a commented section are commented too, so the whole section is
                    ' skipped on the next read.
                    writer.WriteLine(If(k.IsCommented OrElse s.IsCommented, ";", "") & k.Name & "=" & k.Value)
                Next
                writer.WriteLine()
            Next
        End Using
    End Sub
End Class
