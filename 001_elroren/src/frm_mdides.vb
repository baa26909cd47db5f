' The application's main MDI window. Its menu and toolbox handlers open the designer, template,
' CSV, report and mail forms. Child forms go through MakeChild, which closes the active child and
' then shows the new one maximized. Designer actions work on the shared default frmDesigner
' instance. PDF generation takes the CSV path from frmOpenTemplate, recipients gathered while
' frm_select is shown, and an output folder, then runs frmOpenTemplate.MakePdf on a separate
' thread that clears the shared inputs when it finishes. The constructor checks the command line
' for an uninstall switch before Load picks the startup child based on registration.
#Region "Imports"
Imports System.Collections
Imports System.IO
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Diagnostics
Imports System.Data.OleDb
Imports System.Xml
Imports elroren.util
#End Region


Public Class frm_mdides

#Region "Global Variables"

    Public actForm As New Form
    Public designPath As String
    ''' <summary>
    ''' Source CSV for a PDF run. It is copied from frmOpenTemplate.csvPath when generation starts,
    ''' set by the CSV open menu before frm_createcsv is shown, and cleared by RunThread after
    ''' MakePdf returns.
    ''' </summary>
    Public csvPath As String
    ''' <summary>
    ''' Incremented each time ShowNewForm or MakeChild shows a child.
    ''' </summary>
    Private m_ChildFormNumber As Integer = 0
    Public saveAs As Boolean = False
    ''' <summary>
    ''' Recipients for the next PDF run. GeneratePDF stops if this list is still empty after
    ''' frm_select closes, and RunThread clears it once MakePdf returns.
    ''' </summary>
    Public selectRecipientList As New ArrayList

#End Region

