''' <summary>
''' Shows the contacts of the current data file as a grid with a tick box per row and hands the
''' ticked e-mail addresses to frm_mdides.selectRecipientList. On load, CreateGrid builds the four
''' columns and fills them from the XML file named after frmOpenTemplate.csvPath. The Select All box
''' sets every tick, and OK copies the ticked addresses before closing. isCancel tells the caller
''' whether the dialog ended by Cancel.
''' </summary>
Public Class frm_select
    ''' <summary>
    ''' Set to False by OK and to True by Cancel; closing the window any other way leaves the last
    ''' value.
    ''' </summary>
    Public isCancel As Boolean = False
    Private Sub frm_select_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        chkSelectAll.Checked = False
        CreateGrid()
    End Sub

    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        ' Writes 1 or 0, the TrueValue and FalseValue set in CreateGrid, so btnok_Click reads each
        ' row as ticked or not.
        For i As Integer = 0 To dgvCSVData.Rows.Count - 1

            If chkSelectAll.Checked = True Then
                dgvCSVData.Rows(i).Cells(3).Value = 1
            Else
                dgvCSVData.Rows(i).Cells(3).Value = 0
            End If
        Next
    End Sub

    Private Sub btnok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnok.Click

        ' The shared list is cleared first, so each OK replaces the previous selection instead of
        ' adding to it.
        frm_mdides.selectRecipientList.Clear()
        isCancel = False
        ' Rows never ticked hold Nothing in column 3, which CBool turns into False.
        For i As Integer = 0 To dgvCSVData.Rows.Count - 1
            ' A box ticked by hand holds True on Mono (it ignores TrueValue), one ticked by All holds 1.
            If CBool(dgvCSVData.Rows(i).Cells(3).Value) Then
                frm_mdides.selectRecipientList.Add(dgvCSVData.Rows(i).Cells(2).Value.ToString)
            End If
        Next

        ' With nothing ticked the dialog stays open so the user can choose again, and isCancel
        ' remains False.
        If frm_mdides.selectRecipientList.Count = 0 Then

            MsgBox("Select atleast a recipient")

        Else
            ' Closing a dialog only hides it, so the instance can be shown again; Mono enables
            ' the main window again only on close. If All was ticked, clearing it unticks every
            ' row, but the list has already been copied.
            Close()
            chkSelectAll.Checked = False
        End If


    End Sub
    Private Sub btncancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncancel.Click
        isCancel = True
        Me.Close()
    End Sub

    Public Sub CreateGrid()
        Dim dsGroupCSV As New DataSet
        Dim txtColSrno As New DataGridViewTextBoxColumn
        Dim txtcolName As New DataGridViewTextBoxColumn
        Dim txtcolEmail As New DataGridViewTextBoxColumn
        Dim ckbcolSelect As New DataGridViewCheckBoxColumn
        Dim mailColumn As String
        Try
            ' Clearing the columns also removes existing rows, so a second call rebuilds the grid
            ' instead of adding columns twice.
            dgvCSVData.Columns.Clear()
            ' 0 and 1 are the values the Select All box writes and btnok_Click reads.
            ckbcolSelect.FalseValue = 0
            ckbcolSelect.TrueValue = 1

            dgvCSVData.Columns.Add(txtColSrno) 'Add sr no column

            dgvCSVData.Columns.Add(txtcolName)
            dgvCSVData.Columns.Add(txtcolEmail)
            dgvCSVData.Columns.Add(ckbcolSelect)

            dgvCSVData.Columns(0).HeaderText = "Sr No."
            dgvCSVData.Columns(1).HeaderText = "Name"
            dgvCSVData.Columns(2).HeaderText = "E-Mail"
            dgvCSVData.Columns(3).HeaderText = "Select"

            dgvCSVData.Columns(0).Width = 40
            dgvCSVData.Columns(3).Width = 42
            dgvCSVData.Columns(0).ReadOnly = True
            dgvCSVData.Columns(1).ReadOnly = True
            dgvCSVData.Columns(2).ReadOnly = True
            For col As Integer = 0 To dgvCSVData.Columns.Count - 1
                dgvCSVData.Columns(col).SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            ' The data file is defaultDataPath plus the CSV's name with .xml, so a csvPath ending
            ' in contacts.csv reads contacts.xml.
            dsGroupCSV.ReadXml(util.controlManipulation.defaultDataPath & System.IO.Path.GetFileNameWithoutExtension(frmOpenTemplate.csvPath) & ".xml")

            mailColumn = util.controlManipulation.check_mailexist(util.controlManipulation.defaultDataPath & System.IO.Path.GetFileNameWithoutExtension(frmOpenTemplate.csvPath) & ".xml")

            For cnt As Integer = 0 To dsGroupCSV.Tables(0).Rows.Count - 1
                dgvCSVData.Rows.Add()
                ' Sr No. counts from 1 and is for display only; OK reads the address in column 2,
                ' not this number.
                dgvCSVData.Rows(cnt).Cells(0).Value = cnt + 1
                dgvCSVData.Rows(cnt).Cells(1).Value = dsGroupCSV.Tables(0).Rows(cnt).Item("Name")
                ' mailColumn is used as the name of the column holding the address.
                dgvCSVData.Rows(cnt).Cells(2).Value = dsGroupCSV.Tables(0).Rows(cnt).Item(mailColumn)
            Next

            dsGroupCSV.Dispose()

        Catch ex As Exception
            ' On any error the message is logged and the grid keeps whatever rows were added
            ' before it.
            util.controlManipulation.UpdateLogFile("", "", ex.ToString)
        End Try
    End Sub
End Class
