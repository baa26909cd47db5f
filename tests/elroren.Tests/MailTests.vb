''' <summary>
''' Mail > Create/Edit Mail Template, Mail > Send Mails and Report > Mail Sending Report (JOBS.md
''' P7, P8, P12) through the main window's menus. Mails go to the local SMTP server that
''' stubs/services.sh starts, which keeps them in the Maildir $ELROREN_MAILDIR.
''' </summary>
Public Class MailTests
    ''' <summary>
    ''' The trailing slash lets the tests append a file name directly, as in mailDir &amp;
    ''' "Invoices.txt".
    ''' </summary>
    Private ReadOnly mailDir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Mail") & "/"

    ''' <summary>
    ''' SendMails sets both paths and ChooseFolderAndData reads them, so SendMails must run first,
    ''' including before a second ChooseFolderAndData in the same window.
    ''' </summary>
    Private pdfs, csv As String

    ''' <summary>Send Mails with a folder of ann.pdf, bob.pdf, cid.pdf and a CSV of these three chosen.</summary>
    Private Sub SendMails(ByVal steps As Action(Of elroren.frm_action), Optional ByVal before As String = "")
        ' Each call makes a new GUID-named temp folder, so no run sees another run's PDFs; the PDF
        ' folder inside it is named CDGPDF.
        pdfs = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "mailtests-" & Guid.NewGuid().ToString("N"), "CDGPDF")).FullName
        ' joann.pdf is always written, though Joann is in the CSV only when before adds her row.
        For Each who As String In {"ann", "bob", "cid", "joann"}
            File.WriteAllText(Path.Combine(pdfs, who & ".pdf"), "%PDF-1.4" & vbLf & "% " & who & vbLf & "%%EOF" & vbLf)
        Next
        ' The CSV sits beside the PDF folder, and its name holds a space and parentheses.
        csv = Path.Combine(Path.GetDirectoryName(pdfs), "People (1).csv")
        ' The before rows go ahead of Ann's row, so they take the first grid rows. Paris, FR is
        ' quoted because it holds a comma, and its mail body must show it whole.
        File.WriteAllText(csv, "Name,Email,City" & vbCrLf & before & "Ann,ann@localhost,""Paris, FR""" & vbCrLf & "Bob,bob@localhost,Rome" & vbCrLf & "Cid,cid@localhost,Oslo" & vbCrLf)
        Ui.InForm(Of elroren.frm_action)(Program.Start().SendMailsToolStripMenuItem,
                                      Sub(a)
                                          ' The folder and data are chosen before the caller's
                                          ' steps, so those steps always see imported rows.
                                          ChooseFolderAndData(a)
                                          steps(a)
                                      End Sub)
    End Sub

    Private Sub ChooseFolderAndData(ByVal a As elroren.frm_action)
        ' The paths are queued in the order of the clicks that follow: the PDF folder for
        ' btn_select, then the CSV for btn_import.
        Ui.Paths.Enqueue(pdfs)
        Ui.Paths.Enqueue(csv)
        a.btn_select.PerformClick()
        a.btn_import.PerformClick()
    End Sub

    ''' <summary>Ann and Bob ticked with their PDFs, the Invoice template chosen, sent from Eve.</summary>
    Private Sub SendBatch(ByVal a As elroren.frm_action, ByVal sender As String, Optional ByVal clicks As Integer = 1)
        ' Rows 0 and 1 are Ann and Bob only when no before rows exist; with Joann's row first they
        ' are Joann and Ann. Columns 0 and 2 are both set on each row.
        For Each row As Integer In {0, 1}
            a.dgvCSVData.Rows(row).Cells(0).Value = 1
            a.dgvCSVData.Rows(row).Cells(2).Value = 1
        Next
        a.cmbFileNames.SelectedItem = "Invoice"
        a.txtFromName.Text = "Eve"
        a.txtFrom.Text = sender
        a.txtSubject.Text = "Your invoice"
        ' Clearing lblStatus makes the wait below stop on this batch's finish message and not on
        ' one left by an earlier batch.
        a.lblStatus.Text = ""
        ' With clicks above 1, Mail is pressed again before the first send has finished.
        For click As Integer = 1 To clicks
            a.btnOK.PerformClick()
        Next
        ' The loop pumps messages with DoEvents for up to 30 seconds so the form can update
        ' lblStatus; if the deadline passes it returns quietly and leaves failure to the later
        ' asserts.
        Dim deadline As Date = Now.AddSeconds(30)
        While a.lblStatus.Text <> "Mail sending finished" AndAlso Now < deadline
            Application.DoEvents()
        End While
    End Sub

    Private Function Listed(ByVal t As elroren.frm_ManageMailTemplates) As String
        ' Sorting makes the result independent of the combo order, for example "Invoices,Note.v2".
        Return String.Join(",", t.cmbMailTemplates.Items.Cast(Of String)().OrderBy(Function(s) s))
    End Function

    <Fact>
    Public Sub TemplatesAreCreatedEditedRenamedAndDeleted()
        ' The text uses every placeholder, and the test later checks that the saved file holds it
        ' exactly.
        Dim text As String = "Dear $Name$, your $Month$ $Year$ invoice from $Sender$ for $City$."
        ' The folder is emptied first because the test expects Invoices.txt to be its only file
        ' afterwards, and other tests write Invoice.txt there.
        For Each old As String In Directory.GetFiles(mailDir)
            File.Delete(old)
        Next
        Dim seen As New List(Of String)
        ' Clearing first leaves exactly this test's six messages, in order, for the final assert.
        Ui.Messages.Clear()
        Ui.InForm(Of elroren.frm_ManageMailTemplates)(Program.Start().CreateEditMailTemplateToolStripMenuItem,
            Sub(t)
                t.txtNewTemplate.Text = "Invoice"
                t.cmdSave.PerformClick()
                seen.Add(Listed(t))
                t.cmbMailTemplates.SelectedItem = "Invoice"
                t.txtTemplateContent.Text = text
                t.cmdUpdateChanges.PerformClick()
                t.cmbMailTemplates.SelectedItem = "Invoice"
                ' cmdRename is clicked once before and once after the new name is typed, yet only
                ' one rename message is expected, so the first click renames nothing.
                t.cmdRename.PerformClick()
                t.txtRenameTemplate.Text = "Invoices"
                t.cmdRename.PerformClick()
                ' The dotted name shows .txt is added to the whole name, giving Note.v2.txt as in
                ' the expected message.
                t.txtNewTemplate.Text = "Note.v2"
                t.cmdSave.PerformClick()
                seen.Add(Listed(t))
                t.cmbMailTemplates.SelectedItem = "Note.v2"
                ' The delete confirmation is recorded as a message and the file is still removed.
                t.cmdDelete.PerformClick()
                seen.Add(Listed(t))
            End Sub)
        ' The list is snapshotted after the first save, after the second save, and after the
        ' delete.
        Assert.Equal({"Invoice", "Invoices,Note.v2", "Invoices"}, seen)
        ' After the rename, only the new name remains on disk, so the rename does not copy the
        ' file.
        Assert.Equal({mailDir & "Invoices.txt"}, Directory.GetFiles(mailDir))
        Assert.Equal(text, File.ReadAllText(mailDir & "Invoices.txt"))
        Assert.Equal({"New Template Named Invoice.txt  Successfully Created", "File Successfully Updated.............",
                      "File Successfully Renamed..........", "New Template Named Note.v2.txt  Successfully Created",
                      "Do you wants to Delete selected file!!!!!!!!!!!!!!!!!!!!", "File Successfully Deleted"}, Ui.Messages)
    End Sub

    <Fact>
    Public Sub SendMailsMailsTheTickedPeopleAndTheReportListsTheRun()
        ' The lone "$5." is not a placeholder and must reach each mail unchanged.
        File.WriteAllText(mailDir & "Invoice.txt", "Dear $Name$, your $Month$ $Year$ invoice from $Sender$ for $City$: $5.")
        ' Random eight-character senders let the X-MailFrom filter skip mails left in the shared
        ' Maildir by earlier runs.
        Dim senders As String() = {"eve", "eva"}.Select(Function(n) n & Guid.NewGuid().ToString("N").Substring(0, 8) & "@localhost").ToArray()
        Dim progress As New List(Of Integer)
        Ui.Messages.Clear()
        SendMails(Sub(a)
                      ' The progress each batch starts from, when its progress panel shows.
                      AddHandler a.pnlProcess.VisibleChanged, Sub() If a.pnlProcess.Visible Then progress.Add(a.pbar.Value)
                      SendBatch(a, senders(0))
                      ' A second batch from the same window, each field filled again.
                      ChooseFolderAndData(a)
                      ' Recording {0, 0} below shows the progress bar starts from zero again for
                      ' this second batch.
                      SendBatch(a, senders(1))
                  End Sub)
        Assert.Empty(Ui.Messages)
        Assert.Equal({0, 0}, progress)

        ' Maildir delivers new messages into its "new" subfolder; when ELROREN_MAILDIR is unset,
        ' the folder defaults to elroren-mail under HOME.
        Dim box As String = Path.Combine(If(Environment.GetEnvironmentVariable("ELROREN_MAILDIR"), Environment.GetEnvironmentVariable("HOME") & "/elroren-mail"), "new")
        For Each sender As String In senders
            Dim mails As String() = Directory.GetFiles(box).Select(Function(p) File.ReadAllText(p)).Where(Function(m) m.Contains("X-MailFrom: " & sender)).ToArray()
            ' Three mails per sender: one for Ann, one for Bob, and a report sent to the sender.
            Assert.Equal(3, mails.Length)
            For Each who As String() In {New String() {"Ann", "ann", "Paris, FR"}, New String() {"Bob", "bob", "Rome"}}
                Dim m As String = mails.Single(Function(s) s.Contains("X-RcptTo: " & who(1) & "@localhost"))
                Assert.Contains("Dear " & who(0) & ", your " & MonthName(Now.Month, True) & " " & Now.Year & " invoice from Eve for " & who(2) & ": $5.", m)
                Assert.Contains("filename=" & who(1) & ".pdf", m)
                ' Ann's file is 9 + 6 + 6 = 21 bytes, which base64 turns into 28 characters. That
                ' stays under the 76-character MIME line limit, so the encoding is unwrapped and a
                ' plain Contains finds it.
                Assert.Contains(Convert.ToBase64String(Text.Encoding.ASCII.GetBytes("%PDF-1.4" & vbLf & "% " & who(1) & vbLf & "%%EOF" & vbLf)), m)
            Next
            ' The report goes to the sender and lists both recipients in an HTML table, with Bob's
            ' row last before </tbody>.
            Assert.Matches("X-RcptTo: " & sender & "[\s\S]*Ann</td><td align='center'>ann@localhost[\s\S]*Bob</td><td align='center'>bob@localhost</td></tr>\s*</tbody>",
                           mails.Single(Function(s) s.Contains("Subject: ELROREN: Sent Mail Report for Invoice")))
        Next

        Dim shown As New List(Of String)
        Ui.InForm(Of elroren.frm_mailreport)(Program.Start().MailSendingReportToolStripMenuItem,
            Sub(r)
                ' The last report row is the most recent run, the second batch from Eve; its cells
                ' 1 and 2 give the sender name and the template.
                Dim run As DataGridViewRow = r.dgvReport.Rows(r.dgvReport.Rows.Count - 1)
                shown.Add(run.Cells(1).Value & " " & run.Cells(2).Value)
                ' Details opens frm_details modally: the running Drive hands it here.
                Ui.OnForm = Sub(d)
                                For Each row As DataGridViewRow In CType(d, elroren.frm_details).gridDetails.Rows
                                    shown.Add(row.Cells(0).Value & " " & row.Cells(1).Value)
                                Next
                                d.Close()
                            End Sub
                ' Column 5 of that row is the cell whose click opens the details.
                Ui.Fire(r, "dgvReport_CellContentClick", New DataGridViewCellEventArgs(5, run.Index))
            End Sub)
        Assert.Equal({"Eve Invoice", "ann ann@localhost", "bob bob@localhost"}, shown)
    End Sub

    <Fact>
    Public Sub SendMailsSendsEachPersonOneMailOfTheirOwnWhenMailIsClickedTwice()
        ' The template is only "Dear $Name$.", so the body check for Ann's mail below is exact.
        File.WriteAllText(mailDir & "Invoice.txt", "Dear $Name$.")
        Dim sender As String = "eve" & Guid.NewGuid().ToString("N").Substring(0, 8) & "@localhost"
        Ui.Messages.Clear()
        ' Joann's address ends in Ann's, and her row comes first.
        SendMails(Sub(a) SendBatch(a, sender, 2), "Joann,joann@localhost,Lyon" & vbCrLf)
        ' SendBatch stops waiting at the first finish message, so the pause gives any mail from
        ' the second click time to arrive before the box is read.
        Threading.Thread.Sleep(2000)
        Assert.Empty(Ui.Messages)
        Dim box As String = Path.Combine(If(Environment.GetEnvironmentVariable("ELROREN_MAILDIR"), Environment.GetEnvironmentVariable("HOME") & "/elroren-mail"), "new")
        Dim mails As String() = Directory.GetFiles(box).Select(Function(p) File.ReadAllText(p)).Where(Function(m) m.Contains("X-MailFrom: " & sender)).ToArray()
        ' Sorted, the expected addresses are Ann, the sender's report, then Joann, one of each. So
        ' the double click sent nothing twice, and Joann's address ending in Ann's gave no extra
        ' mail.
        Assert.Equal({"ann@localhost", sender, "joann@localhost"}, mails.Select(Function(m) Text.RegularExpressions.Regex.Match(m, "X-RcptTo: (\S+)").Groups(1).Value).OrderBy(Function(r) r))
        ' Ann's mail carries her own name, not Joann's.
        Assert.Contains("Dear Ann.", mails.Single(Function(m) m.Contains("X-RcptTo: ann@localhost")))
    End Sub

    <Fact>
    Public Sub SendMailsAsksForARecipientAndTheSenderName()
        Ui.Messages.Clear()
        SendMails(Sub(a)
                      ' The first click comes with no row ticked. The second comes with a row
                      ' ticked but From (Name) empty, which gives the two messages in that order.
                      a.btnOK.PerformClick()
                      a.dgvCSVData.Rows(0).Cells(0).Value = 1
                      a.btnOK.PerformClick()
                  End Sub)
        Assert.Equal({"Select atleast a recipient", "Please fill the From (Name) field"}, Ui.Messages)
    End Sub
End Class
