' A save dialog for the designer, plus the helpers that move a design between controls, XML,
' CSV-derived data and HTML. On load it fills the file name box from frm_mdides and frmDesigner
' state. The Write* methods append panels, picture boxes and grids to a caller-owned
' XmlTextWriter. get_headers and AddCellValues read that XML back to list mapped headers and
' restore grid cells. writeCSVXML turns the CSV at frmDesigner.csvPath into a data XML that
' DisplayGrid, assign_datavalue and get_mail later read, while GetCellHtml and the RichTextBox
' converters render table rows and text as HTML. Images travel as space-separated decimal byte
' text, through the inverse pair ByteArrayToString and StringToByteArray.
Imports System.IO
Imports System.Xml
Imports elroren.util
Imports elroren.util.controlManipulation
Public Class save_dialog
    ''' <summary>
    ''' Numbers the image files GetCellHtml writes. It lives as long as the dialog instance and is
    ''' not reset in this class, so names keep rising across calls.
    ''' </summary>
    Dim imgCount As Integer
    ''' <summary>
    ''' GDI block copy between two device contexts. CaptureControl and CopyGraphics call it, always
    ''' from origin (0,0) to origin (0,0).
    ''' </summary>
    Declare Function BitBlt Lib "gdi32" (ByVal hDestDC As IntPtr, ByVal x As Int32, _
                     ByVal y As Int32, ByVal nWidth As Int32, _
                     ByVal nHeight As Int32, ByVal hSrcDC As IntPtr, _
                     ByVal xSrc As Int32, ByVal ySrc As Int32, _
                     ByVal dwRop As Int32) As Int32
    ''' <summary>
    ''' Raster operation passed as dwRop so that source pixels are copied to the destination
    ''' unchanged.
    ''' </summary>
    Public Const SRCCOPY As Int32 = &HCC0020
    Dim hRatio As Double = 1.25
    Dim wRatio As Double = 1.12

    ''' <summary>
    ''' Picks the file name in priority order. An existing design path wins, then the designer's
    ''' title, then an empty editable box. Taking either of the first two makes the name read-only,
    ''' so a plain save keeps the current design name. Example: designPath "D:\designs\card.xml"
    ''' with saveAs False shows "card".
    ''' </summary>
    Private Sub save_dialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If frm_mdides.designPath <> "" And frm_mdides.saveAs = False Then
            txt_filename.Text = System.IO.Path.GetFileNameWithoutExtension(frm_mdides.designPath)
            txt_filename.ReadOnly = True
        Else
            ' Only reached when there is no design path or a save-as was requested. A titled but
            ' unsaved design reuses its title.
            If frmDesigner.Text <> "" And frm_mdides.saveAs = False Then
                txt_filename.Text = frmDesigner.Text
                txt_filename.ReadOnly = True
            Else
                txt_filename.Text = ""
                ' Clears the save-as request once it has been honoured, so the next plain save
                ' falls back to the fixed-name branches above.
                frm_mdides.saveAs = False
                txt_filename.ReadOnly = False
            End If
        End If
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Sets the Cancel result before closing, so a caller showing this modally sees Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#Region "Header Method"
    Public Sub load_headers()
        ' Part for headers list in dataset
        Dim h_list As ArrayList = get_headers()
        ' Cleared first so repeated calls do not stack entries. When get_headers fails and returns
        ' Nothing, the list is simply left empty.
        frmDesigner.lst_headers.Items.Clear()
        If Not h_list Is Nothing Then
            If h_list.Count > 0 Then
                Dim i As Integer
                For i = 0 To h_list.Count - 1
                    If Not h_list(i) Is Nothing Then
                        frmDesigner.lst_headers.Items.Add(h_list(i).ToString)
                    End If
                Next
            End If
        End If
    End Sub


    ''' <summary>
    ''' Collects mapping names from the saved design XML, in document order and with duplicates
    ''' kept. Each child of Design is a container whose children are the control elements. A
    ''' RichTextbox contributes its second child's text, and a Table contributes the mapp of every
    ''' Value cell that has one. Any failure (missing file, no Design root, a Table without Cell) is
    ''' logged and the function ends without a Return, so it gives Nothing.
    ''' </summary>
    Public Function get_headers() As ArrayList
        Dim header_list As New ArrayList
        Dim xmlDoc As New XmlDocument
        Try
            ' With no resolver, no external DTDs or entities are fetched while loading.
            xmlDoc.XmlResolver = Nothing
            ' The path is defaultDesignPath plus the designer's title plus ".xml", the same name
            ' and folder drawThumbnail uses for the PNG.
            xmlDoc.Load(defaultDesignPath + frmDesigner.Text + ".xml")
            ' SelectSingleNode gives Nothing when there is no Design root, and reading Name then
            ' throws into the catch. An existing root always has a non-empty Name.
            If xmlDoc.SelectSingleNode("/Design").Name <> "" Then
                Dim node As XmlNode
                For Each node In xmlDoc.SelectSingleNode("/Design").ChildNodes
                    Dim childnode As XmlNode
                    For Each childnode In node.ChildNodes
                        If childnode.Name = "RichTextbox" Then
                            ' A rich text box counts as a header only when its first two child
                            ' texts are equal and the first does not start with "txt" in any case.
                            ' Example: children "City" and "City" add "City", while "txtCity"
                            ' twice adds nothing.
                            If childnode.ChildNodes(0).InnerText = childnode.ChildNodes(1).InnerText And Not childnode.ChildNodes(0).InnerText.StartsWith("txt", StringComparison.CurrentCultureIgnoreCase) Then
                                header_list.Add(childnode.ChildNodes.Item(1).InnerText)
                            End If
                        End If
                        If childnode.Name = "Table" Then
                            Dim cellnode As XmlNode
                            ' Only the first Cell element of a table is read. If it is absent, the
                            ' next line throws and the whole list is lost.
                            cellnode = childnode.SelectSingleNode("Cell")
                            Dim ind As Integer
                            For ind = 0 To cellnode.ChildNodes.Count - 1
                                ' Image cells (Content) have no mapp attribute.
                                If cellnode.ChildNodes(ind).Name = "Value" AndAlso cellnode.ChildNodes(ind).Attributes("mapp").InnerText <> "" Then
                                    header_list.Add(cellnode.ChildNodes(ind).Attributes("mapp").InnerText)
                                End If
                            Next
                        End If
                    Next
                Next
            End If
            Return header_list
        Catch ex As Exception
            controlManipulation.UpdateLogFile("", "", ex.ToString)
        Finally
            xmlDoc = Nothing
        End Try


    End Function
#End Region

#Region "Draw Thumbnail"


    Public Sub draw_thumbnail(ByVal filename As String)

        Try
            ' Renders whatever panel frmDesigner currently shows. Errors, including those thrown
            ' before drawToThumbnail's own Try, end up logged here.
            drawToThumbnail(frmDesigner.currentPanel)
        Catch ex As Exception
            controlManipulation.UpdateLogFile("", "", ex.ToString)
        End Try
    End Sub

    'To export thumbnails
    Public Sub drawToThumbnail(ByVal panel As Control)
        ' Outside the Try, so a panel with zero width or height makes the Bitmap constructor throw
        ' ArgumentException up to the caller.
        Dim canvas As Bitmap = New Bitmap(panel.Width, panel.Height)
        Dim thumbNail As Image
        Try
            panel.DrawToBitmap(canvas, New Rectangle(0, 0, panel.Width, panel.Height))

            ' The thumbnail is half the template resource's size. Example: a 200x300 template
            ' gives 100x150; an odd 201 divides to 100.5, which converts to 100 under banker's
            ' rounding.
            thumbNail = canvas.GetThumbnailImage(My.Resources.template_portrait.Width / 2, My.Resources.template_portrait.Height / 2, Nothing, CType(-1L, IntPtr))
            ' Drawing goes onto a new Bitmap built from the template, so the overlay lands in this
            ' copy.
            Dim g_bitmap As New Bitmap(My.Resources.template_portrait)
            Dim picoverlay As Graphics = Drawing.Graphics.FromImage(g_bitmap)
            ' Placed at (5,15) and stretched 11 pixels wider and 8 taller than the thumbnail, e.g.
            ' 100x150 is drawn as 111x158.
            picoverlay.DrawImage(thumbNail, 5, 15, thumbNail.Width + 11, thumbNail.Height + 8)
            ' Released before saving so that all drawing is finished in the bitmap.
            picoverlay.Dispose()
            ' Named from the dialog's text box, not the designer title, so the PNG follows the
            ' name chosen here.
            g_bitmap.Save(defaultDesignPath + txt_filename.Text + ".png", System.Drawing.Imaging.ImageFormat.Png)

        Catch ex As Exception
            controlManipulation.UpdateLogFile("", "", ex.ToString)
        End Try
    End Sub
#End Region

#Region "Write Control To Xml"
    ''' <summary>
    ''' Late-bound on sender, with no Handles clause here. When a cell's text becomes empty, its Tag
    ''' is dropped, so WriteTable writes mapp="" for it and the cell stops counting as a mapped
    ''' header.
    ''' </summary>
    Private Sub tblout_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        If sender.rows(e.RowIndex).cells.item(e.ColumnIndex).value = "" Then
            sender.rows(e.RowIndex).cells.item(e.ColumnIndex).tag = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Restores a grid from a Cell element written by WriteTable. The grid must already have enough
    ''' rows and columns, because indexes come straight from the row and col attributes. An
    ''' out-of-range index throws into the catch, which stops at that node and leaves earlier cells
    ''' applied.
    ''' </summary>
    Public Sub AddCellValues(ByVal cellnode As XmlNode, ByVal ctrl As DataGridView)
        Try
            Dim value As XmlNode
            For Each value In cellnode.ChildNodes
                If value.Name = "Value" Then
                    Dim d_style As New DataGridViewCellStyle
                    ' An empty font attribute (WriteTable writes one when the cell had no own
                    ' font) leaves the cell's style untouched.
                    If value.Attributes("font").InnerText <> "" Then
                        ' Size and style are rounded with CInt, so a saved size "8.25" comes back
                        ' as 8 points and "9.75" as 10. Style is the numeric FontStyle flags, e.g.
                        ' "3" for bold plus italic.
                        d_style.Font = New Font(value.Attributes("font").InnerText, CInt(value.Attributes("size").InnerText), CInt(value.Attributes("style").InnerText), GraphicsUnit.Point)
                        ctrl.Rows(CInt(value.Attributes("row").InnerText)).Cells(CInt(value.Attributes("col").InnerText)).Style = d_style
                    End If
                    ' Row height is set from every node in the row, so the last node read for a
                    ' row decides its height.
                    ctrl.Rows(CInt(value.Attributes("row").InnerText)).Height = CInt(value.Attributes("height").InnerText)
                    ctrl.Rows(CInt(value.Attributes("row").InnerText)).Cells(CInt(value.Attributes("col").InnerText)).Value = value.InnerText
                    If value.Attributes("mapp").InnerText <> "" Then
                        ctrl.Rows(CInt(value.Attributes("row").InnerText)).Cells(CInt(value.Attributes("col").InnerText)).Tag = value.Attributes("mapp").InnerText
                    End If
                Else
                    ' The inner text is decimal byte values separated by spaces, as written by
                    ' ByteArrayToString. A malformed token throws FormatException into the catch.
                    Dim oMemoryStream As New MemoryStream(StringToByteArray(value.InnerText))
                    Dim cell As New DataGridViewImageCell
                    ' A copy, as GDI+ needs a bitmap's source stream open as long as the bitmap.
                    cell.Value = New Bitmap(New Bitmap(oMemoryStream))
                    cell.ImageLayout = DataGridViewImageCellLayout.Stretch
                    ctrl.Rows(CInt(value.Attributes("row").InnerText)).Height = CInt(value.Attributes("height").InnerText)
                    ' Width is per column, so an image cell resizes its whole column.
                    ctrl.Columns(CInt(value.Attributes("col").InnerText)).Width = CInt(value.Attributes("width").InnerText)
                    ' Replaces the existing cell object with the new image cell rather than
                    ' setting a value on it.
                    ctrl.Rows(CInt(value.Attributes("row").InnerText)).Cells(CInt(value.Attributes("col").InnerText)) = cell
                    oMemoryStream.Dispose()
                End If

            Next
        Catch ex As Exception
            controlManipulation.UpdateLogFile("", "", ex.ToString)
        End Try
        End Sub

    ''' <summary>
    ''' Writes a Panel element whose geometry comes from prCtr, while objCtr is only cast to Panel.
    ''' A non-Panel objCtr fails the cast before anything is written. Example: conID 4 gives
    ''' &lt;Panel id="4"&gt;&lt;Name&gt;pnl4&lt;/Name&gt;&lt;Text /&gt; followed by Top, Left,
    ''' Height, Width and BCKcolor.
    ''' </summary>
    Public Sub WritePanel(ByVal strw As XmlTextWriter, ByVal conID As Integer, ByVal prCtr As Control, ByVal objCtr As Control)
        ' Write the contents 

        Dim pnl As Panel = objCtr
        strw.WriteStartElement("Panel")
        strw.WriteStartAttribute("id")
        strw.WriteValue(conID)
        strw.WriteEndAttribute()
        strw.WriteStartElement("Name")
        strw.WriteValue("pnl" & conID)
        strw.WriteEndElement()
        strw.WriteStartElement("Text")
        strw.WriteValue("")
        strw.WriteEndElement()
        strw.WriteStartElement("Top")
        strw.WriteValue(prCtr.Top.ToString)
        strw.WriteEndElement()
        strw.WriteStartElement("Left")
        strw.WriteValue(prCtr.Left)
        strw.WriteEndElement()
        strw.WriteStartElement("Height")
        strw.WriteValue(prCtr.Height)
        strw.WriteEndElement()
        strw.WriteStartElement("Width")
        strw.WriteValue(prCtr.Width)
        strw.WriteEndElement()
        strw.WriteStartElement("BCKcolor")
        If prCtr.BackColor.ToString IsNot Nothing Then
            ' Color.Name is the colour's name for named colours and an eight-digit hex ARGB string
            ' otherwise.
            strw.WriteValue(prCtr.BackColor.Name)
        Else
            strw.WriteValue("")

        End If
        strw.WriteEndElement()
        strw.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Writes a PictureBox element. The content is objCtr painted into a bitmap, while Top, Left,
    ''' Height and Width come from prCtr. The picture is stored as BMP bytes rendered as decimal
    ''' text, so each byte becomes one to three digits plus a space.
    ''' </summary>
    Public Sub WriteImage(ByVal strw As XmlTextWriter, ByVal objCtr As Control, ByVal conID As Integer, ByVal prCtr As Control)
        ' Write the contents 
        Try
            strw.WriteStartElement("PictureBox")
            strw.WriteStartAttribute("id")
            strw.WriteValue(conID)
            strw.WriteEndAttribute()

            strw.WriteStartElement("Name")
            strw.WriteValue("Image" & conID)
            strw.WriteEndElement()
            Dim bounds As Rectangle
            Dim bmp As Bitmap
            bounds = New Rectangle(0, 0, objCtr.Width, objCtr.Height)
            bmp = New Bitmap(objCtr.Width, objCtr.Height)
            ' DrawToBitmap asks the control to paint itself, so covered or off-screen parts are
            ' still captured.
            objCtr.DrawToBitmap(bmp, bounds)
            Dim ms As MemoryStream = New MemoryStream
            bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim byteImage() As Byte = ms.ToArray()
            Dim strImg As String
            strImg = ByteArrayToString(byteImage)
            bmp.Dispose()
            ' File.Delete does nothing when the file is absent, so a missing data-folder bitmap
            ' for this id is not an error.
            File.Delete(defaultDataPath & conID & ".bmp")
            strw.WriteStartElement("Content")
            strw.WriteValue(strImg)
            strw.WriteEndElement()
            strw.WriteStartElement("Top")
            strw.WriteValue(prCtr.Top.ToString)
            strw.WriteEndElement()
            strw.WriteStartElement("Left")
            strw.WriteValue(prCtr.Left)
            strw.WriteEndElement()
            strw.WriteStartElement("Height")
            strw.WriteValue(prCtr.Height)
            strw.WriteEndElement()
            strw.WriteStartElement("Width")
            strw.WriteValue(prCtr.Width)
            strw.WriteEndElement()
            strw.WriteEndElement()
            bmp.Dispose()
            ms.Dispose()

        Catch ex As Exception
            ' The picture box is left unclosed, so the caller must not go on writing the file.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes a Table element in this order: id, name, Rows, Columns, grid font, then geometry from
    ''' prCtr, then one Cell element. Inside Cell, only cells whose Value is not Nothing appear, so
    ''' empty cells leave gaps that GetCellHtml fills with blank cells. Bitmap values become Content
    ''' elements holding JPEG bytes, and all other values become Value elements. Errors are
    ''' rethrown.
    ''' </summary>
    Public Sub WriteTable(ByVal strw As XmlTextWriter, ByVal objCtr As Control, ByVal conID As Integer, ByVal prCtr As Control)
        Try
            Dim grid As DataGridView = objCtr
            strw.WriteStartElement("Table")
            strw.WriteStartAttribute("id")
            strw.WriteValue(conID)
            strw.WriteEndAttribute()
            strw.WriteStartElement("Name")
            strw.WriteValue("Table" & conID)
            strw.WriteEndElement()
            strw.WriteStartElement("Rows")
            strw.WriteValue(grid.RowCount)
            strw.WriteEndElement()
            strw.WriteStartElement("Columns")
            strw.WriteValue(grid.ColumnCount)
            strw.WriteEndElement()

            strw.WriteStartElement("Font")
            strw.WriteValue(grid.Font.Name)
            strw.WriteEndElement()
            strw.WriteStartElement("Style")
            ' Written as the enum's name, e.g. "Bold, Italic". GetCellHtml maps this through
            ' GetFontValue, which only knows single names.
            strw.WriteValue(grid.Font.Style.ToString)
            strw.WriteEndElement()
            strw.WriteStartElement("Size")
            strw.WriteValue(grid.Font.Size.ToString)
            strw.WriteEndElement()
            strw.WriteStartElement("Top")
            strw.WriteValue(prCtr.Top.ToString)
            strw.WriteEndElement()
            strw.WriteStartElement("Left")
            strw.WriteValue(prCtr.Left)
            strw.WriteEndElement()
            strw.WriteStartElement("Height")
            strw.WriteValue(prCtr.Height)
            strw.WriteEndElement()
            strw.WriteStartElement("Width")
            strw.WriteValue(prCtr.Width)
            strw.WriteEndElement()
            strw.WriteStartElement("Cell")
            Dim rows As Integer
            Dim cols As Integer
            For rows = 0 To grid.RowCount - 1
                For cols = 0 To grid.ColumnCount - 1
                    If grid.Rows(rows).Cells(cols).Value IsNot Nothing Then
                        ' Image cells are recognised by the value's ToString, which for a Bitmap
                        ' is its type name.
                        If grid.Rows(rows).Cells(cols).Value.ToString = "System.Drawing.Bitmap" Then
                            Dim bmp As Bitmap
                            bmp = grid.Rows(rows).Cells(cols).Value
                            Dim ms As MemoryStream = New MemoryStream()
                            ' JPEG here, unlike the BMP used by WriteImage. The image reloaded by
                            ' AddCellValues is the lossy re-encoding.
                            bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
                            Dim byteImage() As Byte = ms.ToArray()
                            Dim strImg As String
                            strImg = ByteArrayToString(byteImage)
                            strw.WriteStartElement("Content")
                            strw.WriteAttributeString("row", rows)
                            strw.WriteAttributeString("col", cols)
                            strw.WriteAttributeString("height", grid.Rows(rows).Cells(cols).Size.Height)
                            strw.WriteAttributeString("width", grid.Rows(rows).Cells(cols).Size.Width)
                            strw.WriteValue(strImg)
                            strw.WriteEndElement()
                        Else

                            Dim mapp_val As String = ""
                            strw.WriteStartElement("Value")
                            strw.WriteAttributeString("row", rows)
                            strw.WriteAttributeString("col", cols)
                            If Not grid.Rows(rows).Cells(cols).Style.Font Is Nothing Then
                                strw.WriteAttributeString("font", grid.Rows(rows).Cells(cols).Style.Font.Name)
                                ' The FontStyle value converts to its number, e.g. "1" for Bold
                                ' and "3" for Bold plus Italic. This numeric form is what
                                ' AddCellValues and GetCellHtml expect.
                                strw.WriteAttributeString("style", grid.Rows(rows).Cells(cols).Style.Font.Style)
                                strw.WriteAttributeString("size", grid.Rows(rows).Cells(cols).Style.Font.Size)
                            Else
                                ' Empty strings mark "no own font". AddCellValues then keeps the
                                ' grid font, and GetCellHtml falls back to the table-level font.
                                strw.WriteAttributeString("font", "")
                                strw.WriteAttributeString("style", "")
                                strw.WriteAttributeString("size", "")
                            End If
                            strw.WriteAttributeString("height", grid.Rows(rows).Cells(cols).Size.Height)
                            strw.WriteAttributeString("width", grid.Rows(rows).Cells(cols).Size.Width)
                            If grid.Rows(rows).Cells(cols).Tag IsNot Nothing Then
                                mapp_val = grid.Rows(rows).Cells(cols).Tag
                            End If
                            ' Always written, empty when the cell has no Tag, because get_headers,
                            ' AddCellValues and GetCellHtml all read this attribute without a null
                            ' check.
                            strw.WriteAttributeString("mapp", mapp_val)
                            strw.WriteValue(grid.Rows(rows).Cells(cols).Value)
                            strw.WriteEndElement()
                        End If
                    End If
                Next
            Next
            ' Closes Cell, then Table. Both must run, or the next control would be nested inside
            ' this table.
            strw.WriteEndElement()
            strw.WriteEndElement()
        Catch ex As Exception
            ' The table is left unclosed, so the caller must not go on writing the file.
            Throw
        End Try
    End Sub

