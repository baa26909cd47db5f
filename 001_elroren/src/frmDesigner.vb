' Declares the controls and shared state of a Windows Forms designer form, whose constructor only
' calls InitializeComponent. The Boolean flags come in pairs for each kind of element (text,
' image, line, date, table) and start False. The lists, format arrays, ratios and counters are
' held at class level so every part of the partial class shares one copy. Dispose releases the
' designer's component container before handing off to the base form.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.DirectoryServices
Imports System.Xml
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDesigner
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Field initializers run before this body, so every control declared with New already exists
    ''' when InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call; components can be Nothing when no
        ' component needed a container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the form's window handle and child controls are
        ' released even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these fields; assigning a new control to a field
    ''' moves those handlers to it.
    ''' </summary>
    Friend WithEvents lblLast As System.Windows.Forms.Label
    Friend WithEvents lblPrevious As System.Windows.Forms.Label
    Friend WithEvents lblNext As System.Windows.Forms.Label
    Friend WithEvents lblFirst As System.Windows.Forms.Label
    Friend WithEvents pnlDate As System.Windows.Forms.Panel
    Friend WithEvents pnlHeadFoot As System.Windows.Forms.Panel
    Friend WithEvents pnlPageDes As System.Windows.Forms.Panel
    Friend WithEvents pnlTable As System.Windows.Forms.Panel
    Friend WithEvents cmbTableRow As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTablecolumn As System.Windows.Forms.ComboBox
    Friend WithEvents lst_headers As System.Windows.Forms.ListBox
    Friend WithEvents dgvCsvHeaders As System.Windows.Forms.DataGridView
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents pnlImage As System.Windows.Forms.Panel
    Friend WithEvents txtImageht As System.Windows.Forms.TextBox
    Friend WithEvents txtImageWd As System.Windows.Forms.TextBox
    Friend WithEvents rdResize As System.Windows.Forms.RadioButton
    Friend WithEvents rdAspect As System.Windows.Forms.RadioButton
    Friend WithEvents rdAuto As System.Windows.Forms.RadioButton
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblDelPage As System.Windows.Forms.Label
    Friend WithEvents lblBeforeP As System.Windows.Forms.Label
    Friend WithEvents lblCoverP As System.Windows.Forms.Label
    Friend WithEvents lblAfterP As System.Windows.Forms.Label
    Friend WithEvents lblMapcsv As System.Windows.Forms.Label
    Friend WithEvents lblPageNo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPageNo As System.Windows.Forms.TextBox
    Friend WithEvents pnlLine As System.Windows.Forms.Panel
    Friend WithEvents chkHor As System.Windows.Forms.RadioButton
    Friend WithEvents chkVer As System.Windows.Forms.RadioButton
    Friend WithEvents lblLinColour As System.Windows.Forms.Label
    Friend WithEvents pnlFooter1 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblLoc As System.Windows.Forms.Label

    ''' <summary>
    ''' Class-level Dim fields are Private.
    ''' </summary>
    Dim addText As Boolean = False
    Dim textAdded As Boolean = False
    Dim addImage As Boolean = False
    Dim addLine As Boolean = False
    Dim lineAdded As Boolean = False
    Dim imageAdded As Boolean = False
    ''' <summary>
    ''' textCon and dateCon are separate instances of the same type, while imageCon and lineCon have
    ''' no New and stay Nothing until assigned.
    ''' </summary>
    Dim textCon As New UserControl1
    Dim dateCon As New UserControl1
    Dim imageCon As imageUserControl
    Dim tableCon As New controlTable
    Dim rt As New RichTextBox
    Public formDes As New Form

    Friend WithEvents pnlHeader As HeaderUserControl
    Friend WithEvents pnlFooter As HeaderUserControl
    Dim addDate As Boolean = False
    Dim dateAdded As Boolean = False
    ''' <summary>
    ''' As New together with WithEvents creates these controls at construction and binds their
    ''' handlers at once.
    ''' </summary>
    Friend WithEvents cmbDateFormat As New System.Windows.Forms.ComboBox
    Friend WithEvents Calendar As New System.Windows.Forms.MonthCalendar
    Friend WithEvents DatePicker As New System.Windows.Forms.DateTimePicker
    Dim rowIndex As Integer
    Public chkHeader As Boolean = False
    Public chkFooter As Boolean = False
    Public setHeader As Boolean = False
    Public setFooter As Boolean = False
    ''' <summary>
    ''' These untyped ArrayLists hold Object, so items must be cast back to their real type when
    ''' read.
    ''' </summary>
    Public header As New ArrayList
    Public footer As New ArrayList
    ''' <summary>
    ''' currentControl starts as an empty Control rather than Nothing, so reading its members before
    ''' a real control is assigned does not throw.
    ''' </summary>
    Public currentControl As New Control

    'Text formating declarations
    Public dateFormat() As String = {"dd/MM/yyyy", "yyyy-MM-dd", "dd-MMM-yy", "dd.MM.yyyy", "MMM.dd,yyyy", "dd MMMM yyyy", "MMMM yy", "MMM-yy", "dd/MM/yyyy", "MMMM dd,yyyy", "dd/MM/yyyy", "dd/MM/yy"}
    ''' <summary>
    ''' Sizes are strings, so "12" must be converted to the number 12 before it can build a Font.
    ''' </summary>
    Public fontsize() As String = {"8", "9", "10", "11", "12", "14", "16", "18", "20", "22", "24", "26", "28", "36", "48", "72"}
    ''' <summary>
    ''' If one of these family names is not installed, the Font constructor falls back to a default
    ''' family rather than throwing.
    ''' </summary>
    Public fontstyl() As String = {"Arial", "Arial Black", "Arial Narrow", "Arial Unicode MS", "Baskerville Old Face", "Bauhaus 93", _
                               "Bell MT", "Berlin Sans FB", "Berlin Sans FB Demi", "Bernard MT Condensed", "Bodoni MT Poster Compressed", "Book Antiqua", "Bookman Old Style", "Britannic Bold", _
                               "Broadway", "Brush Script MT", "Calibri", "Californian FB", "Cambria", "Cambria Math", "Candara", "Centaur", "Century Gothic", "Chiller", "Colonna MT"}

    Dim addTable As Boolean = False
    Dim tableAdded As Boolean = False
    ''' <summary>
    ''' Counts start at zero and are kept for the life of the form.
    ''' </summary>
    Dim tableUserControlAddedCount As Integer = 0
    Public universalTUC As New tableUserControl
    Public designerContextMenuTxt As New ContextMenuStrip
    Public designerContextMenuImg As New ContextMenuStrip '(Text menu after right click and Image menu after right click)

    Public lstPanel As New ArrayList        '(List of text and image controls which is selected in designer)
    Public csvPath As String
    Public txtPage As New TextBox   '(Text box containing page number)
    Public HeaderHgt As New TextBox
    Public FooterHgt As New TextBox
    Dim xmlDoc As New XmlDocument
    Public dateTimeFormat As String
    Public imagepath As String
    Public tablesize As String
    Public headerHt As Integer
    Public footerHt As Integer
    'declaration (Textsize, page format)
    Public textsize As String
    Public pageFormat As String
    Dim lineCon As lineControl
    Dim conMenu As New ContextMenuStrip
    ''' <summary>
    ''' A 100-pixel distance scaled by these ratios gives 125 vertically and 112 horizontally when
    ''' multiplied, or 80 and about 89 when divided.
    ''' </summary>
    Dim hRatio As Double = 1.25
    Dim wRatio As Double = 1.12 'Calculations and placement of controls in designer area is a little different so this constant is used to calculate left and top after creating control in designer...
    ''' <summary>
    ''' These two flags start True, unlike the other Boolean flags here.
    ''' </summary>
    Public SetHeaderCon As Boolean = True
    Public SetFooterCon As Boolean = True
    Public FormatDate As String
    Public NoPicture As Boolean = False
    ''' <summary>
    ''' Image count starts at zero and stays private to this class.
    ''' </summary>
    Private imgCount As Integer = 0

End Class
