Imports System.Drawing
Imports System.Xml
Imports elroren
Imports elroren.ThumbnailViewer

''' <summary>The designer's saved design (save_dialog) and the design thumbnails (ThumbnailViewer).</summary>
Public Class SaveDesignTests
    Inherits WithDesigner
    ''' <summary>
    ''' The program's default save_dialog instance; its helpers are called directly without showing
    ''' it.
    ''' </summary>
    Private ReadOnly sd As save_dialog = elroren.My.MyProject.Forms.save_dialog

    ''' <summary>A one-colour picture as a saved image cell holds it.</summary>
    Private Function CellImage(ByVal w As Integer, ByVal h As Integer, ByVal c As Color) As String
        Using bmp As New Bitmap(w, h), g As Graphics = Graphics.FromImage(bmp), ms As New MemoryStream
            g.Clear(c)
            ' JPEG is lossy, so reading these pictures back checks their colours with Near rather
            ' than exact equality.
            bmp.Save(ms, Imaging.ImageFormat.Jpeg)
            Return sd.ByteArrayToString(ms.ToArray())
        End Using
    End Function

    Private Function Table(ByVal cells As String) As XmlNode
        Dim doc As New XmlDocument
        ' One row of three columns in a 300-wide table; the cells passed in fill its Cell element.
        doc.LoadXml("<Design><Page><Table id='1'><Name>Table1</Name><Rows>1</Rows><Columns>3</Columns><Font>DejaVu Sans</Font><Style>Regular</Style><Size>9</Size>" &
                    "<Top>0</Top><Left>0</Left><Height>40</Height><Width>300</Width><Cell>" & cells & "</Cell></Table></Page></Design>")
        ' Returns the Table node; its OwnerDocument is the whole Design, which is what gets saved
        ' to file.
        Return doc.SelectSingleNode("//Table")
    End Function

    Private Shared Function Near(ByVal a As Color, ByVal b As Color) As Boolean
        ' Passes when the colour is mostly opaque and each channel lies within 59 of the other;
        ' red (255, 0, 0) read back as (250, 12, 4) counts as red.
        Return a.A > 200 AndAlso Math.Abs(CInt(a.R) - b.R) < 60 AndAlso Math.Abs(CInt(a.G) - b.G) < 60 AndAlso Math.Abs(CInt(a.B) - b.B) < 60
    End Function

    <Fact>
    Public Sub CheckingANameDeletesNoFile()
        ' The file that the check's "c:\" path names on this machine: file deletion here keeps the
        ' backslash, so it is a file of that name in the working folder.
        Dim name As String = "savetest-" & Path.GetRandomFileName()
        Dim target As String = New FileInfo("c:\" & name).FullName
        ' The file is created through the shell, so it exists under the backslashed name before
        ' the name check runs.
        Program.Output("touch", """" & target & """")
        Try
            Assert.Contains(target, Directory.GetFiles(Environment.CurrentDirectory))
            Assert.True(sd.ValidateFileName(name))
            ' The file is still there after ValidateFileName accepts the name.
            Assert.Contains(target, Directory.GetFiles(Environment.CurrentDirectory))
        Finally
            ' The backslashed name is removed through the shell, in the same way it was created.
            Program.Output("rm", "-f """ & target & """")
        End Try
    End Sub

    <Fact>
    Public Sub ATableRendersItsPlainCellsAndEachOfItsImages()
        ' A plain value in column 0, a red 10 by 20 picture in column 1 and a blue 30 by 10
        ' picture in column 2.
        Dim cells As String = "<Value row='0' col='0' font='' style='' size='' height='20' width='100' mapp=''>plain</Value>" &
                              "<Content row='0' col='1' height='20' width='10'>" & CellImage(10, 20, Color.Red) & "</Content>" &
                              "<Content row='0' col='2' height='10' width='30'>" & CellImage(30, 10, Color.Blue) & "</Content>"
        ' The DataSet is empty, since no cell here maps a data column.
        Dim html As String = sd.GetCellHtml(Table(cells), 0, 0, New DataSet)
        Assert.Contains("size='2'>plain</font>", html)
        ' The designer's own page HTML renders the plain cell the same way.
        Assert.Contains("size='2'>plain</font>", des.GetCellHtml(Table(cells.Substring(0, cells.IndexOf("<Content"))), 0))
        ' Each piece after "src='" is cut at its next quote, giving the written picture paths in
        ' document order.
        Dim srcs As List(Of String) = html.Split(New String() {"src='"}, StringSplitOptions.None).Skip(1).Select(Function(s) s.Substring(0, s.IndexOf("'"))).ToList()
        ' One file per image cell, and none for the plain cell.
        Assert.Equal(2, srcs.Count)
        Try
            ' Each file decodes to its cell's own size and colour, sampled at its centre.
            Using red As New Bitmap(srcs(0)), blue As New Bitmap(srcs(1))
                Assert.Equal(New Size(10, 20), red.Size)
                Assert.True(Near(red.GetPixel(5, 10), Color.Red))
                Assert.Equal(New Size(30, 10), blue.Size)
                Assert.True(Near(blue.GetPixel(15, 5), Color.Blue))
            End Using
        Finally
            ' GDI+ writes them under the names as given, backslash and all.
            Program.Output("rm", "-f """ & String.Join(""" """, srcs) & """")
        End Try
    End Sub

    <Fact>
    Public Sub TheDesignsDataTakesQuotedCommasAndAFileNameThatIsNoXmlName()
        ' A space and parentheses make the name no XML name; the Guid keeps runs from sharing a
        ' file.
        Dim csv As String = Path.Combine(Path.GetTempPath(), "data (1)_" & Guid.NewGuid().ToString("N") & ".csv")
        File.WriteAllLines(csv, {"Name,City", "Ann,""Paris, FR"""})
        des.csvPath = csv
        sd.writeCSVXML()
        Dim ds As New System.Data.DataSet
        ds.ReadXml(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Temp", Path.GetFileNameWithoutExtension(csv) & ".xml"))
        ' The quoted comma stays inside one field instead of splitting the city.
        Assert.Equal("Paris, FR", ds.Tables(0).Rows(0)("City"))
    End Sub

    <Fact>
    Public Sub ASavedTableLoadsIntoItsGridAndIsSavedAgain()
        ' Two cells with no new-row line, so the grid has exactly the cells that AddCellValues
        ' fills.
        Dim grid As New DataGridView With {.AllowUserToAddRows = False, .ColumnCount = 2, .RowCount = 1}
        ' The value cell is filled with its text, with its mapp stored as the cell's Tag; the
        ' image cell is decoded into a Bitmap.
        sd.AddCellValues(Table("<Value row='0' col='0' font='' style='' size='' height='20' width='100' mapp='Name'>Name</Value>" &
                               "<Content row='0' col='1' height='20' width='10'>" & CellImage(10, 20, Color.Red) & "</Content>").SelectSingleNode("Cell"), grid)
        Assert.Equal("Name", grid.Rows(0).Cells(0).Value)
        Assert.Equal("Name", grid.Rows(0).Cells(0).Tag)
        Assert.IsType(Of Bitmap)(grid.Rows(0).Cells(1).Value)

        Dim saved As New StringWriter
        Using writer As New XmlTextWriter(saved)
            ' Writes the grid back out as a Table element, to check that the value, its mapp and
            ' the picture survive the round trip.
            sd.WriteTable(writer, grid, 1, grid)
        End Using
        Dim doc As New XmlDocument
        doc.LoadXml(saved.ToString())
        Assert.Equal("Name", doc.SelectSingleNode("/Table/Cell/Value[@row='0'][@col='0'][@mapp='Name']").InnerText)
        ' The Content text is turned back into bytes with StringToByteArray and decoded as a
        ' picture.
        Using red As New Bitmap(New MemoryStream(sd.StringToByteArray(doc.SelectSingleNode("/Table/Cell/Content[@row='0'][@col='1']").InnerText)))
            Assert.True(Near(red.GetPixel(5, 10), Color.Red))
        End Using
    End Sub

    <Fact>
    Public Sub TheHeadersOfADesignWithAnImageCellAreListed()
        des.Text = "savetest-headers"
        ' The design file is named after des.Text under the default design folder, so load_headers
        ' finds it.
        Dim file As String = elroren.util.controlManipulation.defaultDesignPath & des.Text & ".xml"
        ' The image cell comes first, so the listing has to pass over it and still pick up the
        ' mapped value.
        Table("<Content row='0' col='0' height='20' width='10'>" & CellImage(10, 20, Color.Red) & "</Content>" &
              "<Value row='0' col='1' font='' style='' size='' height='20' width='100' mapp='Name'>Name</Value>").OwnerDocument.Save(file)
        Try
            sd.load_headers()
            ' Only the mapped value's header is listed; the image cell adds none.
            Assert.Equal(New Object() {"Name"}, des.lst_headers.Items.Cast(Of Object)().ToArray())
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub ReloadingWhileLoadingShowsEachPictureInItsOwnShape()
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim colors As Color() = {Color.Red, Color.Green, Color.Blue, Color.Yellow}
        ' The first picture is large and is repeated 400 times, so its folder is still loading
        ' when the second folder is asked for.
        Dim sizes As Size() = {New Size(1200, 1200), New Size(40, 40), New Size(200, 100), New Size(30, 30)}
        Dim files As New List(Of String)
        For i As Integer = 0 To 3
            files.Add(Path.Combine(folder, i & ".png"))
            Using bmp As New Bitmap(sizes(i).Width, sizes(i).Height), g As Graphics = Graphics.FromImage(bmp)
                g.Clear(colors(i))
                bmp.Save(files(i), Imaging.ImageFormat.Png)
            End Using
        Next
        Dim form As New Form
        Dim viewer As New ThumbnailViewer.ThumbnailViewer With {.Dock = DockStyle.Fill}
        form.Controls.Add(viewer)
        Try
            Ui.Drive(Sub() form.Show())
            ' A long first folder, then the second one while the first still loads: the reload
            ' waits for no more of the first folder's thumbnails than the one being made.
            viewer.LoadItems(Enumerable.Repeat(files(0), 400).ToArray())
            Dim reload As Stopwatch = Stopwatch.StartNew()
            viewer.LoadItems(files.Skip(1).ToArray())
            ' The reload has to return within two seconds instead of waiting for the first folder
            ' to finish.
            Assert.InRange(reload.ElapsedMilliseconds, 0, 2000)
            Ui.Drive(Sub()
                     End Sub, Function() Not viewer.IsLoading)
            Assert.Equal(3, viewer.Items.Count)
            ' The image list holds one entry besides the three new thumbnails, which sit at
            ' indices 1 to 3.
            Assert.Equal(4, viewer.LargeImageList.Images.Count)
            For i As Integer = 0 To 2
                Assert.Equal(i + 1, viewer.Items(i).ImageIndex)
                Using thumb As Bitmap = viewer.LargeImageList.Images(i + 1)
                    ' The centre pixel has to carry each picture's own colour.
                    Assert.True(Near(thumb.GetPixel(25, 25), colors(i + 1)), "item " & i)
                    ' The wide picture keeps its shape: nothing of it above and below.
                    If i = 1 Then Assert.False(Near(thumb.GetPixel(25, 3), Color.Blue))
                End Using
            Next
        Finally
            form.Close()
            ' The folder and its pictures are removed even when an assertion fails.
            Directory.Delete(folder, True)
        End Try
    End Sub
End Class