#End Region

#Region " Save in Data File "
    ''' <summary>
    ''' Converts the CSV at frmDesigner.csvPath into defaultDataPath\&lt;csv name&gt;.xml. The first
    ''' line gives element names and each later line becomes a Row with a zero-based id counting
    ''' data rows only. Example: header Name,"Age" and line Ann,30 give &lt;Row
    ''' id="0"&gt;&lt;Name&gt;Ann&lt;/Name&gt;&lt;Age&gt;30&lt;/Age&gt;&lt;/Row&gt;. Errors are
    ''' logged, and the reader is disposed in every case.
    ''' </summary>
    Public Sub writeCSVXML()
        Dim isHdr As Boolean
        Dim count As Integer = 0
        Dim line As String = String.Empty
        Dim fields As Array
        Dim headerFields As Array = Nothing
        fields = Nothing
        isHdr = False
        Dim strw As System.Xml.XmlTextWriter = Nothing
        Dim reader As System.IO.StreamReader = Nothing
        Try
            ' Encoding.Default is the system ANSI code page, so a CSV saved in another encoding is
            ' read through that code page.
            reader = New System.IO.StreamReader(frmDesigner.csvPath, System.Text.Encoding.Default)
            Dim xmlFileName As String
            xmlFileName = defaultDataPath + System.IO.Path.GetFileNameWithoutExtension(frmDesigner.csvPath) + ".xml"
            strw = New System.Xml.XmlTextWriter(xmlFileName, System.Text.Encoding.UTF8)
            strw.Formatting = Formatting.Indented
            strw.WriteProcessingInstruction("xml", "version='1.0' encoding='UTF-8'")
            strw.Close()
            Dim writer As New XmlTextWriter(xmlFileName, Nothing)
            writer.WriteStartDocument()
            ' The root is the file name, made a valid element name where it is not.
            writer.WriteStartElement(XmlConvert.EncodeLocalName(System.IO.Path.GetFileNameWithoutExtension(frmDesigner.csvPath)))

            ' The body runs before EndOfStream is tested. An empty file therefore gives a Nothing
            ' line, and splitting it throws into the catch.
            Do
                line = reader.ReadLine
                If Not isHdr Then
                    ' The header is split once and reused for every row; its quote characters are
                    ' stripped per field below.
                    headerFields = controlManipulation.splitCsvLine(line)
                    isHdr = True
                Else
                    writer.WriteStartElement("Row")
                    writer.WriteAttributeString("id", count)
                    ' Fields are split on commas outside quotes. A row with more fields than the
                    ' header makes GetValue throw into the catch; a row with fewer just omits
                    ' elements.
                    fields = controlManipulation.splitCsvLine(line)
                    Dim j As Integer
                    For j = 0 To fields.Length - 1
                        Dim xmlTag As String
                        xmlTag = headerFields.GetValue(j).ToString.Replace("""", "")
                        'Writes the name and inner text of the element.
                        writer.WriteElementString(xmlTag.Replace("""", ""), fields.GetValue(j))
                    Next
                    writer.WriteEndElement()
                    ' Counts only data rows, so the header line does not use up an id.
                    count = count + 1
                End If
            Loop While Not reader.EndOfStream
            ' Closes the root element, then the document. A CSV with only a header line gives an
            ' empty root.
            writer.WriteEndElement()
            writer.WriteEndDocument()
            writer.Close()
        Catch ex As Exception
            controlManipulation.UpdateLogFile("", "", ex.ToString)
        Finally
            If reader IsNot Nothing Then
                reader.Dispose()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Lists the column names of a data XML written by writeCSVXML into dgvCsvHeaders, one row per
    ''' column except the last, with the name in column 1. When the file yields no table, Tables(0)
    ''' throws, only the message is logged, and the grid stays reset but not made visible.
    ''' </summary>
    Public Sub DisplayGrid(ByVal fileName As String)
        Dim ds As New DataSet
        Try
            ' Rebuilds the two columns first, so repeated calls do not stack columns.
            CreateGrid()
            ds.ReadXml(defaultDataPath + fileName + ".xml")
            If ds.Tables(0).Rows.Count > 0 Then
                Dim i As Integer
                For i = 0 To ds.Tables(0).Columns.Count - 2
                    ' Rows are added one per column, in step, so row i receives column i's name.
                    frmDesigner.dgvCsvHeaders.Rows.Add()
                    frmDesigner.dgvCsvHeaders.Rows(i).Cells(1).Value = ds.Tables(0).Columns(i).ToString
                Next
            End If
            frmDesigner.dgvCsvHeaders.Visible = True
        Catch ex As Exception
            controlManipulation.UpdateLogFile("", "", ex.Message)
        Finally
            ds.Dispose()
        End Try
        
    End Sub

    ''' <summary>
    ''' Column 0 is a check box that stores 1 when ticked and 0 otherwise, and column 1 holds the
    ''' read-only header name.
    ''' </summary>
    Public Sub CreateGrid()
        Dim colText As New DataGridViewTextBoxColumn
        Dim chkbox As New DataGridViewCheckBoxColumn
        frmDesigner.dgvCsvHeaders.Columns.Clear()
        chkbox.FalseValue = 0
        chkbox.TrueValue = 1
        frmDesigner.dgvCsvHeaders.Columns.Add(chkbox)
        frmDesigner.dgvCsvHeaders.Columns.Add(colText)
        frmDesigner.dgvCsvHeaders.Columns(0).HeaderText = "Select"
        frmDesigner.dgvCsvHeaders.Columns(1).HeaderText = "Name"
        frmDesigner.dgvCsvHeaders.Columns(0).Width = 55
        frmDesigner.dgvCsvHeaders.Columns(1).ReadOnly = True

    End Sub
    ''' <summary>
    ''' Deletes every file directly inside the Temp folder under the application base directory;
    ''' subfolders are left as they are. A missing folder or a locked file throws into the catch,
    ''' which stops any remaining deletions.
    ''' </summary>
    Public Sub deleteTempFile()
        Dim arrFileInfo() As System.IO.FileInfo 'Make array of fileinfo
        Dim objFileInfo As System.IO.FileInfo 'Make instance of fileinfo
        Dim objDirInfo As System.IO.DirectoryInfo 'Make instance of directory info
        Dim i As Integer
        Try
            'clear the temp directory before creating the file
            objDirInfo = New System.IO.DirectoryInfo(System.AppDomain.CurrentDomain.BaseDirectory & "Temp")
            arrFileInfo = objDirInfo.GetFiles()
            For i = 0 To arrFileInfo.Length - 1
                objFileInfo = arrFileInfo.GetValue(i)
                File.Delete(objFileInfo.FullName)
            Next
            arrFileInfo = Nothing
            objDirInfo = Nothing
        Catch ex As Exception
            controlManipulation.UpdateLogFile("", "", ex.ToString)
        Finally
        End Try

    End Sub

#End Region

#Region " Load Html Function "

    ''' <summary>
    ''' Looks up one data value for a mapped cell. The text before the first underscore, trimmed,
    ''' names the column, and index picks the row. Example: "City_2" with index 0 reads column City
    ''' of the first row. An unknown column gives IndexOf -1, which throws; the error is logged and
    ''' Nothing returned, as it is when the DataSet has no tables.
    ''' </summary>
    Public Function assign_datavalue(ByVal ds As DataSet, ByVal name As String, ByVal index As Integer) As String
        Dim fld As Array
        Dim res As String
        Try
            fld = name.Split("_")
            If ds.Tables.Count > 0 Then
                res = Trim(fld.GetValue(0))
                res = ds.Tables(0).Rows(index)(ds.Tables(0).Columns.IndexOf(res))
                Return res
            End If
        Catch ex As Exception
            controlManipulation.UpdateLogFile("", "", ex.ToString)
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Builds the &lt;td&gt; cells of table row index from a Table node, using data row rowIndex
    ''' for mapped cells. For each column it takes the first Cell child whose row and col match. A
    ''' Value gives a font-wrapped text cell, a Content gives an image written to disk, and no match
    ''' gives an empty cell. On error it logs and returns Nothing.
    ''' </summary>
    Public Function GetCellHtml(ByVal ctrlNode As XmlNode, ByVal index As Integer, ByVal rowIndex As Integer, ByVal ds As DataSet) As String
        Try
            Dim isData As Boolean = False
            Dim k As Integer
            Dim recHt As String
            Dim recWd As String
            Dim hWritten As String = ""
            Dim cellnode As XmlNode
            cellnode = ctrlNode.SelectSingleNode("Cell")
            ' Columns is read as text and converted for the loop bound, e.g. "4" runs k from 0 to
            ' 3.
            For k = 0 To ctrlNode.SelectSingleNode("Columns").InnerText - 1
                Dim cellNodes As XmlNode
                For Each cellNodes In cellnode.ChildNodes
                    recHt = 0
                    recWd = 0
                    ' The row and col attribute texts are converted to numbers for these
                    ' comparisons.
                    If index = cellNodes.Attributes("row").InnerText And k = cellNodes.Attributes("col").InnerText Then
                        isData = True
                        If cellNodes.Name = "Value" Then
                            Dim mvalue As String = ""
                            Dim mfont As String
                            Dim mstyle As String
                            Dim msize As String
                            mfont = cellNodes.Attributes("font").InnerText
                            mstyle = cellNodes.Attributes("style").InnerText.Replace("""", "")
                            msize = cellNodes.Attributes("size").InnerText
                            If cellNodes.Attributes("mapp").InnerText <> "" Then
                                mvalue = assign_datavalue(ds, cellNodes.Attributes("mapp").InnerText, rowIndex)
                            Else
                                mvalue = cellNodes.InnerText
                            End If
                            ' The value "3" is Bold plus Italic. Like an empty style, it falls
                            ' back to the table-level font face and size; an empty style also
                            ' takes the table-level style.
                            If mstyle = "" Or mstyle = "3" Then
                                ' The HTML size is the point size divided by 4.5 and rounded, e.g.
                                ' 8.25 gives 2 and 12 gives 3. With an empty style, the table
                                ' style name goes through GetFontValue, so "Bold" renders bold,
                                ' while "Bold, Italic" maps to 0 and renders plain. Style "3"
                                ' reaches GetFontStyle's Else branch and renders bold italic.
                                hWritten = hWritten & "<td valign='middle' width='" & cellNodes.Attributes("width").InnerText & "' height='" & cellNodes.Attributes("height").InnerText & "'><font face='" & ctrlNode.SelectSingleNode("Font").InnerText & "' color='#000000' size='" & CInt(ctrlNode.SelectSingleNode("Size").InnerText / 4.5) & "'>" & GetFontStyle(IIf(mstyle = "", GetFontValue(ctrlNode.SelectSingleNode("Style").InnerText), mstyle), mvalue) & "</font></td>"
                            Else
                                ' Uses the cell's own font and size, e.g. size "14.25" divides to
                                ' 3.17 and rounds to 3.
                                hWritten = hWritten & "<td valign='middle' width='" & cellNodes.Attributes("width").InnerText & "' height='" & cellNodes.Attributes("height").InnerText & "'><font face='" & mfont & "' color='#000000' size='" & CInt(msize / 4.5) & "'>" & GetFontStyle(mstyle, mvalue) & "</font></td>"
                            End If
                        Else
                            recHt = cellNodes.Attributes("height").InnerText
                            recWd = cellNodes.Attributes("width").InnerText
                            Dim oMemoryStream As New MemoryStream(StringToByteArray(cellNodes.InnerText))
                            Dim bmpImg As New Bitmap(oMemoryStream)
                            Dim imgWritten As String
                            ' Each image gets its own file, e.g. test0.jpg and test1.jpg.
                            imgWritten = defaultDataPath + "test" & imgCount & ".jpg"
                            ' Written into defaultDataPath; the img tag below points at this local
                            ' file path.
                            bmpImg.Save(imgWritten)
                            imgCount = imgCount + 1
                            hWritten = hWritten & "<td valign='middle'><img src='" & imgWritten & "' width=" & recWd & " height=" & recHt & "></td>"
                        End If
                        ' Stops at the first matching node, so any later node with the same row
                        ' and col is ignored.
                        Exit For
                    End If
                Next
                If Not isData Then
                    ' An empty cell takes an even share of the table, e.g. Height 100 over 4 rows
                    ' gives 25, and Width 100 over 3 columns gives 33.3333333333333, written as
                    ' is.
                    recHt = CInt(ctrlNode.SelectSingleNode("Height").InnerText) / CInt(ctrlNode.SelectSingleNode("Rows").InnerText)
                    recWd = CInt(ctrlNode.SelectSingleNode("Width").InnerText) / CInt(ctrlNode.SelectSingleNode("Columns").InnerText)
                    hWritten = hWritten & "<td valign='middle' width='" & recWd & "' height='" & recHt & "'>&nbsp;</td>"
                End If
                ' Reset per column so each column is judged on its own match.
                isData = False
            Next
            Return hWritten
        Catch ex As Exception
            controlManipulation.UpdateLogFile("", "", ex.ToString)
        End Try

    End Function

    ''' <summary>
    ''' Renders a RichTextBox as nested HTML by selecting each character in turn and reading its
    ''' selection formatting. Character 0 opens colour, background, font and paragraph wrappers, and
    ''' each later change closes one span or paragraph and opens a replacement. The box's selection
    ''' is left on the last character.
    ''' </summary>
    Private Function GetHtml(ByVal _rtfSource As RichTextBox) As String
        Dim html As String = "<div>"
        Dim CurColor As Color = Color.Black
        Dim PrevBackColor As Color = Color.Black
        Dim PrevFont As Font = _rtfSource.Font
        Dim PrevAlignment As HorizontalAlignment = HorizontalAlignment.Left

        For ctr As Integer = 0 To _rtfSource.Text.Length - 1

            _rtfSource.Select(ctr, 1)
            If ctr = 0 Then
                html &= "<span style=""color:" & HtmlColorFromColor(_rtfSource.SelectionColor) & """>"
                CurColor = _rtfSource.SelectionColor
            ElseIf _rtfSource.SelectionColor <> CurColor Then
                html &= "</span>"
                html &= "<span style=""color:" & HtmlColorFromColor(_rtfSource.SelectionColor) & """>"
                CurColor = _rtfSource.SelectionColor
            End If
            If ctr = 0 Then
                html &= "<span style=""background-color:" & HtmlColorFromColor(_rtfSource.SelectionBackColor) & """>"
                PrevBackColor = _rtfSource.SelectionBackColor
            ElseIf _rtfSource.SelectionBackColor <> PrevBackColor Then
                html &= "</span>"
                html &= "<span style=""background-color:" & HtmlColorFromColor(_rtfSource.SelectionBackColor) & """>"
                PrevBackColor = _rtfSource.SelectionBackColor
            End If
            If ctr = 0 Then
                html &= "<span style=""font:" & Me.HtmlFontStyleFromFont(_rtfSource.SelectionFont) & """>"
                PrevFont = _rtfSource.SelectionFont
            ElseIf _rtfSource.SelectionFont.GetHashCode <> PrevFont.GetHashCode Then
                html &= "</span>"
                html &= "<span style=""font:" & Me.HtmlFontStyleFromFont(_rtfSource.SelectionFont) & """>"
                PrevFont = _rtfSource.SelectionFont
            End If
            If ctr = 0 Then
                html += "<p style=""text-align:" & _rtfSource.SelectionAlignment.ToString & """>"
                PrevAlignment = _rtfSource.SelectionAlignment
            ElseIf _rtfSource.SelectionAlignment <> PrevAlignment Then
                html += "</p>"
                html += "<p style=""text-align:" & _rtfSource.SelectionAlignment.ToString & """>"
                PrevAlignment = _rtfSource.SelectionAlignment
            End If

            ' Characters are appended as they are, and line feeds become <br /> only at the end.
            ' The added tags contain no line feeds, so only text is affected.
            html &= _rtfSource.Text.Substring(ctr, 1)
        Next

        html &= "</span>"
        html &= "</span>"
        html &= "</span>"
        html &= "</p>"
        html &= "</div>"
        ' The replace runs after the final closing tags are added.
        html = html.Replace(System.Convert.ToChar(10), "<br />")

        Return html
    End Function
    ''' <summary>
    ''' Named colours give their lower-case name, e.g. Color.Red gives "red". Others keep the last
    ''' six hex digits of the ARGB name, so "ff1a2b3c" becomes "#1a2b3c" and alpha is dropped.
    ''' </summary>
    Private Function HtmlColorFromColor(ByRef clr As Color) As String
        Dim tmpColor As String = ""
        If clr.IsNamedColor Then
            tmpColor = clr.Name.ToLower
            Return tmpColor
        End If
        tmpColor = clr.Name
        If tmpColor.Length > 6 Then tmpColor = tmpColor.Substring(tmpColor.Length - 6, 6)
        tmpColor = "#" & tmpColor
        Return tmpColor
    End Function
    ''' <summary>
    ''' Builds a CSS font shorthand of style, variant, weight, size/line-height and family. Example:
    ''' 10-point bold Arial gives "normal normal bold 10pt/normal Arial".
    ''' </summary>
    Private Function HtmlFontStyleFromFont(ByRef fnt As Font) As String
        Dim tmpStyle As String = ""
        If fnt.Italic Then
            tmpStyle &= "italic "
        Else
            tmpStyle &= "normal "
        End If
        tmpStyle &= "normal "
        If fnt.Bold Then
            tmpStyle &= "bold "
        Else
            tmpStyle &= "normal "
        End If
        tmpStyle &= fnt.SizeInPoints & "pt/normal "
        tmpStyle &= fnt.FontFamily.Name
        Return tmpStyle
    End Function

    ''' <summary>
    ''' Another RichTextBox-to-HTML converter that tracks colour, family, size, bold and italic
    ''' character by character. Empty text exits at once and returns Nothing. Afterwards the whole
    ''' text is left selected.
    ''' </summary>
    Public Function ConvertToHTML(ByVal Box As RichTextBox) As String
        If Box.Text.Length = 0 Then
            Exit Function
        End If
        Dim lngStart As Long
        Dim lngLen As Long
        Dim i As Integer
        Dim lngRTFBoldPlace As Integer
        Dim lngRTFParaPlace As Integer
        Dim arrParts() As String
        Dim shtFontSize As Short
        Dim strNewHTML As String
        Dim lastColor As String
        Dim lastBold As Boolean
        Dim lastItalics As Boolean
        Dim lastFontFamily As String
        lngStart = 0
        lngLen = Box.TextLength

        Box.Select(0, 1)
        strNewHTML = "<html>"
        lastColor = Box.SelectionColor.ToKnownColor.ToString
        lastBold = Box.SelectionFont.Bold
        lastItalics = Box.SelectionFont.Italic
        lastFontFamily = Box.SelectionFont.FontFamily.Name
        ' Stored as Short, so a Single size is rounded, e.g. 8.25 is written as 8pt.
        shtFontSize = Box.SelectionFont.Size
        strNewHTML = strNewHTML & "<span style=""font-family: " & lastFontFamily & "; font-size: " & shtFontSize & "pt; color: " & lastColor & """>"
        If lastBold Then
            strNewHTML = strNewHTML & "<b>"
        End If
        If lastItalics Then
            strNewHTML = strNewHTML & "<i>"
        End If
        strNewHTML = strNewHTML & Box.Text.Substring(0, 1)
        lngRTFBoldPlace = Box.Rtf.IndexOf("'B7")
        arrParts = Box.Rtf.Split("'")
        lngRTFParaPlace = Box.Rtf.IndexOf("\par")
        ' i is a 1-based position. Select and Substring use i - 1 and Mid uses i, so all three
        ' address the same character.
        For i = 2 To Box.Text.Length
            Box.Select(i - 1, 1)
            ' The <br> goes in before the line feed character itself is appended.
            If Box.Text.Substring(i - 1, 1) = Chr(10) Then
                strNewHTML = strNewHTML & "<br>"
            End If
            ' A change of colour, family or size closes the current span and opens one with the
            ' new values. Bold and italic are tracked separately with their own tags below.
            If Box.SelectionColor.ToKnownColor.ToString <> lastColor Or Box.SelectionFont.FontFamily.Name <> lastFontFamily _
            Or (Box.SelectionFont.Size <> shtFontSize) Then
                strNewHTML = strNewHTML & "</span>"
                strNewHTML = strNewHTML & "<span style=""font-family: " & Box.SelectionFont.FontFamily.Name & "; font-size: " & Box.SelectionFont.Size & "pt; color: " & Box.SelectionColor.ToKnownColor.ToString & """>"
            End If
            If Box.SelectionFont.Bold <> lastBold Then
                If Not Box.SelectionFont.Bold Then
                    strNewHTML = strNewHTML & "</b>"
                Else
                    strNewHTML = strNewHTML & "<b>"
                End If
            End If
            If Box.SelectionFont.Italic <> lastItalics Then
                If Not Box.SelectionFont.Italic Then
                    strNewHTML = strNewHTML & "</i>"
                Else
                    strNewHTML = strNewHTML & "<i>"
                End If
            End If
            strNewHTML = strNewHTML & Mid(Box.Text, i, 1)
            ' The values read at this character become the baseline for comparing the next one.
            lastColor = Box.SelectionColor.ToKnownColor.ToString
            lastBold = Box.SelectionFont.Bold
            lastItalics = Box.SelectionFont.Italic
            lastFontFamily = Box.SelectionFont.FontFamily.Name
            shtFontSize = Box.SelectionFont.Size
        Next i
        If lastBold Then
            strNewHTML = strNewHTML & ""
        End If
        If lastItalics Then
            strNewHTML = strNewHTML & ""
        End If
        strNewHTML = strNewHTML & "</span></html>"
        Box.Select(lngStart, lngLen)
        ConvertToHTML = strNewHTML
    End Function

    ''' <summary>
    ''' Maps a single style name to its FontStyle number. A combined name such as "Bold, Italic", or
    ''' any unknown text, matches no case, so the function returns 0, the same as Regular.
    ''' </summary>
    Public Function GetFontValue(ByVal fntStyle As String) As Integer
        Select Case fntStyle
            Case "Bold"
                Return FontStyle.Bold
            Case "Italic"
                Return FontStyle.Italic
            Case "Regular"
                Return FontStyle.Regular
            Case "Strikeout"
                Return FontStyle.Strikeout
            Case "Underline"
                Return FontStyle.Underline
        End Select
    End Function

    ''' <summary>
    ''' Wraps value in HTML tags for a numeric style text. The text is compared numerically against
    ''' the FontStyle values, so "1" gives &lt;b&gt;, "2" &lt;i&gt; and "4" &lt;u&gt;. "0" and "8"
    ''' return the value plain. Any other number, such as "3" for bold plus italic, takes the Else
    ''' branch and is wrapped in both bold and italic tags.
    ''' </summary>
    Public Function GetFontStyle(ByVal fntStyle As String, ByVal value As String) As String
        Dim ret As String = ""
        Select Case fntStyle
            Case FontStyle.Bold
                ret = "<b>" & value & "</b>"
            Case FontStyle.Italic
                ret = "<i>" & value & "</i>"
            Case FontStyle.Regular
                ret = value
            Case FontStyle.Strikeout
                ret = value
            Case FontStyle.Underline
                ret = "<u>" & value & "</u>"
            Case ""
                ret = value
            Case Else
                ret = "<b><i>" & value & "</b></i>"
        End Select
        Return ret
    End Function

