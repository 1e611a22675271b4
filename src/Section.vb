' A named list of items, flagged as commented or not, whose equality compares only the name and
' the flag, never the list contents.
Imports System.Collections

Public Class Section
  Inherits ArrayList

  Public Name As String
  Public IsCommented As Boolean

  Public Sub New(ByVal SectionName As String, Optional ByVal SectionIsCommented As Boolean = False)
    Name = SectionName
    IsCommented = SectionIsCommented
  End Sub

  Public Overrides Function Equals(ByVal obj As Object) As Boolean
    ' Obj parameter should always contain the instance of a class Section
    If obj Is Nothing OrElse Not (Me.GetType Is obj.GetType) Then
      Return False
    Else
      Dim sectionObj As Section = CType(obj, Section)
      Return ((Me.Name = sectionObj.Name) And (Me.IsCommented = sectionObj.IsCommented))
    End If
  End Function

  Public Overrides Function GetHashCode() As Integer
    ' The hash uses Name alone, which agrees with Equals because equal sections share a name.
    ' Sections that differ only in IsCommented share a hash but stay unequal.
    Return Name.GetHashCode
  End Function

End Class
