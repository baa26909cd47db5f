Imports Microsoft.Win32
Imports System.IO

Namespace util
Module controlManipulation
    Public frm_print As Boolean = False
    Public frm_mail As Boolean = False


    Private Declare Function GetWindowsDirectory Lib "kernel32.dll" Alias "GetWindowsDirectoryA" _
        (ByVal lpBuffer As String, ByVal nSize As Integer) As Integer

    'choose single recipient
    Public all_recipient As Boolean = False

    'identifies no of times cycles runs
    Public fileCount As Integer
    Private WithEvents Timer1 As Timer

    'default directory paths
    Public defaultDesignPath As String = System.AppDomain.CurrentDomain.BaseDirectory & "Design\"
    ''' <summary>
    ''' BaseDirectory ends with a separator, so these paths name subfolders of the application
    ''' folder.
    ''' </summary>
    Public defaultDataPath As String = System.AppDomain.CurrentDomain.BaseDirectory & "Temp\"
    Public defaultSettingPath As String = System.AppDomain.CurrentDomain.BaseDirectory & "DataFiles\"
    Public defaultLogPath As String = System.AppDomain.CurrentDomain.BaseDirectory & "Logs\"
    Public defaultPropPath As String = System.AppDomain.CurrentDomain.BaseDirectory & "Properties\"


    'toggles to exchange between child and mdi forms
    Public showMdi As Boolean = True

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disables itself on the first tick, so the timer fires once per enabling.
        Timer1.Enabled = False

    End Sub

    Private _formCount As Integer = 0
    Private currentKey As String
    Private ReadyState As Boolean = False

    Public exitMe As Boolean = True
    Private replaceChar As New SortedDictionary(Of Char, Char)

    'identifies if product is evaluated or expired
    Public productExpired As Boolean

    'give no of evaluation day
    Public evaluationDays As Integer = 15


    Public Function get_headers(ByVal template_path As String) As ArrayList

        Dim ds As New DataSet
        Dim header_Array As New ArrayList
        Dim xmldoc As New Xml.XmlDocument
        Dim sheet As String = ""
        Try
            ' A full path is loaded as it is, a bare file name from the Template folder.
            xmldoc.Load(If(Path.IsPathRooted(template_path), template_path, System.AppDomain.CurrentDomain.BaseDirectory & "Template\" & template_path))
            For Each node As Xml.XmlNode In xmldoc.DocumentElement.ChildNodes
                ' Each child of the template's root names one header.
                header_Array.Add(node.Name)
                ' fileCount is not reset here, so each call adds the template's child node count
                ' to the running total.
                fileCount = fileCount + 1
            Next
            ds.Dispose()
            xmldoc = Nothing
            Return header_Array
        Catch ex As Exception
            'logs error 
            UpdateLogFile("", "", ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Splits one CSV line into its fields: a field in double quotes may hold commas, and loses
    ''' its quotes. Values keep their spaces.
    ''' </summary>
    Public Function splitCsvLine(ByVal line As String) As String()
        Using parser As New FileIO.TextFieldParser(New StringReader(line))
            parser.SetDelimiters(",")
            parser.HasFieldsEnclosedInQuotes = True
            parser.TrimWhiteSpace = False
            Return If(parser.ReadFields(), New String() {""})
        End Using
    End Function

    ''' <summary>
    ''' checks headers mismatches between data file and template
    ''' </summary>
    ''' <param name="data_path">data file path</param>
    ''' <param name="template_path">template file path</param>
    ''' <returns>missing header list</returns>
    ''' <remarks></remarks>
    Public Function check_templateheaders(ByVal data_path As String, ByVal template_path As String) As String
        Dim datafile_header_array As New ArrayList
        Dim ds As New DataSet
        Dim missing_header_list As String = ""
        Dim found As Boolean = False

        'template header array
        Dim template_header_array As New ArrayList
        ' assigns template header
        template_header_array = get_headers(template_path)
        Try
            ds.ReadXml(data_path)
            'assigns datafile header 
            For i As Integer = 0 To ds.Tables(0).Columns.Count - 1
                datafile_header_array.Add(ds.Tables(0).Columns(i).ToString())
            Next
            'check one by one for missing cols
            For i As Integer = 0 To template_header_array.Count - 1
                found = False
                For j As Integer = 0 To datafile_header_array.Count - 1
                    If template_header_array(i) = datafile_header_array(j) Then
                        found = True
                        Exit For
                    End If
                Next
                If Not found Then
                    'if missing col not found then add
                    If missing_header_list = "" Then
                        ' Missing template headers are joined with commas, so template Name,
                        ' Email, Dept against data holding only Name gives "Email,Dept". An empty
                        ' result means every header is present, and a failure returns Nothing.
                        missing_header_list += template_header_array(i)
                    Else
                        missing_header_list += "," & template_header_array(i)
                    End If
                End If
            Next
            ds.Dispose()
            Return missing_header_list
        Catch ex As Exception
            'logs error
            UpdateLogFile("", "", ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' return mail column data
    ''' </summary>
    ''' <param name="data_path">requires file path</param>
    ''' <returns>mail value</returns>
    ''' <remarks></remarks>
    Public Function get_mail(ByVal data_path As String, ByVal index As Integer) As String
        Dim ds As New DataSet
        Dim mail_value As String = ""
        Try
            ds.ReadXml(data_path)
            'loops tb count
            For col As Integer = 0 To ds.Tables(0).Columns.Count - 1
                'matching col
                Dim mailParts As Array
                'assign 
                mailParts = ds.Tables(0).Rows(index)(ds.Tables(0).Columns.IndexOf(check_mailexist(data_path))).ToString().Split("@")
                ' The loop body runs only once: the value's text before its first "@" is returned.
                ' A value with no "@" comes back whole, and a table with no columns returns
                ' Nothing.
                get_mail = mailParts.GetValue(0)
                Exit Function
            Next
        Catch ex As Exception
            'logs error 
            UpdateLogFile("", "", ex.ToString)
        Finally
            ds.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' assign corresponding data of the field from datafile  in report
    ''' </summary>
    ''' <param name="ds">requires data in dataset</param>
    ''' <param name="name">requires field name</param>
    ''' <param name="index">requires index number</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function assign_datavalue(ByVal ds As DataSet, ByVal name As String, ByVal index As Integer) As String
        Try
            'splitting value
            Dim nameParts As Array = name.Split("_")
            Dim data_value As String
            If ds.Tables.Count > 0 Then
                ' The column name is the part of name before the first "_", so "Dept_1" reads
                ' column "Dept". A missing column or a null cell throws, which is logged and
                ' returns Nothing.
                data_value = Trim(nameParts.GetValue(0))
                'assign field value
                data_value = ds.Tables(0).Rows(index)(ds.Tables(0).Columns.IndexOf(data_value))
                Return data_value
            End If

        Catch ex As Exception
            'logs error 
            UpdateLogFile("", "", ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' check mail colum exist or not 
    ''' </summary>
    ''' <param name="data_path">requires file path</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function check_mailexist(ByVal data_path As String) As String
        Dim ds1 As DataSet
        Dim str_temp As String = ""
        Try
            ds1 = New DataSet
            ds1.ReadXml(data_path)


            For i As Integer = 0 To ds1.Tables(0).Columns.Count - 1
                ' Only the first data row is inspected, and the first column whose value contains
                ' "@" is taken as the mail column. If none matches, or a cell cannot convert to
                ' String, the result is Nothing.
                str_temp = ds1.Tables(0).Rows(0)(i)
                If str_temp.Contains("@") Then
                    str_temp = ds1.Tables(0).Columns(i).ToString()
                    Return str_temp
                End If
            Next
        Catch ex As Exception
            'logs error 
            UpdateLogFile("", "", ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' validates header text
    ''' </summary>
    ''' <param name="header_text">requires header text</param>
    ''' <returns>true hieds alphanumeric values if invalid returns false</returns>
    ''' <remarks></remarks>
    Public Function validateHeader(ByVal header_text As String) As Boolean
        Dim valid As Boolean = True

        If IsNumeric(header_text) Then
            valid = False
        End If
        If (header_text.StartsWith(" ")) Then
            valid = False
        End If

        ' Underscore is rejected because assign_datavalue splits field names on "_" and looks up
        ' only the first part as the column, so a header containing "_" could never be found. An
        ' empty string passes every test here and returns True. A Nothing value raises at
        ' StartsWith.
        If (header_text.Contains(",") Or header_text.Contains(";") Or header_text.Contains("%") Or header_text.Contains("&") Or header_text.Contains("#") _
           Or header_text.Contains("_") Or header_text.Contains("*") Or header_text.Contains("^") Or header_text.Contains("{") Or header_text.Contains("}") Or header_text.Contains("[") Or header_text.Contains("]") _
            Or header_text.Contains("?") Or header_text.Contains("<") Or header_text.Contains(">") Or header_text.Contains("$") Or header_text.Contains("+") Or header_text.Contains("=") Or header_text.Contains("\") _
             Or header_text.Contains("|") Or header_text.Contains("!") Or header_text.Contains("@") Or header_text.Contains(")") Or header_text.Contains("(")) Then
            valid = False
        End If
        Return valid
    End Function

    ''' <summary>
    ''' checks for headerexist or not
    ''' </summary>
    ''' <param name="HeaderArr">requires array index</param>
    ''' <param name="strheader">requires string </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function headerMissing(ByVal HeaderArr As ArrayList, ByVal strheader As String) As Boolean
        Dim missing As Boolean = True
        If HeaderArr.Count > 0 Then
            For i As Integer = 0 To HeaderArr.Count - 1
                If strheader = HeaderArr(i) Then
                    missing = False
                    Exit For
                End If
            Next
            Return missing
        Else
            Return missing
        End If


    End Function

#Region " Registry functions "
    ''' <summary>
    ''' Returns requested registry value.
    ''' </summary>
    ''' <param name="rKey">Registry key to be found.</param>
    ''' <param name="skey">Regsitry sbu key value</param>
    ''' <returns>Requested value.</returns>
    ''' <remarks></remarks>
    Public Function getKeyValue(ByVal rKey As String, ByVal skey As String) As String
        ' The key must already exist under HKEY_CURRENT_USER, because OpenSubKey returns Nothing
        ' otherwise. A missing value name returns Nothing.
        Dim rk As RegistryKey = Registry.CurrentUser.OpenSubKey(rKey, True)
        Return rk.GetValue(skey)
    End Function


    ''' <summary>
    ''' Returns whether file is locked (TRUE) or available (FALSE)
    ''' </summary>
    ''' <param name="strFullFileName">Full file name with path</param>
    ''' <returns>Returns whether file is locked (TRUE) or available (FALSE)</returns>
    ''' <remarks></remarks>
    Public Function FileIsLocked(ByVal strFullFileName As String) As Boolean
        Dim blnReturn As Boolean = False
        Try
            Dim fs As FileStream
            ' OpenOrCreate makes a missing path report False and leaves an empty file behind.
            ' FileShare.None makes any other open handle raise IOException, which is reported as
            ' locked. Other exception types are not caught here.
            fs = File.Open(strFullFileName, FileMode.OpenOrCreate, FileAccess.Read, FileShare.None)
            fs.Close()
        Catch ex As IOException
            'logs error 
            UpdateLogFile("", "", ex.ToString)
            blnReturn = True
        End Try
        Return blnReturn
    End Function
    ''' <summary>
    ''' Sets requested registry value.
    ''' </summary>
    ''' <param name="rKey">Registry key to be set.</param>
    ''' <param name="skey">Registry value name.</param>
    Public Sub setKeyValue(ByVal rKey As String, ByVal skey As String, ByVal value As String)
        ' OpenSubKey does not create the key, so the path must already exist before a value can be
        ' set.
        Dim rk As RegistryKey = Registry.CurrentUser.OpenSubKey(rKey, True)
        rk.SetValue(skey, value)
    End Sub
#End Region


    Public Sub CreateLogFile()
        Dim logfilename As String = Now.Date.ToString("dd") & Now.Date.ToString("MMM") & Now.Date.ToString("yyy") & ".txt"
        Dim svWriter As StreamWriter
        If Not System.IO.File.Exists(Application.StartupPath & "\Logs\" & logfilename) Then
            svWriter = New StreamWriter(Application.StartupPath & "\Logs\" & logfilename, True)
            svWriter.Close()
        End If
    End Sub

    ''' <summary>
    ''' Creates LogFile writes Action, Headline and Error Message into Log
    ''' </summary>
    ''' <param name="strAction">requires name</param>
    ''' <param name="strHeadLine">requires heading</param>
    ''' <param name="strMessage">requires message</param>
    ''' <remarks></remarks>
    Public Sub UpdateLogFile(ByVal strAction As String, ByVal strHeadLine As String, ByVal strMessage As String)

        ' One file per day, named from the two-digit day, abbreviated month name and year.
        ' CreateLogFile uses the same format, so both refer to the same file.
        Dim logfilename As String = Now.Date.ToString("dd") & Now.Date.ToString("MMM") & Now.Date.ToString("yyy") & ".txt"
        Dim svWriter As StreamWriter
        ' Appends to the file and creates it if it is missing. The Logs folder must exist, and
        ' nothing here catches a write failure, so it reaches the caller.
        svWriter = New StreamWriter(Application.StartupPath & "\Logs\" & logfilename, True)

        ' Empty parts are skipped. The callers in this module pass only a message, which is
        ' written after one blank line.
        If strAction <> "" Then
            svWriter.WriteLine()
            svWriter.WriteLine()
            svWriter.WriteLine(strAction)
        End If

        If strHeadLine <> "" Then
            svWriter.WriteLine(strHeadLine)
            svWriter.WriteLine()
        End If

        If strMessage <> "" Then
            svWriter.WriteLine()
            svWriter.WriteLine(strMessage)
        End If

        svWriter.Close()
    End Sub
    ''' <summary>
    ''' checks whether the value is in the selected recipient list
    ''' </summary>
    ''' <param name="str">value to look for</param>
    ''' <returns>true if found</returns>
    Public Function IsMatched(ByVal str As String) As Boolean
        Dim result As Boolean
        ' Compares each entry's ToString exactly. An empty list gives False.
        For i As Integer = 0 To frm_mdides.selectRecipientList.Count - 1
            If frm_mdides.selectRecipientList(i).ToString = str Then
                result = True
                Exit For
            End If
        Next
        Return result
    End Function

    Public Sub send_mail(ByVal name As String, ByVal empid As String, ByVal mail As String, ByVal document_name As String, ByVal subject As String, ByVal content As String)
        Dim file_name As String = ""
        Dim ds_settings As DataSet = frm_settings.readXml

        Try
            Dim dir As New DirectoryInfo(System.AppDomain.CurrentDomain.BaseDirectory & "CDGPDF")
            Dim subfiles As Array = dir.GetFiles
            ' The sender address in settings row 0, column 0 also supplies the SMTP host: the text
            ' after the first "@" becomes the host name. A sender without "@" makes GetValue(1)
            ' throw, which is logged, and no mail is sent.
            Dim senderParts As Array = ds_settings.Tables(0).Rows(0)(0).ToString().Split("@")
            Dim attachment_filepath As String
            Dim client As New Net.Mail.SmtpClient(senderParts.GetValue(1))
            Dim message As New Net.Mail.MailMessage(ds_settings.Tables(0).Rows(0)(0).ToString(), mail, subject, content)
            message.Priority = Net.Mail.MailPriority.High
            ' The attachment must already exist as CDGPDF\<mail>.pdf, using the full address
            ' passed in. If the file is missing, the exception is logged and nothing is sent or
            ' reported.
            attachment_filepath = System.AppDomain.CurrentDomain.BaseDirectory & "CDGPDF\" & mail & ".pdf"
            Dim attachment As Net.Mail.Attachment = New Net.Mail.Attachment(attachment_filepath)
            message.Attachments.Add(attachment)
            client.Send(message)

            file_name = ""

            ' Runs only after Send returns, so report.xml lists only mails that were handed to the
            ' server.
            write_report(name, empid, document_name)
        Catch ex As Exception
            'logs error 
            UpdateLogFile("", "", ex.ToString)
        End Try

    End Sub


    Public Sub RunExecutable(ByVal name As String, ByVal empid As String, ByVal mail As String)
        Try
            Dim dir As New DirectoryInfo(System.AppDomain.CurrentDomain.BaseDirectory & "CDGPDF")
            Dim subfiles As Array = dir.GetFiles

            Dim Process1 As New Process

            Process1.StartInfo.FileName = "AcroRd32.exe"
            Process1.StartInfo.CreateNoWindow = True
            ' The Print verb goes through the shell, so the program registered for .pdf printing
            ' does the work.
            Process1.StartInfo.Verb = "Print"
            Process1.StartInfo.FileName = dir.FullName + "\" & mail & ".pdf"
            Process1.Start()
            Process1.CloseMainWindow()
            ' Waits at most ten seconds and then continues whether or not printing finished.
            Process1.WaitForExit(10000)

        Catch ex As Exception
            'logs error 
            UpdateLogFile("", "", ex.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' The id for a new row of a report's root: one more than its last row's, or 0 for the first
    ''' row, so ids stay unique after rows are deleted.
    ''' </summary>
    Public Function nextRowId(ByVal report As Xml.XmlNode) As Integer
        Return If(report.LastChild Is Nothing, 0, CInt(report.LastChild.Attributes("id").Value) + 1)
    End Function

    Public Sub write_report(ByVal name As String, ByVal id As String, ByVal docname As String)
        Dim row_element, name_element, id_element, project_element, date_element, month_element, year_element As Xml.XmlElement
        Dim xml_doc As New Xml.XmlDocument
        Dim xml_node As Xml.XmlNode

        Try
            ' report.xml must already exist with a Report root. The whole file is reloaded and
            ' rewritten on every call, and any failure is logged and leaves it unchanged.
            xml_doc.Load(System.AppDomain.CurrentDomain.BaseDirectory & "DataFiles\" & "report.xml")
            xml_node = xml_doc.SelectSingleNode("/Report")

            row_element = xml_doc.CreateElement("row")
            ' The id is one more than the last row's, so the first row gets 0 and ids stay
            ' unique after rows are deleted.
            row_element.SetAttribute("id", nextRowId(xml_node))
            name_element = xml_doc.CreateElement("Name")
            name_element.InnerText = name
            id_element = xml_doc.CreateElement("ID")
            id_element.InnerText = id
            project_element = xml_doc.CreateElement("Project")
            project_element.InnerText = docname
            date_element = xml_doc.CreateElement("Date")
            ' Date is written using the current culture's string form. Month is 1 to 12 and Year
            ' is four digits.
            date_element.InnerText = Now.Date
            month_element = xml_doc.CreateElement("Month")
            month_element.InnerText = Now.Date.Month
            year_element = xml_doc.CreateElement("Year")
            year_element.InnerText = Now.Date.Year
            xml_node.AppendChild(row_element)
            row_element.AppendChild(name_element)
            row_element.AppendChild(id_element)
            row_element.AppendChild(project_element)
            row_element.AppendChild(date_element)
            row_element.AppendChild(month_element)
            row_element.AppendChild(year_element)
            xml_doc.Save(System.AppDomain.CurrentDomain.BaseDirectory & "DataFiles\" & "report.xml")
        Catch ex As Exception
            'logs error 
            UpdateLogFile("", "", ex.ToString)
        End Try
    End Sub

End Module
End Namespace
