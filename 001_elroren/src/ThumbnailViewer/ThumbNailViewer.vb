' A ListView that shows a folder's images as thumbnails. LoadItems clears the list and its
' ImageList and puts a placeholder image at index 0. It then adds one item per file, each pointing
' at the placeholder, and hands the same file array to a background worker. The worker builds each
' thumbnail with GetThumbNail and passes it to SetThumbnail, which marshals to the UI thread,
' appends the image and repoints the matching item. Setting FolderName while CanLoad is true scans
' the folder and reloads. A new load cancels and waits out any running one, and OnLoadComplete
' fires when the worker ends.
Imports System.ComponentModel
Imports System.IO
Imports System.Drawing.Drawing2D

Imports System.Drawing.Imaging
Imports System.Windows.Forms

Namespace ThumbnailViewer

Public Partial Class ThumbnailViewer
    Inherits ListView
    Public Delegate Sub SetThumbnailDelegate(ByVal image As Image)

    Private myWorker As System.ComponentModel.BackgroundWorker = New System.ComponentModel.BackgroundWorker()
    Private _thumbNailSize As Integer = 50
    Private _thumbBorderColor As Color = Color.Transparent
    Private _canLoad As Boolean = False
    Private _folderName As String = Path.GetDirectoryName(Application.ExecutablePath)

    Public Sub New()
        InitializeComponent()
        Dim imageList As New ImageList
        ' The ImageList size is fixed here from the initial 50; changing ThumbNailSize later only
        ' affects the bitmaps GetThumbNail builds, which the ImageList still scales to this size.
        imageList.ImageSize = New Size(_thumbNailSize, _thumbNailSize)
        imageList.ColorDepth = ColorDepth.Depth32Bit
        imageList.TransparentColor = Color.White 'color that is used as transparent color
        Me.LargeImageList = imageList

        Me.components.Add(myWorker)
        myWorker.WorkerSupportsCancellation = True
        AddHandler myWorker.DoWork, AddressOf bwLoadImages_DoWork
        AddHandler myWorker.RunWorkerCompleted, AddressOf myWorker_RunWorkerCompleted

    End Sub

    ''' <summary>
    ''' gets or set the size of the thumbnail to be shown
    ''' </summary>
    Public Property ThumbNailSize() As Integer
        Get
            Return _thumbNailSize

        End Get
        Set(ByVal Value As Integer)
            _thumbNailSize = Value

        End Set
    End Property

    ''' <summary>
    ''' Set or gets the border color for the thumbnail
    ''' </summary>
    Public Property ThumbBorderColor() As Color
        Get
            Return _thumbBorderColor
        End Get
        Set(ByVal Value As Color)
            _thumbBorderColor = Value
        End Set
    End Property

    Public ReadOnly Property IsLoading() As Boolean
        Get
            ' Stays true while a cancelled run is still winding down, not only during normal
            ' loading.
            Return myWorker.IsBusy
        End Get
    End Property

    Public Property CanLoad() As Boolean
        Get
            Return _canLoad
        End Get
        Set(ByVal value As Boolean)
            _canLoad = value
        End Set
    End Property

    Public Property FolderName() As String
        Get
            Return _folderName
        End Get
        Set(ByVal value As String)
            If Not Directory.Exists(value) Then

            End If
            _folderName = value
            ' Set CanLoad before FolderName when a reload is wanted; otherwise the path is only
            ' stored and nothing is shown until LoadItems is called.
            If _canLoad = True Then ReLoadItems()
        End Set
    End Property

    Public Event OnLoadComplete As EventHandler
    Private Sub SetThumbnail(ByVal image As Image)
        ' Returns without adding anything while the control is being disposed, so late thumbnails
        ' from the worker are dropped.
        If Me.Disposing Then Exit Sub
        If InvokeRequired Then
            Dim setThumbnailDel As New SetThumbnailDelegate(AddressOf SetThumbnail)
            ' Invoke blocks the worker until the UI thread has added the image, so images arrive
            ' strictly in file order.
            Me.Invoke(setThumbnailDel, New Object() {image})
        Else
            LargeImageList.Images.Add(image)
            ' The placeholder occupies image 0, so image n belongs to item n-1: the first
            ' generated thumbnail gets index 1 and goes to item 0. This only lines up because
            ' LoadItems and the worker apply the same extension filter to the same array.
            Dim imageIndex As Integer = LargeImageList.Images.Count - 1
            Me.Items(imageIndex - 1).ImageIndex = imageIndex 'ubound is 0 based
        End If
    End Sub

    Private Sub myWorker_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        RaiseEvent OnLoadComplete(Me, New EventArgs)
    End Sub

    Public Function GetThumbNail(ByVal fileName As String) As System.Drawing.Image
        Return GetThumbNail(fileName, Me._thumbNailSize, Me._thumbNailSize, Me._thumbBorderColor)
    End Function

    ''' <summary>
    ''' Builds a thumbnail whose canvas has the requested shape, with the source scaled to fit and
    ''' centered. If the file cannot be opened, the error is logged and a blank bitmap of the
    ''' requested size is used instead.
    ''' </summary>
    Public Shared Function GetThumbNail(ByVal fileName As String, ByVal imgWidth As Integer, ByVal imgHeight As Integer, ByVal penColor As Color) As System.Drawing.Image
        Dim bm As Bitmap
        Try
            bm = New Bitmap(fileName)
        Catch ex As Exception
            elroren.util.controlManipulation.UpdateLogFile("", "", ex.ToString)
            bm = New Bitmap(imgWidth, imgHeight)


        End Try


        ' The canvas keeps the thumbnail's shape and is never smaller than the source. Large
        ' pictures are drawn at full size here and scaled by the ImageList when added.
        Dim scale As Double = Math.Max(1, Math.Max(bm.Width / imgWidth, bm.Height / imgHeight))
        imgWidth = imgWidth * scale
        imgHeight = imgHeight * scale
        Dim bmThumb As New Bitmap(imgWidth, imgHeight)
        Dim grThumb As Graphics = Graphics.FromImage(bmThumb)

        'Compute the width and height of the new image
        '----------------------------------------------
        Dim NewHeight As Int32 = imgHeight
        Dim NewWidth As Int32 = imgWidth
        If bm.Width > bm.Height Then
            ' Worked example with a requested size of 50x50 and a 400x200 source: the scale is 8,
            ' so the canvas is 400x400. NewHeight is 200/400*400 = 200 and NewWidth stays 400, so
            ' the image is drawn at px 0, py 100. A square source fills the whole canvas.
            NewHeight = CSng(bm.Height) / CSng(bm.Width) * NewWidth
        ElseIf bm.Width < bm.Height Then
            NewWidth = CSng(bm.Width) / CSng(bm.Height) * NewHeight
        End If


        ' Assigning to Integer rounds. For a 20x10 source on a 50x50 canvas, NewHeight is 25 and
        ' py is 12.5, which rounds to 12.
        Dim px As Integer = ((imgWidth / 2) - (NewWidth / 2))
        Dim py As Integer = ((imgHeight / 2) - (NewHeight / 2))

        grThumb.SmoothingMode = SmoothingMode.AntiAlias
        grThumb.DrawImage(bm, px, py, NewWidth, NewHeight)

        'Sets bitmap background color to transparent
        '-------------------------------------------
        bm.MakeTransparent(Color.Black)

        grThumb.Dispose()
        ' Disposing the source releases the file, which Bitmap(fileName) keeps open until then.
        ' The caller owns the returned bitmap.
        bm.Dispose()

        GetThumbNail = bmThumb
    End Function

    Private Sub AddDefaultThumb()
        ' The placeholder is a white square with a wheat outline at the ImageList size. It is
        ' added as image 0, which every item uses until its thumbnail arrives.
        Dim bm As New Bitmap(LargeImageList.ImageSize.Width, LargeImageList.ImageSize.Height, Imaging.PixelFormat.Format32bppRgb)
        Dim gr As Graphics = Graphics.FromImage(bm)
        Dim bshBackgroundBrush As Brush = New SolidBrush(Color.White)
        gr.FillRectangle(bshBackgroundBrush, New Rectangle(0, 0, bm.Width - 1, bm.Height - 1))

        Dim pen As New Pen(Color.Wheat, 1)
        gr.DrawRectangle(pen, 0, 0, bm.Width - 1, bm.Height - 1)
        LargeImageList.Images.Add(bm)
    End Sub


    Private Sub bwLoadImages_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        ' A run that is cancelled before it starts does nothing, and RunWorkerCompleted still
        ' raises OnLoadComplete.
        If myWorker.CancellationPending = True Then
        Else
            ' This is the same unfiltered array LoadItems received, so the extension check below
            ' must match the one used when the items were created.
            Dim fileList() As String = CType(e.Argument, String())
            For Each imgFile As String In fileList
                ' A reload cancels this run, so its thumbnails stop here.
                If myWorker.CancellationPending Then Exit For
                If Path.GetExtension(imgFile) <> ".jpg" Then
                    SetThumbnail(GetThumbNail(imgFile))
                End If
            Next

        End If

    End Sub

    Public Sub LoadItems(ByVal fileList() As String)
        If Not myWorker Is Nothing Then
            If myWorker.IsBusy Then
                myWorker.CancelAsync()
                ' The old run ends before its items are cleared; its pending thumbnails still
                ' reach its own items meanwhile.
                Do While myWorker.IsBusy
                    ' Pumping messages is required because the worker sits inside Invoke waiting
                    ' for the UI thread. A plain wait would deadlock.
                    Application.DoEvents()
                Loop
            End If
        End If
        Me.BeginUpdate()
        Me.Items.Clear()
        ' Clearing the images before AddDefaultThumb guarantees the placeholder lands at index 0.
        Me.LargeImageList.Images.Clear()
        Me.AddDefaultThumb()
        For Each imgFile As String In fileList
            If Path.GetExtension(imgFile) <> ".jpg" Then
                Dim lvitem As ListViewItem = Items.Add(Path.GetFileNameWithoutExtension(imgFile))
                lvitem.ImageIndex = 0
                ' The Tag holds only the base file name with an .xml extension. ThumbnailDialog
                ' appends it to FolderName to find files to delete.
                lvitem.Tag = Path.GetFileNameWithoutExtension(imgFile) + ".xml"
            End If

        Next
        Me.EndUpdate()

        If Not myWorker Is Nothing Then
            If Not myWorker.CancellationPending Then
                myWorker.RunWorkerAsync(fileList)
            End If

        End If
    End Sub

    Private Sub ReLoadItems()
        Dim imgExtensionList As String = "*.jpg;*.png;*.gif;*.bmp"
        Dim imgFilelist As New List(Of String)

        For Each extension As String In imgExtensionList.Split(";")
            ' GetFiles throws if the folder does not exist. Files from all four patterns are
            ' merged and then sorted, so the items appear in path order rather than grouped by
            ' extension.
            Dim filePaths() As String = Directory.GetFiles(_folderName, extension)
            imgFilelist.AddRange(filePaths)
        Next

        imgFilelist.Sort()
        Me.LoadItems(imgFilelist.ToArray())



    End Sub


End Class
End Namespace
