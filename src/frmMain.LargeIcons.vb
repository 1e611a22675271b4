' Adds one ImageList field to the partial main form class, inside the designer region.
Imports Microsoft.VisualBasic
Imports System.Resources
Imports Xceed.Compression
Imports Xceed.Compression.Formats
Imports Xceed.FileSystem

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' WithEvents lets methods handle this list's events through Handles clauses.
    ''' </summary>
    Public WithEvents imglFilesLargeIcons As System.Windows.Forms.ImageList
#End Region

End Class
