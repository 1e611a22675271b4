' ConfigExe.vb: Config Manager, Command design pattern for configuration changes
Imports System.Collections
Imports System.Windows.Forms
''' <summary>
''' Queues configuration changes for frmMain as command objects and applies them later through
''' execute. Each command carries an ID, and CommandList keys its Hashtable on that ID, so a newer
''' command for the same setting replaces the older one; getCmds then hands back the surviving
''' commands for execution. Column commands compute positions in lwFiles from frmMain's
''' EnableArchColumns flags and mark the archive list for update. The view commands set list or tray
''' properties directly, and the toolbar command persists a button's visibility to the ini file at
''' iniFilePath.
''' </summary>
Module ConfigExe
#Region "Abstract Command"
    ' Generic Command class
    Public MustInherit Class Command
        Public MustOverride Sub execute(form As frmMain)
        ''' <summary>
        ''' Set by each subclass constructor. It is the CommandList key, so two commands with equal
        ''' IDs cannot both be queued.
        ''' </summary>
        Protected _ID As String
        Public ReadOnly Property ID() As String
            Get
                Return _ID
            End Get
        End Property
    End Class
#End Region
#Region "CommandList"
    ' Command List that hold all commands hashed together in a hashtable
    Public Class CommandList
        Dim cmdList As Hashtable
        Public Sub New()
            cmdList = New Hashtable()
        End Sub
        ' Get List size
        Public Function getSize() As Integer
            Return cmdList.Count
        End Function
        ' Add Command
        Public Sub addCmd(cmd As Command)
            ' A repeated ID overwrites the earlier command, so only the last choice per setting is
            ' kept; for example, two ShowGridCmd entries leave just the second.
            If cmdList.ContainsKey(cmd.ID) Then
                cmdList(cmd.ID) = cmd
            Else
                cmdList.Add(cmd.ID, cmd)
            End If
        End Sub
        ' Get list of Command
        Public Function getCmds() As ArrayList
            Dim cmds As IDictionaryEnumerator
            Dim tmp_cmdList As New ArrayList()
            cmds = cmdList.GetEnumerator()
            ' Hashtable enumeration order is unspecified, so the returned commands need not come
            ' back in the order they were added.
            While cmds.MoveNext()
                tmp_cmdList.Add(cmds.Value)
            End While
            Return tmp_cmdList
        End Function
    End Class
#End Region
#Region "Concrete Commands"
    ' Set Archive Files Visible Columns
    Public Class ArchiveFilesColumnCmd
        Inherits Command
        Dim col As Integer
        Dim [add] As Boolean
        Public Sub New(column As Integer, addCol As Boolean)
            col = column
            [add] = addCol
            ' The column number is part of the ID, so each column keeps its own pending command,
            ' and a later add or remove for that column replaces the earlier one.
            _ID = "ArchiveFilesColumnCmd " & column.ToString()
        End Sub
        Public Overrides Sub execute(form As frmMain)
            If [add] Then
                form.EnableArchColumns(col) = True
                ' realcol is col minus the disabled columns in 1 to col, which gives the insertion
                ' index among the shown columns. With col 4 and columns 2 and 3 hidden, realcol is
                ' 2.
                Dim realcol = col
                Dim i = 1
                While i <= col
                    If Not form.EnableArchColumns(i) Then
                        realcol = realcol - 1
                    End If
                    i = i + 1
                End While

                Select Case col
                    Case 1
                        form.lwFiles.Columns.Insert(realcol, form.clnModified)
                        Exit Select
                    Case 2
                        form.lwFiles.Columns.Insert(realcol, form.clnSize)
                        Exit Select
                    Case 3
                        form.lwFiles.Columns.Insert(realcol, form.clnPacked)
                        Exit Select
                    Case 4
                        form.lwFiles.Columns.Insert(realcol, form.clnRatio)
                        Exit Select
                    Case 5
                        form.lwFiles.Columns.Insert(realcol, form.clnCrc)
                        Exit Select
                    Case 6
                        form.lwFiles.Columns.Insert(realcol, form.clnAttributes)
                        Exit Select
                    Case 7
                        form.lwFiles.Columns.Insert(realcol, form.clnPath)
                        Exit Select
                End Select
            Else
                form.EnableArchColumns(col) = False
                Dim i = 1
                ' realcol keeps the original loop bound because col is decremented inside the
                ' loop. Column col itself is already False, so it is counted: col 4 with all
                ' others shown gives col 3 and removes index 4, the same index an add at 4 inserts
                ' at.
                Dim realcol = col
                While i <= realcol
                    If Not form.EnableArchColumns(i) Then
                        col = col - 1
                    End If
                    i = i + 1
                End While
                form.lwFiles.Columns.RemoveAt(col + 1)
            End If
            form.updateArchiveList = True
        End Sub
    End Class
    ' Set Tray Visible
    Public Class ShowTrayCmd
        Inherits Command
        Dim fShowTray As Boolean
        Public Sub New(ShowTray As Boolean)
            fShowTray = ShowTray
            _ID = "ShowTrayCmd"
        End Sub
        Public Overrides Sub execute(form As frmMain)
            form.ShowTray = fShowTray
        End Sub
    End Class
    ' Full Row Select
    Public Class FullRowCmd
        Inherits Command
        Dim fRowSel As Boolean
        Public Sub New(fullRowSelect As Boolean)
            fRowSel = fullRowSelect
            _ID = "FullRowCmd"
        End Sub
        Public Overrides Sub execute(form As frmMain)
            form.lwFiles.FullRowSelect = fRowSel
        End Sub
    End Class
    ' Show Grid
    Public Class ShowGridCmd
        Inherits Command
        Dim showGr As Boolean
        Public Sub New(showGrid As Boolean)
            showGr = showGrid
            _ID = "ShowGridCmd"
        End Sub
        Public Overrides Sub execute(form As frmMain)
            form.lwFiles.GridLines = showGr
        End Sub
    End Class

    ' Show/Hide Toolbar Button
    Public Class SelectBtnCmd
        Inherits Command
        Dim show As Boolean
        Dim btn As ToolBarButton
        Public Name As String
        Public Sub New(showButton As Boolean, ByRef button As ToolBarButton)
            show = showButton
            btn = button
            Name = btn.Text
            ' Name and ID come from the button text at construction, so buttons with the same text
            ' share one queued command.
            _ID = "SelectBtnCmd " & Name
        End Sub
        Public Overrides Sub execute(form As frmMain)
            Dim ini As New IniFile(iniFilePath, False)
            ' Only the ini entry is written, as CStr(show) ("True" or "False"); this command does
            ' not change the button's visible state.
            ini.ChangeValue(btn.Text, "Toolbar", CStr(show))
            ini.Save(iniFilePath)
        End Sub
    End Class
#End Region
End Module