#Region "Private Variables"

    Private img As Integer = 0
    Private linCon As New lineControl
    ''' <summary>
    ''' Output folder for the PDF run. It is set to empty when the folder dialog is cancelled, which
    ''' keeps the run from starting.
    ''' </summary>
    Private strDirpath As String = ""

    ''' <summary>
    ''' Its registered() result decides which startup path Load takes.
    ''' </summary>
    Private regFrm As New RegForm()

#End Region

    ''' <summary>
    ''' uninstall runs straight after InitializeComponent, so a launch with the uninstall switch
    ''' exits before Load can show any child.
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()
        Me.uninstall()
    End Sub

    ''' <summary>
    ''' Closing the default designer instance means a later reference yields a fresh designer.
    ''' Unlike MakeChild, this does not close the active child first.
    ''' </summary>
    Private Sub ShowNewForm(ByVal sender As Object, ByVal e As EventArgs) Handles NewToolStripMenuItem.Click
        frmDesigner.Close()
        frmDesigner.MdiParent = Me
        frmDesigner.BringToFront()
        frmDesigner.Show()
        frmDesigner.WindowState = FormWindowState.Maximized
        m_ChildFormNumber += 1
    End Sub

    ''' <summary>
    ''' Reuses the thumbnail browser in delete mode: the delete button is shown and OK is hidden, so
    ''' the dialog cannot also open a design.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteToolStripMenuItem.Click
        Dim dialog As New ThumbnailViewer.ThumbnailDialog()
        dialog.ThumbnailViewer1.CanLoad = True
        dialog.ThumbnailViewer1.FolderName = controlManipulation.defaultDesignPath
        dialog.btnDelete.Visible = True
        dialog.OK_Button.Visible = False
        dialog.ShowDialog()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitToolStripMenuItem.Click
        Application.Exit()
    End Sub

    Private Sub UndoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        deleteControl()
    End Sub

    ''' <summary>
    ''' Searches every page panel for frmDesigner.currentControl and removes it from the panel that
    ''' holds it. Empty slots in pagePanels are skipped.
    ''' </summary>
    Public Sub deleteControl()
        Dim con As Control = New Control
        For pageNo As Integer = 0 To frmDesigner.pagePanels.Count - 1
            If (frmDesigner.pagePanels(pageNo) IsNot Nothing) Then
                For Each con In CType(frmDesigner.pagePanels(pageNo), Panel).Controls
                    If (con.Equals(frmDesigner.currentControl)) Then
                        frmDesigner.pagePanels(pageNo).Controls.Remove(frmDesigner.currentControl)
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenToolStripMenuItem.Click
        Dim dialog As New ThumbnailViewer.ThumbnailDialog()
        dialog.ThumbnailViewer1.CanLoad = True
        dialog.ThumbnailViewer1.FolderName = controlManipulation.defaultDesignPath
        If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If dialog.ThumbnailViewer1.SelectedItems.Count > 0 Then
                ' The path is plain concatenation of the folder and the first selected item's Tag,
                ' so FolderName must already end with a separator; for example "D:\Designs\" &
                ' "a.xml".
                Dim filePath As String = dialog.ThumbnailViewer1.FolderName & dialog.ThumbnailViewer1.SelectedItems(0).Tag
                If filePath <> "" Then
                    ' The old designer is closed before designPath and the title are set. The
                    ' designer is then shown through MakeChild, and headers are loaded only after
                    ' it is visible.
                    frmDesigner.Close()
                    designPath = filePath
                    frmDesigner.Text = Path.GetFileNameWithoutExtension(filePath)
                    MakeChild(frmDesigner)
                    save_dialog.load_headers()
                End If
            End If
        End If
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveToolStripMenuItem.Click

    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveAsToolStripMenuItem.Click

    End Sub

#Region "MenuStrip2"

    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ContentsToolStripMenuItem.Click

    End Sub


#Region "some funcation"
    Private Sub IndexToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        MakeChild(frm_report)
    End Sub

    ''' <summary>
    ''' On shutdown, the temporary file is removed and frmOpenTemplate's processes are stopped
    ''' before the window closes.
    ''' </summary>
    Private Sub frm_mdides_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        save_dialog.deleteTempFile()
        frmOpenTemplate.KillProcesses()


    End Sub
    Private Sub frm_mdides_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load


        ' When unregistered, the template form is created as a local instance so it can be
        ' re-enabled through that reference once the modal registration dialog returns.
        If Not regFrm.registered() Then

            Dim templateForm As New frmOpenTemplate()
            MakeChild(templateForm)
            regFrm.ShowDialog(Me)
            ' Under Mono a modal dialog that is hidden rather than closed leaves its owner and the
            ' other open forms disabled.
            Me.Enabled = True
            templateForm.Enabled = True

        Else
            MakeChild(frmOpenTemplate)
        End If
    End Sub

#Region "csv menu"
    ''' <summary>
    ''' Any exception while choosing or opening the CSV is written to the log instead of being
    ''' shown.
    ''' </summary>
    Private Sub OpenToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenToolStripMenuItem1.Click
        Try
            Dim ofd As New OpenFileDialog
            ofd.Filter = "CSV Files (*.CSV,*.csv)|*.CSV;*.csv"
            ofd.InitialDirectory = "C:\"
            If (ofd.ShowDialog = Windows.Forms.DialogResult.OK) Then
                ' The default frm_createcsv instance is closed and a new instance is shown
                ' modally. csvPath is set first, before the new form opens.
                frm_createcsv.Close()
                csvPath = ofd.FileName
                Dim frmCreateCsv As New frm_createcsv
                frmCreateCsv.ShowDialog()

            End If
        Catch ex As Exception
            controlManipulation.UpdateLogFile("", "", ex.ToString)
        End Try

    End Sub

    Private Sub CreateToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CreateToolStripMenuItem.Click
        frm_createcsv.Close()
        Dim frmCreateCsv As New frm_createcsv
        frmCreateCsv.ShowDialog()
    End Sub

#End Region

#Region "Set  control properties"


    ''' <summary>
    ''' Each toolbox label adds its control to frmDesigner.currentPanel with fixed coordinate
    ''' arguments: text at 3,3, date at 3,50, and picture or table at 3,120.
    ''' </summary>
    Private Sub lblTextBox_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblTextBox.Click

        frmDesigner.addTextControl(frmDesigner.currentPanel, 3, 3)
    End Sub

    Private Sub lblImage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblImage.Click
        frmDesigner.addPictureControl(frmDesigner.currentPanel, 3, 120)
    End Sub

    Private Sub lblTable_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblTable.Click
        frmDesigner.addTableControl(frmDesigner.currentPanel, 3, 120)
    End Sub
    Private Sub lblDate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblDate.Click

        frmDesigner.addDateControl(frmDesigner.currentPanel, 3, 50)

    End Sub

    ''' <summary>
    ''' setHeader stays True after the first header is added, so later clicks add nothing. Footers
    ''' follow the same rule with setFooter.
    ''' </summary>
    Private Sub lblHeader_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblHeader.Click
        If Not (frmDesigner.setHeader) Then
            frmDesigner.addHeaderAndFooter("Header")
            frmDesigner.setHeader = True
        End If

    End Sub

    Private Sub lblFooter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblFooter.Click
        If Not (frmDesigner.setFooter) Then

            frmDesigner.addHeaderAndFooter("Footer")
            frmDesigner.setFooter = True
        End If

    End Sub

#End Region

#Region "Height"


    Private Sub AboutUsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AboutUsToolStripMenuItem.Click
        dlgAbout.Show()
    End Sub

    Private Sub PropertiesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        frmProperties.setResetProperties()

    End Sub

#End Region

#End Region

#Region "for MenuStrip2"


    Private Sub FileMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FileMenu.Click
        Dim myImage As Image
        ' Click shows the cdgoo_ image, and MouseLeave puts the elroren_ image back. Both files are
        ' read from the Image\Default folder under the application base directory.
        Dim imgPath As String = AppDomain.CurrentDomain.BaseDirectory & "Image\Default\cdgoo_38.jpg"
        ' The image is read from disk on every click, so a missing file makes Image.FromFile
        ' throw.
        myImage = Image.FromFile(imgPath)
        FileMenu.Image = myImage

    End Sub

    Private Sub PrintToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintToolStripMenuItem1.Click
        Dim frmPrint As New frmPrint
        frmPrint.ShowDialog()
    End Sub

    Private Sub MailToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MailToolStripMenuItem1.Click
    End Sub

    Private Sub PropertiesToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PropertiesToolStripMenuItem1.Click
        frmProperties.Show()
        frmProperties.setResetProperties()

    End Sub

    Private Sub FileMenu_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles FileMenu.MouseLeave
        Dim myImage As Image
        Dim imgPath As String = AppDomain.CurrentDomain.BaseDirectory & "Image\Default\elroren_38.jpg"
        myImage = Image.FromFile(imgPath)
        FileMenu.Image = myImage
    End Sub

#End Region

#Region "for MenuStrip3"
    ''' <summary>
    ''' Uses the same click and mouse-leave image swap as the File menu, with the 39 images.
    ''' </summary>
    Private Sub InsertToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InsertToolStripMenuItem.Click
        Dim myImage As Image
        Dim imgPath As String = AppDomain.CurrentDomain.BaseDirectory & "Image\Default\cdgoo_39.jpg"
        myImage = Image.FromFile(imgPath)
        InsertToolStripMenuItem.Image = myImage
    End Sub
    Private Sub InsertToolStripMenuItem_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles InsertToolStripMenuItem.MouseLeave
        Dim myImage As Image
        Dim imgPath As String = AppDomain.CurrentDomain.BaseDirectory & "Image\Default\elroren_39.jpg"
        myImage = Image.FromFile(imgPath)
        InsertToolStripMenuItem.Image = myImage
    End Sub

