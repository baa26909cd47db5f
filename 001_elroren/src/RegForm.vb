Imports Microsoft.Win32
Imports System.Math
Imports System.IO
Public Class RegForm
    Private currentKey As String
    ''' <summary>
    ''' This stays True until a successful unlock, a live trial or a registered product sets it
    ''' False. Any path that hides the form must clear it first, or the next close ends the app.
    ''' </summary>
    Public exitMe As Boolean = True
    Private replaceChar As New SortedDictionary(Of Char, Char)
    Public productExpired As Boolean
    Public evaluationDays As Integer = 30
    Private Declare Function GetWindowsDirectory Lib "kernel32.dll" Alias _
    "GetWindowsDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Integer) As Integer

    Private Sub RegForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing the form goes through the Cancel handler, so closing it while exitMe is still
        ' True ends the whole process.
        btnCancel_Click(sender, e)
    End Sub

    Private Sub RegForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.Text = "ELROREN " + Me.Text

        If registered() Then
            Me.Hide()
        End If
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        ' Unlock codes must be exactly 10 characters long.
        If Len(txtUnlockCode.Text) <> 10 Then
            MsgBox("Invalid Unlock Code", MsgBoxStyle.Critical, "Error")
            Me.txtUnlockCode.Focus()
            exitMe = True
        Else
            ' Mid takes characters 6 to 10 of the code. For "ABCDE12345" only "12345" is compared,
            ' so the first five characters are never checked.
            If WARegistry.GetUnlockCode("ELROREN") = Mid(txtUnlockCode.Text, 6, 10) Then
                Me.Hide()
                ' Registers under both keys so the two stores stay in agreement.
                WARegistry.RegisterProduct("ELROREN")
                WARegistry.RegisterProduct("WA\ELROREN")
                ' Clearing exitMe lets the form close without ending the process.
                exitMe = False
            Else
                MsgBox("Invalid Unlock Code", MsgBoxStyle.Critical, "Error")
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If exitMe = True Then
            End
        End If
    End Sub

    Public Sub New()

        ' Backslash and forward slash are turned into letters so the encrypted text can be used as
        ' a file name.
        replaceChar.Add(Chr(92), "b")
        replaceChar.Add(Chr(47), "f")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        'find the machine path of the windows installation
        Dim WinPath As String = Space(30)
        ' PathSize is the count of characters written, and it cuts the space-padded 30-character
        ' buffer. For example, "C:\Windows" gives 10.
        Dim PathSize As Integer = GetWindowsDirectory(WinPath, 30)
        ' The hidden file sits in the Windows directory. Its name comes from Encrypt("ELROREN"), so it
        ' is the same on every run.
        WARegistry.XML_File = WinPath.Substring(0, PathSize) & Path.AltDirectorySeparatorChar & genPermFileName("wa")

    End Sub


    Private Sub btnEvaluate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEvaluate.Click
        Dim count As Integer = WARegistry.ExpiryPeriod("WA", "ELROREN")
        Try
            ' A count above zero means trial days remain.
            If count > 0 Then
                Me.Hide()
                exitMe = False
            Else
                exitMe = True
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub displayExpiryMsg()
        Try
            ' Errors are ignored so the expiry message is still shown.
            WARegistry.Expired("ELROREN")
            WARegistry.Expired("WA\ELROREN")
        Catch ex As Exception
        End Try
        Me.btnEvaluate.Enabled = False
        Me.lblMessage.ForeColor = Color.Red
        Me.lblMessage.Text = " Your 30 days evaluation period has expired."
        Me.txtKey.Text = WARegistry.GetRegistrationKey("WA", "ELROREN")
        Me.productExpired = True
    End Sub
    Private Sub displayEvalMsg(ByVal dayCount As Integer)
        ' Days used are written to both keys, and the file check compares the two later.
        WARegistry.setNoOfDaysUsed(Nothing, "ELROREN", dayCount)
        WARegistry.setNoOfDaysUsed("WA", "ELROREN", dayCount)
        Me.lblMessage.ForeColor = Color.Blue
        Me.lblMessage.Text = "This is day " & dayCount & " of 30 days evaluation period"
        Me.txtKey.Text = WARegistry.GetRegistrationKey("WA", "ELROREN")
        Me.productExpired = False
    End Sub

    'function to create a permanent file name that will not change
    Private Function genPermFileName(ByVal ext As String) As String
        Dim count As Integer = 0
        Dim fileName As String = WARegistry.Encrypt("ELROREN")
        For Each key As Char In replaceChar.Keys
            fileName = fileName.Replace(key, replaceChar.Item(key))
        Next
        Return fileName & "." & ext
    End Function

    Public Function registered() As Boolean
        Try
            ' Loads the first line of the hidden file into xmlDoc before any check. If the file is
            ' missing or unreadable, the error is ignored and xmlDoc keeps its previous content.
            WARegistry.xmlDoc.InnerXml = WARegistry.Decrypt(File.ReadAllLines(WARegistry.XML_File).GetValue(0))
        Catch ex As Exception

        End Try
        If WARegistry.IsRegistered("ELROREN") Then
            exitMe = False
            Return True
        Else
            ' Assigning the function name sets the result without returning, so later branches can
            ' still set it to True.
            registered = False

            'case where the permanent key has been created 
            If WARegistry.IsPermanentKeyCreated("WA", "ELROREN") And File.Exists(WARegistry.XML_File) Then
                Try
                    WARegistry.xmlDoc.InnerXml = WARegistry.Decrypt(File.ReadAllLines(WARegistry.XML_File).GetValue(0))
                Catch ex As Exception
                End Try
                'comparing permanent file entries with values from the registry 
                If WARegistry.compareFileValues("WA\ELROREN") Then


                    If WARegistry.IsRegistryCreated("ELROREN") Then


                        If WARegistry.compareRegValues("ELROREN", "WA\ELROREN") Then

                            'checking if the the product is registered
                            If Not WARegistry.IsRegistered("ELROREN") Then
                                Dim count, useDays As Integer
                                count = WARegistry.ExpiryPeriod("WA", "ELROREN")
                                useDays = WARegistry.getNoOfDaysUsed("WA", "ELROREN")
                                'CHECKING OF DAYS HAS BEEN INTRODUCED BECOZ USER CAN SET DTAE BEYOND THE FINAL DATE AND LATER RETURN BACK TO TEST PERIOD
                                'TO GET A MORE TIME TO TEST. BUT NOW IT CANNT BE DONE BECOZ THE NO OF DAYS TO TEST ARE GIVEN AT THE INITIAL STAGE WHICH CANNOT BE CHANGED LATER
                                'THIS IF CONDITION HAS BEEN ADDED FOR THE SAME
                                If count <= 0 Or count < useDays Then
                                    Me.displayExpiryMsg()
                                Else
                                    Me.displayEvalMsg(count)
                                End If
                            End If
                        Else
                            ' Registry values under ELROREN differ from those under WA\ELROREN. Each
                            ' regVal entry is copied from WA\ELROREN over ELROREN, so WA\ELROREN wins.
                            Dim entry As String
                            For Each entry In WARegistry.regVal
                                WARegistry.setKeyValue("ELROREN", entry, WARegistry.getKeyValue("WA\ELROREN", entry))
                            Next
                            Dim count As Integer = WARegistry.ExpiryPeriod("WA", "ELROREN")
                            Me.displayEvalMsg(count)
                        End If
                    Else
                        WARegistry.CreateRegistryKey("ELROREN")
                        Dim reg As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\ELROREN", True)
                        reg.SetValue("InstallPath", WARegistry.Encrypt(Application.StartupPath & "\" & Me.ProductName & ".exe"))
                        WARegistry.CreateExpirySetting("ELROREN", Date.Now.Date, evaluationDays)
                        Dim entry As String
                        For Each entry In WARegistry.regVal
                            WARegistry.setKeyValue("ELROREN", entry, WARegistry.getKeyValue("WA\ELROREN", entry))
                        Next
                        If Not WARegistry.IsRegistered("ELROREN") Then
                            Dim count, useDays As Integer
                            count = WARegistry.ExpiryPeriod("WA", "ELROREN")
                            useDays = WARegistry.getNoOfDaysUsed("WA", "ELROREN")
                            'CHECKING OF DAYS HAS BEEN INTRODUCED BECOZ USER CAN SET DTAE BEYOND THE FINAL DATE AND LATER RETURN BACK TO TEST PERIOD
                            'TO GET A MORE TIME TO TEST. BUT NOW IT CANNT BE DONE BECOZ THE NO OF DAYS TO TEST ARE GIVEN AT THE INITIAL STAGE WHICH CANNOT BE CHANGED LATER
                            'THIS IF CONDITION HAS BEEN ADDED FOR THE SAME
                            If count <= 0 Or count < useDays Then
                                Me.displayExpiryMsg()
                            Else
                                Me.displayEvalMsg(count)
                            End If
                        Else
                            registered = True
                        End If
                    End If
                Else
                    ' The hidden file does not match the WA\ELROREN values, so the trial is treated
                    ' as expired.
                    Me.displayExpiryMsg()
                End If
            Else 'when permanent key has not been created
                ' Only one of the permanent key and the hidden file exists. Both are rebuilt using
                ' the start date stored as t1 under Software\ELROREN, not today's date.
                If WARegistry.IsPermanentKeyCreated("WA", "ELROREN") Or File.Exists(WARegistry.XML_File) Then 'case where the registry ELROREN deleted without system unistall 
                    WARegistry.CreatePermanentKey("WA", "ELROREN", WARegistry.XML_File)
                    Dim reg As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\WA\ELROREN", True)
                    Dim WA_reg As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\ELROREN", True)
                    reg.SetValue("InstallPath", WARegistry.Encrypt(Application.StartupPath & "\" & Me.ProductName & ".exe"))
                    WARegistry.addNewNode("InstallPath", WARegistry.Encrypt(Application.StartupPath & "\" & Me.ProductName & ".exe"))
                    WARegistry.CreatePermanentSetting("WA", "ELROREN", CDate(WARegistry.Decrypt(WA_reg.GetValue("t1"))), evaluationDays)
                Else  'case where the filesystem is completely cleaned
                    ' Neither store exists, so both are created with today as the start date.
                    WARegistry.CreateRegistryKey("ELROREN")
                    Dim reg As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\ELROREN", True)
                    reg.SetValue("InstallPath", WARegistry.Encrypt(Application.StartupPath & "\" & Me.ProductName & ".exe"))
                    WARegistry.CreateExpirySetting("ELROREN", Date.Now.Date, evaluationDays)

                    WARegistry.CreatePermanentKey("WA", "ELROREN", WARegistry.XML_File)
                    reg = Registry.LocalMachine.OpenSubKey("Software\WA\ELROREN", True)
                    reg.SetValue("InstallPath", WARegistry.Encrypt(Application.StartupPath & "\" & Me.ProductName & ".exe"))
                    WARegistry.addNewNode("InstallPath", WARegistry.Encrypt(Application.StartupPath & "\" & Me.ProductName & ".exe"))
                    WARegistry.CreatePermanentSetting("WA", "ELROREN", Date.Now.Date, evaluationDays)
                End If

                If Not WARegistry.IsRegistered("ELROREN") Then
                    Dim count, useDays As Integer
                    count = WARegistry.ExpiryPeriod("WA", "ELROREN")
                    useDays = WARegistry.getNoOfDaysUsed("WA", "ELROREN")
                    'CHECKING OF DAYS HAS BEEN INTRODUCED BECOZ USER CAN SET DTAE BEYOND THE FINAL DATE AND LATER RETURN BACK TO TEST PERIOD
                    'TO GET A MORE TIME TO TEST. BUT NOW IT CANNT BE DONE BECOZ THE NO OF DAYS TO TEST ARE GIVEN AT THE INITIAL STAGE WHICH CANNOT BE CHANGED LATER
                    'THIS IF CONDITION HAS BEEN ADDED FOR THE SAME
                    If count <= 0 Or count < useDays Then
                        Me.displayExpiryMsg()
                    Else
                        Me.displayEvalMsg(count)
                    End If
                Else
                    exitMe = False
                    registered = True
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Writes to the machine-wide Run key, which needs write access to HKEY_LOCAL_MACHINE.
    ''' </summary>
    Public Shared Sub setStartUp(ByVal start As Boolean)
        Dim LMkey As RegistryKey
        Dim runKey As RegistryKey
        Dim appPath As String
        LMkey = Registry.LocalMachine
        runKey = LMkey.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
        If start = True Then
            appPath = WARegistry.Decrypt(LMkey.OpenSubKey("Software\ELROREN").GetValue("InstallPath"))
            ' An existing ELROREN entry is left untouched, even if it points to a different path.
            If runKey.GetValue("ELROREN") Is Nothing Then
                runKey.SetValue("ELROREN", appPath)
            End If
        Else
            If Not runKey.GetValue("ELROREN") Is Nothing Then
                runKey.DeleteValue("ELROREN")
            End If
        End If
    End Sub
    Public Sub killProcess()
        Dim appProcess() As Process
        Try
            ' Every process with the product name is matched. This includes the calling process,
            ' so code after this call may not run.
            appProcess = Process.GetProcessesByName(Me.ProductName)
            Dim count As Integer
            For count = 0 To appProcess.Length - 1
                appProcess(count).Kill()
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The Run key is opened for writing even though it is only read here.
    ''' </summary>
    Public Function startupEnabled() As Boolean
        Dim runKey As RegistryKey
        runKey = Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
        Dim entry As String = runKey.GetValue("ELROREN")
        Return Not (entry Is Nothing)
    End Function

    Private Sub btnPurchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPurchase.Click
        ' Explorer hands the address to the default browser (Mono's shell execution runs programs only).
        Process.Start("explorer.exe", "https://www.paypal.com/cgi-bin/webscr?cmd=_xclick&business=payments%40sampleshop%2eexample&item_name=ELROREN%20%2d%20Customized%20Document%20Generator&no_shipping=0&no_note=1&currency_code=USD&lc=US&bn=PP%2dBuyNowBF&charset=UTF%2d8")
    End Sub
End Class
