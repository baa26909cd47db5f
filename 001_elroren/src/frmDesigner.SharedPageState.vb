' Holds page state in Shared fields, so every frmDesigner instance reads and writes the same
' values.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Xml.Serialization
Imports Microsoft.Office.Interop


Partial Public Class frmDesigner
    Inherits System.Windows.Forms.Form

#Region "Declarations"
    Public Shared pageCount As Integer = 1
    Public Shared pagePanels As New ArrayList
    ''' <summary>
    ''' Starts as a new Panel, so it is never Nothing before first assignment.
    ''' </summary>
    Public Shared currentPanel As New Panel
#End Region
    
End Class
