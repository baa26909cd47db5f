''' <summary>
''' Progress window that frmOpenTemplate shows while MakePdf writes the files: the file being
''' written in lblFileName and the progress in pcpgbar.
''' </summary>
Public Class frmpgbar

End Class