#End Region
#Region "make pdf"

    Public pdfThread As System.Threading.Thread
    ''' <summary>
    ''' Runs on the worker thread started by GeneratePDF. csvPath and the recipient list are cleared
    ''' after MakePdf, so each run needs fresh selections.
    ''' </summary>
    Public Sub RunThread()

        frmOpenTemplate.MakePdf(strDirpath, csvPath, selectRecipientList, suffix)
        csvPath = ""
        selectRecipientList.Clear()
        If (MsgBox("Do you want to open created file folder", MsgBoxStyle.YesNo) = MsgBoxResult.Yes) Then
            If (strDirpath.EndsWith("\")) Then
                ' Replace strips every backslash, not only the trailing one. For example, "D:\"
                ' becomes "D:" before the subfolder is appended.
                strDirpath = strDirpath.Replace("\", "")
            End If
            ' Opens the CDGPDF subfolder of the chosen output folder, where MakePdf writes the files.
            System.Diagnostics.Process.Start("explorer.exe", """" & strDirpath & "\CDGPDF""")
        End If


    End Sub
    ''' <summary>
    ''' Set to True when a PDF run starts.
    ''' </summary>
    Public isGenerateClick As Boolean = False
    Public suffix As String
    ''' <summary>
    ''' The run needs a CSV path, at least one recipient and an output folder. Missing any one of
    ''' them returns without starting a thread.
    ''' </summary>
    Private Sub GeneratePDFToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GeneratePDFToolStripMenuItem.Click

        Try
            ' A run still going holds the recipient list and paths, so no second run starts.
            If pdfThread IsNot Nothing AndAlso pdfThread.IsAlive Then Return

            ' The check uses the template form's CSV path, not this form's csvPath, because
            ' csvPath is only copied across once a folder is chosen.
            If (frmOpenTemplate.csvPath = "") Then
                MsgBox("Select Data First")

            Else


                ' frm_select is shown modally. Its isCancel flag and the recipient count are
                ' checked only after it closes.
                frm_select.ShowDialog()
                If (frm_select.isCancel) Then
                    Return
                End If
                If (selectRecipientList.Count = 0) Then
                    Return
                End If




                ' If the folder dialog is cancelled, the folder is cleared, so the check before
                ' starting the thread fails.
                If (FolderBrowser.ShowDialog = Windows.Forms.DialogResult.OK) Then
                    strDirpath = FolderBrowser.SelectedPath
                    csvPath = frmOpenTemplate.csvPath
                Else
                    strDirpath = ""
                End If
                ' The folder dialog is disposed after every use, whatever the result.
                FolderBrowser.Dispose()

                ' And evaluates both sides. Both strings must be non-empty for the thread to
                ' start.
                If ((csvPath <> "") And (strDirpath <> "")) Then
                    ' The PDF flag is set and the template form repainted before the thread
                    ' starts, so it redraws in generation mode first.
                    methodStore.isPdfGen = True
                    isGenerateClick = True
                    frmOpenTemplate.Refresh()
                    pdfThread = New System.Threading.Thread(AddressOf RunThread)

                    ' A foreground thread keeps the process alive until the run ends. The
                    ' apartment state is set to STA before Start, because it cannot be changed
                    ' once the thread is running.
                    pdfThread.IsBackground = False
                    pdfThread.SetApartmentState(System.Threading.ApartmentState.STA)
                    pdfThread.Start()
                End If

            End If

        Catch ex As Exception
            controlManipulation.UpdateLogFile("", "", ex.ToString)

        Finally
        End Try



    End Sub

#End Region
    ''' <summary>
    ''' Each page menu passes its position string, "Cover", "Before" or "After", to
    ''' dlgNewPage.addPage.
    ''' </summary>
    Private Sub CoverPageToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CoverPageToolStripMenuItem.Click
        dlgNewPage.addPage("Cover")
    End Sub
    Private Sub BeforeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BeforeToolStripMenuItem.Click

        dlgNewPage.addPage("Before")
    End Sub

    Private Sub AfterToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AfterToolStripMenuItem.Click

        dlgNewPage.addPage("After")
    End Sub

    Private Sub ExitToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitToolStripMenuItem1.Click
        Application.Exit()

    End Sub

    Private Sub FileReportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FileReportToolStripMenuItem.Click
        ' The file and mail report forms open modally, using their default instances.
        frm_filereport.ShowDialog()

    End Sub

    Private Sub MailSendingReportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MailSendingReportToolStripMenuItem.Click
        frm_mailreport.ShowDialog()
    End Sub


#End Region

    ''' <summary>
    ''' Closing the active child first keeps only one MDI child open at a time. Exceptions are
    ''' swallowed, so a failure after the close leaves no child showing.
    ''' </summary>
    Public Sub MakeChild(ByVal childForm As Form)
        Try
            If (Me.ActiveMdiChild IsNot Nothing) Then
                Me.ActiveMdiChild.Close()
            End If

            childForm.MdiParent = Me
            childForm.BringToFront()
            childForm.Show()
            childForm.WindowState = FormWindowState.Maximized
            m_ChildFormNumber += 1

        Catch ex As Exception
        End Try

    End Sub


    Public Sub uninstall()

        Try
            For Each arg As String In Environment.GetCommandLineArgs()
                ' Looks for an argument of the form "/u=value", comparing the key
                ' case-insensitively. For "/U=pkg.msi", it runs msiexec with "/x pkg.msi". If the
                ' argument is just "/u", index 1 throws, and the catch ends the scan.
                If (arg.Split("="c)(0).ToLower = "/u") Then
                    Dim uninstallFile As String = arg.Split("="c)(1)
                    Dim folder As String = Environment.GetFolderPath(Environment.SpecialFolder.System)
                    ' msiexec is taken from the Windows system folder, and the value is passed
                    ' unquoted after "/x".
                    Dim startInfo As ProcessStartInfo = New ProcessStartInfo(folder + "\msiexec.exe", "/x " + uninstallFile)

                    Process.Start(startInfo)

                    ' After uninstall starts, the form closes, the ELROREN registry entry is
                    ' deleted and the application exits. End then stops the process immediately,
                    ' so nothing after it in the constructor runs.
                    Me.Close()
                    WARegistry.DeleteRegistry("ELROREN")
                    Application.Exit()
                    End

                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    Private Sub SendMailsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendMailsToolStripMenuItem.Click

        ' The mail form fills its file-name list before it is shown modally.
        Dim frm_mail As New frm_action()
        frm_mail.fillCmbFileNames()
        frm_mail.ShowDialog()


    End Sub

    Private Sub CreateEditMailTemplateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateEditMailTemplateToolStripMenuItem.Click

        Dim mailTemplatesForm As New frm_ManageMailTemplates()
        mailTemplatesForm.ShowDialog()
    End Sub

    Private Sub GeneratePDFToolStripMenuItem_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GeneratePDFToolStripMenuItem.MouseDown
    End Sub
End Class
