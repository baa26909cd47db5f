Option Explicit On 
Imports System
Imports System.Xml
Imports System.Data.OleDb
Imports System.Data
Public Class frmProperties

    ''' <summary>
    ''' Both folder paths end in a backslash, so file and folder names can be appended directly.
    ''' They resolve against the application base directory, not the current working directory.
    ''' </summary>
    Dim filePathProperties As String = System.AppDomain.CurrentDomain.BaseDirectory & "Properties\"
    Dim filePathImage As String = System.AppDomain.CurrentDomain.BaseDirectory & "Image\"
    Dim fileNameImage As String

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' When the default box is ticked and the prompt is confirmed, Default.xml is loaded into the
    ''' controls first, so writeCurrentXML copies the defaults into Current.xml. Answering No writes
    ''' nothing, yet frmDesigner still reloads its properties below. Any exception in this handler
    ''' is swallowed without a message.
    ''' </summary>
    Private Sub btnSaveProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveProperties.Click

        Try

            If chboxSetToDefaultSettings.Checked Then
                If MsgBox("Are you sure to change the Current Settings to Default", MsgBoxStyle.YesNo, "Confirm Move") = MsgBoxResult.Yes Then
                    Call displayGrid(filePathProperties & "Default.xml")
                    Call writeCurrentXML()
                    chboxSetToDefaultSettings.Checked = False
                End If
            Else
                Call writeCurrentXML()
            End If

            ' frmDesigner is refreshed after the file is written, so it reads the settings just
            ' saved. FormatDate is then copied from its dateTimeFormat.
            frmDesigner.LoadControlProperties()
            frmDesigner.FormatDate = frmDesigner.dateTimeFormat

        Catch ex As Exception

        End Try


    End Sub

    Private Sub btnResetToDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetToDefault.Click

        ' Reloads the controls from the saved Current.xml, which discards any edits made since the
        ' last save.
        Call displayGrid(filePathProperties & "Current.xml")

    End Sub


    Private Sub tbLogs_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbLogs.LostFocus

        Try
            ' CInt throws for text that is not a number, such as an empty box, and that lands in
            ' the same Catch as an out-of-range value. Only 1 to 99 passes. For example, "0" or
            ' "100" shows the message and returns focus to the box.
            If CInt(tbLogs.Text) > 0 And CInt(tbLogs.Text) < 100 Then

            Else
                Throw New Exception
            End If
        Catch ex As Exception
            MsgBox("Enter a 2 Digit Integer greater than 0 for Logs")
            tbLogs.Focus()
        End Try


    End Sub

    Private Sub tbTable1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTable1.LostFocus

        Try

            ' Accepts 1 to 9. This box and tbTable2 become the two parts of the TABLE value, so 3
            ' and 4 are saved as "3x4".
            If CInt(tbTable1.Text) > 0 And CInt(tbTable1.Text) < 10 Then
            Else
                Throw New Exception
            End If
        Catch ex As Exception
            MsgBox("Table dimensions have to be a number between 1 to 9")
            tbTable1.Focus()
        End Try


    End Sub

    Private Sub tbTable2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTable2.LostFocus

        Try
            If CInt(tbTable2.Text) > 0 And CInt(tbTable2.Text) < 10 Then
            Else
                Throw New Exception
            End If
        Catch ex As Exception
            MsgBox("Table dimensions have to be a number between 1 to 9")
            tbTable2.Focus()
        End Try

    End Sub


    Private Sub tbTextArea1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTextArea1.LostFocus

        Try
            ' Accepts 1 to 558 for the first part of TEXT_AREA, which is joined with tbTextArea2
            ' as "AxB" text.
            If CInt(tbTextArea1.Text) > 0 And CInt(tbTextArea1.Text) < 559 Then

            Else
                Throw New Exception
            End If
        Catch ex As Exception
            MsgBox("Text Area has to be greater than 0 and less than 559")
            tbTextArea1.Focus()
        End Try

    End Sub

    Private Sub tbTextArea2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTextArea2.LostFocus

        Try
            ' Accepts 1 to 389 for the second part of TEXT_AREA.
            If CInt(tbTextArea2.Text) > 0 And CInt(tbTextArea2.Text) < 390 Then

            Else
                Throw New Exception
            End If
        Catch ex As Exception
            MsgBox("Text Area has to be greater than 0 and less than 390")
            tbTextArea2.Focus()
        End Try


    End Sub

    Private Sub tbHeaderHeight_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbHeaderHeight.LostFocus

        Try
            ' The lower test is strictly greater than 10, so accepted values are 11 to 200, and an
            ' entry of 10 shows the message.
            If CInt(tbHeaderHeight.Text) > 10 And CInt(tbHeaderHeight.Text) < 201 Then
            Else
                Throw New Exception
            End If
        Catch ex As Exception
            MsgBox("Header should have a value between 10 and 200")
            tbHeaderHeight.Focus()
        End Try

    End Sub

    Private Sub tbFooterHeight_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbFooterHeight.LostFocus

        Try
            ' Same 11 to 200 range as the header height.
            If CInt(tbFooterHeight.Text) > 10 And CInt(tbFooterHeight.Text) < 201 Then

            Else
                Throw New Exception
            End If
        Catch ex As Exception
            MsgBox("Footer should have a value between 10 and 200")
            tbFooterHeight.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' The element order here fixes the column indexes that displayGrid reads, so adding or moving
    ''' an element means changing both methods.
    ''' </summary>
    Sub writeCurrentXML()

        Try


            Dim filePath As String = filePathProperties & "Current.xml"

            Dim objSWx As XmlTextWriter = New XmlTextWriter(filePath, System.Text.Encoding.UTF8)

            objSWx.Formatting = Formatting.Indented
            objSWx.WriteProcessingInstruction("xml", "version='1.0' encoding='UTF-8'")

            objSWx.Close()
            Dim sw As XmlTextWriter = New XmlTextWriter(filePath, Nothing)

            sw.WriteStartDocument()
            sw.WriteStartElement("Properties")

            sw.WriteStartElement("DATE_TIME")
            sw.WriteString(cmbDateTime.SelectedItem)

            sw.WriteEndElement()

            sw.WriteStartElement("SKIN")
            sw.WriteString(cmbSkin.SelectedItem)

            sw.WriteEndElement()

            sw.WriteStartElement("LOGS")
            sw.WriteString(tbLogs.Text)

            sw.WriteEndElement()

            sw.WriteStartElement("PAGE")
            sw.WriteString(cmbPage.SelectedItem)

            sw.WriteEndElement()

            sw.WriteStartElement("TABLE")
            ' The two table boxes are joined with "x", so 3 and 4 become "3x4", the form that
            ' displayGrid splits apart again.
            sw.WriteString(tbTable1.Text & "x" & tbTable2.Text)

            sw.WriteEndElement()

            sw.WriteStartElement("TEXT_AREA")
            sw.WriteString(tbTextArea1.Text & "x" & tbTextArea2.Text)

            sw.WriteEndElement()

            sw.WriteStartElement("HEADER_HEIGHT")
            sw.WriteString(tbHeaderHeight.Text)

            sw.WriteEndElement()

            sw.WriteStartElement("FOOTER_HEIGHT")
            sw.WriteString(tbFooterHeight.Text)

            sw.WriteEndElement()

            sw.WriteEndElement()
            sw.WriteEndDocument()
            sw.Close()
            ' Logs are trimmed after the file is closed, using the tbLogs value just saved. Any
            ' exception before this point skips both the trim and the saved message.
            checkLogsCount()
            MsgBox("The Settings have been saved")

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' ReadXml infers a table from the Properties element, and row 0 holds one column per child
    ''' element. Any failure after that is written to the log through UpdateLogFile. The DataSet is
    ''' disposed in the Finally either way.
    ''' </summary>
    Sub displayGrid(ByVal filePath As String)

        Dim ds As DataSet = New DataSet()
        Dim tableSize(1) As String
        Dim textAreaSize(1) As String

        Try
            Try
                ds.ReadXml(filePath)
                cmbDateTime.Items.Clear()
                cmbDateTime.Items.Add("dd/MM/yyyy")
                cmbDateTime.Items.Add("yyyy-MM-dd")
                cmbDateTime.Items.Add("dd-MMM-yy")
                cmbDateTime.Items.Add("dd.MM.yyyy")
                cmbDateTime.Items.Add("MMM.dd,yyyy")
                cmbDateTime.Items.Add("dd MMMM yyyy")
                cmbDateTime.Items.Add("MMMM yy")
                cmbDateTime.Items.Add("MMM-yy")
                cmbDateTime.Items.Add("dd/MM/yyyy hh:mm")
                cmbDateTime.Items.Add("MMMM dd,yyyy")
                cmbDateTime.Items.Add("dd/MM/yyyy hh:mm:ss")
                cmbDateTime.Items.Add("hh:mm:ss")
                cmbDateTime.Items.Add("hh:mm")
                cmbDateTime.Items.Add("dd/MM/yy")
                ' Columns are read by position, so index 0 to 7 must match the element order
                ' written in writeCurrentXML. FindStringExact returns the item whose whole text is
                ' the saved value. If none matches it returns -1, which leaves no selection.
                cmbDateTime.SelectedIndex = cmbDateTime.FindStringExact(ds.Tables(0).Rows(0).Item(0).ToString())

                Try

                    ' Each subfolder of Image\ is offered as a skin, named by the last segment of
                    ' its path, so ...\Image\Blue gives "Blue". This block has its own Catch, so a
                    ' missing Image folder leaves the skin list empty while the remaining fields
                    ' still load.
                    Dim dirs As String() = IO.Directory.GetDirectories(filePathImage)

                    cmbSkin.Items.Clear()

                    For i As Integer = 0 To dirs.Length - 1

                        Dim pathParts As String() = dirs(i).Split("\"c)
                        cmbSkin.Items.Add(pathParts(pathParts.Length - 1))
                    Next


                    cmbSkin.SelectedIndex = cmbSkin.FindStringExact(ds.Tables(0).Rows(0).Item(1).ToString())


                Catch ex As Exception

                End Try

                tbLogs.Text = ds.Tables(0).Rows(0).Item(2).ToString()

                cmbPage.Items.Clear()
                cmbPage.Items.Add("Page n of m")
                cmbPage.Items.Add("n of m")
                cmbPage.Items.Add("n/m")
                cmbPage.Items.Add("Page n")
                cmbPage.Items.Add("n")

                cmbPage.SelectedIndex = cmbPage.FindStringExact(ds.Tables(0).Rows(0).Item(3).ToString())

                ' TABLE and TEXT_AREA are stored as "AxB", for example "3x4". Without an "x",
                ' tableSize(1) throws and the outer Catch logs it. The fields after it are not loaded
                ' and Me.Show is not reached.
                tableSize = ds.Tables(0).Rows(0).Item(4).ToString.Split("x"c)
                tbTable1.Text = tableSize(0)
                tbTable2.Text = tableSize(1)
                textAreaSize = ds.Tables(0).Rows(0).Item(5).ToString.Split("x"c)
                tbTextArea1.Text = textAreaSize(0)
                tbTextArea2.Text = textAreaSize(1)
                tbHeaderHeight.Text = ds.Tables(0).Rows(0).Item(6).ToString()

                tbFooterHeight.Text = ds.Tables(0).Rows(0).Item(7).ToString()

                ' Also run here, so opening the form trims the Logs folder to the limit that was
                ' just loaded.
                checkLogsCount()

                ' The form is shown only after every field has loaded, and setResetProperties
                ' depends on this call to make the form visible.
                Me.Show()

            Catch ex As Exception
                Call util.controlManipulation.UpdateLogFile("", "", ex.Message)
            End Try

        Finally
            ds.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Public entry point that fills the controls from Current.xml and, through displayGrid, shows
    ''' the form.
    ''' </summary>
    Public Sub setResetProperties()
        Call displayGrid(filePathProperties & "Current.xml")
    End Sub

    ''' <summary>
    ''' Keeps at most the number of files given in tbLogs.Text in the Logs folder by deleting the
    ''' oldest ones. Non-numeric tbLogs text or a missing folder throws and is swallowed, so nothing
    ''' is deleted.
    ''' </summary>
    Sub checkLogsCount()
        Try
            ' Create an instance of a DirectoryInfo.

            Dim filePathLogs As String

            filePathLogs = System.AppDomain.CurrentDomain.BaseDirectory & "Logs\"

            Dim dir As New IO.DirectoryInfo(filePathLogs)
            ' Obtain a reference to each file in filePathLogs.
            Dim logFiles() As IO.FileInfo = dir.GetFiles()

            ' Sort the files from oldest to newest by last write time.

            Dim ix As Integer
            Dim ix2 As Integer
            Dim fiTemp As System.IO.FileInfo

            ' Comparing every pair and swapping when logFiles(ix) is older leaves the array in
            ' ascending LastWriteTime order.
            For ix = 0 To logFiles.Length - 1
                For ix2 = 0 To logFiles.Length - 1
                    If Not ix = ix2 Then
                        Dim diff As TimeSpan = logFiles(ix).LastWriteTime.Subtract(logFiles(ix2).LastWriteTime)
                        If CLng(diff.TotalMilliseconds) < 0 Then
                            fiTemp = logFiles(ix)
                            logFiles(ix) = logFiles(ix2)
                            logFiles(ix2) = fiTemp
                        End If
                    End If

                Next ix2
            Next ix

            ' After the sort, the oldest files sit at the start, so deleting indexes 0 through
            ' Length minus the limit minus 1 removes only the surplus. For example, 12 files with
            ' a limit of 10 deletes indexes 0 and 1 and leaves the 10 newest.
            If CInt(tbLogs.Text) < logFiles.Length Then

                For ix = 0 To logFiles.Length - CInt(tbLogs.Text) - 1
                    Dim fileDeleteLog As IO.FileInfo
                    fileDeleteLog = New IO.FileInfo(filePathLogs & "\" & logFiles(ix).Name)

                    fileDeleteLog.Delete()
                Next

                MsgBox("" & logFiles.Length - CInt(tbLogs.Text) & "Logs were deleted")

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmbDateTime_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDateTime.SelectedIndexChanged

    End Sub

    Private Sub tbTable1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbTable1.TextChanged

    End Sub

End Class