#End Region

#Region "Miscellaneous"
    Public Function CheckOverwrite() As Boolean
        Dim result As String
        ' The button result is kept as the text of its enum number, and the comparison converts it
        ' back, so Yes still matches.
        result = MessageBox.Show("You want to overwrite this file", "Message", MessageBoxButtons.YesNo)
        If result = DialogResult.Yes Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns True for any non-empty name that passes the checks below, and also for an empty
    ''' string, which is not tested. A Nothing argument throws at Length; the outer catch logs it,
    ''' and the function ends without a Return, giving False.
    ''' </summary>
    Public Function ValidateFileName(ByVal str As String) As Boolean
        Try
            If str.Length > 0 Then
                Try
                    ' A name with invalid path characters makes FileInfo throw, and one with a path
                    ' separator would leave its folder; either shows the message and returns False.
                    ' No file is touched.
                    Dim sFileTest As New IO.FileInfo("c:\" & str)
                    If str.IndexOfAny("\/".ToCharArray) >= 0 Then Throw New ArgumentException(str)
                Catch ex As Exception
                    MsgBox("Enter a valid file name")
                    Return False
                End Try
            End If
            Return True
        Catch ex As Exception
            controlManipulation.UpdateLogFile("", "", ex.ToString)
        Finally
        End Try

    End Function

    ''' <summary>
    ''' Inverse of ByteArrayToString, e.g. "66 77 0" gives {66, 77, 0}. An empty string or a doubled
    ''' space produces an empty token and a FormatException. A token above 255 gives an
    ''' OverflowException. Callers catch both.
    ''' </summary>
    Public Function StringToByteArray(ByVal str As String) As Byte()
        Dim array As String() = str.Split(New Char() {" "c})
        Dim byteArr As Byte() = New Byte(array.Length - 1) {}
        For i As Integer = 0 To array.Length - 1
            byteArr(i) = Convert.ToByte(array(i))
        Next
        Return byteArr
    End Function
    ''' <summary>
    ''' Writes each byte in decimal with single spaces between and none at the end, e.g. {66, 77, 0}
    ''' gives "66 77 0". An empty array gives an empty string.
    ''' </summary>
    Public Function ByteArrayToString(ByVal b() As Byte) As String

        Dim objSB As New System.Text.StringBuilder
        For nCount As Integer = 0 To b.Length - 1

            If nCount <> b.Length - 1 Then

                objSB.Append(b(nCount) & " ")
            Else
                objSB.Append(b(nCount))

            End If

        Next

        Return objSB.ToString()

    End Function

    Public Function CaptureControl(ByVal c As Control) As Bitmap
        'Create a bitmap of the desired size
        CaptureControl = New Bitmap(c.Width, c.Height)

        'Create a graphics context from the bitmap
        Using g2 As System.Drawing.Graphics = c.CreateGraphics(), g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(CaptureControl)
            ' Each GetHdc is paired with a ReleaseHdc in its own Finally, in reverse order, so
            ' both handles are released even if BitBlt fails. Neither Graphics can be drawn on
            ' while its handle is held.
            Dim hdcSource As IntPtr = g2.GetHdc()
            Try
                Dim hdcDest As IntPtr = g.GetHdc()
                Try
                    'Capture the control in the bitmap
                    BitBlt(hdcDest, 0, 0, c.Width, c.Height, hdcSource, 0, 0, SRCCOPY)
                Finally
                    g.ReleaseHdc(hdcDest)
                End Try
            Finally
                g2.ReleaseHdc(hdcSource)
            End Try
        End Using
    End Function

    ''' <summary>
    ''' Copies a Width by Height block from the source origin to the destination origin. Both
    ''' Graphics are locked to their device contexts only for the duration of the copy.
    ''' </summary>
    Public Sub CopyGraphics(ByVal gSource As Drawing.Graphics, ByVal gDest As Drawing.Graphics, ByVal Width As Integer, ByVal Height As Integer)
        Dim hdcSource As IntPtr = gSource.GetHdc()
        Try
            Dim hdcDest As IntPtr = gDest.GetHdc()
            Try
                BitBlt(hdcDest, 0, 0, Width, Height, hdcSource, 0, 0, SRCCOPY)
            Finally
                gDest.ReleaseHdc(hdcDest)
            End Try
        Finally
            gSource.ReleaseHdc(hdcSource)
        End Try

    End Sub

    'Return email address
    Public Function get_mail(ByVal data_path As String, ByVal index As Integer) As String
        ' Returns the value in row index of the column whose name check_mailexist gives for the
        ' same file. The loop body runs at most once because of Exit For, so with zero columns
        ' nothing is read. Any error is logged, and res is returned as it stands, Nothing if it
        ' was never set.
        Dim ds As New DataSet
        Dim res As String
        Dim i As Integer
        Try
            ds.ReadXml(data_path)
            For i = 0 To ds.Tables(0).Columns.Count - 1
                res = ds.Tables(0).Rows(index)(ds.Tables(0).Columns.IndexOf(controlManipulation.check_mailexist(data_path)))
                Exit For
            Next
        Catch ex As Exception
            controlManipulation.UpdateLogFile("", "", ex.ToString)
        Finally
            ds.Dispose()
        End Try
        Return res
    End Function

#End Region


End Class
