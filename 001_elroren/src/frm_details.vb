''' <summary>
''' Dialog that lists the files of one document; the caller picks a grid layout and fills rows
''' before showing it.
''' </summary>
Public Class frm_details

    ' Defines frm_details Form Load process 
    Private Sub frm_details_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ' Function used to create grid for file 
    Public Sub CreateGrid()

        'Clears a datagridview
        gridDetails.Columns.Clear()

        'assigns datagridtextbox as grid
        Dim col1 As New DataGridViewTextBoxColumn() 'File column
        ' Clearing first leaves exactly one column however often this runs, so callers can fill
        ' rows from index zero.
        gridDetails.Columns.Add(col1)
        gridDetails.Columns(0).HeaderText = "File Name" 'Name the File Column
        ' Assign SortMode Not Sortable loop
        For i As Integer = 0 To gridDetails.Columns.Count - 1
            ' Rows keep the order in which the caller adds them.
            gridDetails.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    ' Function used to create grid for mailing
    Public Sub CreateMailGrid()

        'clears datagridview
        gridDetails.Columns.Clear()

        'Assign datagridtextbox as grid
        Dim fileNameCol As New DataGridViewTextBoxColumn() 'For the file name column
        Dim emailCol As New DataGridViewTextBoxColumn()  'For the email column
        gridDetails.Columns.Add(fileNameCol)
        gridDetails.Columns.Add(emailCol)
        gridDetails.Columns(0).HeaderText = "File Name" 'Name the first column as File Name
        gridDetails.Columns(1).HeaderText = "Email Address" 'Name the second column as Email Address
        ' Assign SortMode Not Sortable loop.
        For i As Integer = 0 To gridDetails.Columns.Count - 1
            gridDetails.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

End Class
