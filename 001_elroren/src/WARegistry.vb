Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Data.SqlClient
Imports System.DirectoryServices

Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml

Module WARegistry
    Private Declare Function GetWindowsDirectory Lib "kernel32.dll" Alias "GetWindowsDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Integer) As Integer
    Public Const permanentKey As String = "WA"
    Public Const appKey As String = "ELROREN"
    Public Const productName As String = "ELROREN"
    Public Const productNo As String = "55"
    Dim _unlockCode As String
    Dim _xmlFile As String
    Dim _key As String
    Dim permanentFileS As FileStream
    Public xmlDoc As New XmlDocument
    Dim xmlRoot As XmlNode
    Public regVal() As String = {"key", "t1", "P", "t2", "G"}
    Public Property UnlockCode() As String
        'Get the unlock code for the key
        'Pre Condition: A key has been generated
        'Post Condition: The unlock code for the key are returned
        Get
            Return _unlockCode
        End Get
        Set(ByVal Value As String)
            _unlockCode = Value
        End Set
    End Property

    Public Property Key() As String
        'Get or set the registration key
        Get
            Return _key
        End Get
        Set(ByVal Value As String)
            _key = Value
        End Set
    End Property


    Public Property XML_File() As String
        'Get or set the path of the permanent file
        Get
            Return _xmlFile
        End Get
        Set(ByVal Value As String)
            _xmlFile = Value
        End Set
    End Property

    Public Function IsRegistryCreated(ByVal applicationName As String) As Boolean
        'Check if registry has been created
        'Pre Condition: Program has been run
        'Post Condition: Returns if registry has been created
        Dim newRKey As RegistryKey

        newRKey = Registry.LocalMachine.OpenSubKey("Software\" & applicationName, True)

        If Not newRKey Is Nothing Then
            'registry has been created
            Return True
        Else
            'registry has not been created
            Return False
        End If
    End Function

    Public Function CreateRegistryKey(ByVal ApplicationName As String) As Boolean
        'Creates a registry entry key
        'Pre Condition: Registry is not present for the program
        'Post Condition: Registry key is created on the windows system

        Dim rootKey As RegistryKey
        Dim appKey As RegistryKey
        rootKey = Registry.LocalMachine.OpenSubKey("Software", True)



        appKey = rootKey.CreateSubKey(ApplicationName)
        SetRegistrationKey(ApplicationName)
        appKey.SetValue("key", Encrypt(Key))


        Return True
    End Function

    Public Function CreateExpirySetting(ByVal ApplicationName As String, _
               ByVal startDate As Date, ByVal evaluationPeriod As Integer) As Boolean
        'Creates registry that stores the trail period start date
        'and the trail period
        'Pre Condition: Registry is not present for the program
        'Post Condition: Registry key is created on the windows system
        Dim programKey As RegistryKey
        programKey = Registry.LocalMachine.OpenSubKey("Software\" & ApplicationName, True)
        programKey.SetValue("t1", Encrypt(startDate.ToString))
        programKey.SetValue("P", Encrypt(evaluationPeriod.ToString))
        programKey.SetValue("t2", Encrypt("Not Registered"))
        programKey.SetValue("G", Encrypt("1"))

        Return True
    End Function


    Public Function Expired(ByVal ApplicationName As String) As Boolean
        'Expires the program on request used for password override.
        Dim programKey As RegistryKey
        Try
            programKey = Registry.LocalMachine.OpenSubKey("Software\" & ApplicationName, True)
            programKey.SetValue("P", Encrypt("0"))
        Catch ex As Exception

        End Try
        Try
            updateNode("P", Encrypt("0"))
        Catch ex As Exception

        End Try
        Return True
    End Function
    Public Function IsRegistered(ByVal applicationName As String) As Boolean
        'Check if the product has been registered
        'Pre Condition: Program has been run
        'Post Condition: Returns if the product has been registered
        Dim newRKey As RegistryKey
        Dim permRKey As RegistryKey
        Dim prodStatus As String

        newRKey = Registry.LocalMachine.OpenSubKey("Software\" & applicationName, True)
        permRKey = Registry.LocalMachine.OpenSubKey("Software\" & permanentKey & "\" & applicationName, True)

        If Not newRKey Is Nothing And Not permRKey Is Nothing And _
        System.IO.File.Exists(XML_File) And compareFileValues(permanentKey & "\" & appKey) Then
            prodStatus = Decrypt(newRKey.GetValue("t2"))
            If prodStatus = "Not Registered" Then
                'registry has been created
                'product Not Registered
                Return False
            Else
                Return True
            End If

        Else
            'registry has not been created
            Return False
        End If
    End Function

    Public Function DeleteRegistry(ByVal ApplicationName As String) As Boolean
        'Deletes the registry entry key
        'Pre Condition: Registry is present for the program
        'Post Condition: Registry key is removed from the windows system
        Dim rootKey As RegistryKey
        rootKey = Registry.LocalMachine.OpenSubKey("Software", True)
        rootKey.DeleteSubKey(ApplicationName)

        Return True
    End Function

    Public Function Encrypt(ByVal strText As String) As String
        Dim strEncrKey As String = "<ENCRYPTION_KEY>"
        Dim byKey() As Byte = {}
        Dim IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        Try
            byKey = System.Text.Encoding.UTF8.GetBytes(Left(strEncrKey, 8))
            Dim des As New DESCryptoServiceProvider()
            Dim inputByteArray() As Byte = Encoding.UTF8.GetBytes(strText)
            Dim ms As New MemoryStream()
            Dim cs As New CryptoStream(ms, des.CreateEncryptor(byKey, IV), CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()
            Return Convert.ToBase64String(ms.ToArray())
        Catch e As Exception
            Return Nothing
        End Try
    End Function

    Public Function Decrypt(ByVal strText As String) As String
        Dim sDecrKey As String = "<ENCRYPTION_KEY>"
        Dim byKey() As Byte = {}
        Dim IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        Dim inputByteArray(strText.Length) As Byte
        Try
            byKey = System.Text.Encoding.UTF8.GetBytes(Left(sDecrKey, 8))
            Dim des As New DESCryptoServiceProvider()
            inputByteArray = Convert.FromBase64String(strText)
            Dim ms As New MemoryStream()
            Dim cs As New CryptoStream(ms, des.CreateDecryptor(byKey, IV), CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()
            Dim utf8Encoding As System.Text.Encoding = System.Text.Encoding.UTF8
            Return utf8Encoding.GetString(ms.ToArray())
        Catch e As Exception
            Return Nothing
        End Try

    End Function
    Public Function GetRegistrationKey(ByVal permanentKey As String, ByVal ApplicationName As String) As String
        'Get the registration key
        Try
            Dim rootKey As RegistryKey

            rootKey = Registry.LocalMachine.OpenSubKey("Software\" & ApplicationName, True)
            If rootKey Is Nothing Then
                rootKey = Registry.LocalMachine.OpenSubKey("Software\" & permanentKey & _
                                    "\" & ApplicationName, True)
                If rootKey Is Nothing Then
                    GetRegistrationKey = getNodeValue("key")
                Else

                    GetRegistrationKey = rootKey.GetValue("key")
                End If
            Else

                GetRegistrationKey = rootKey.GetValue("key")
            End If
            If GetRegistrationKey <> "" Then
                GetRegistrationKey = Decrypt(GetRegistrationKey)
            Else
                GetRegistrationKey = ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Function ExpiryPeriod(ByVal parentKey As String, ByVal ApplicationName As String) As Integer
        'Return the number of days of the evaluation period used so far.
        'Pre Condition: number of evaluation days
        'Post Condition: Returns 0 when the evaluation period has expired
        Dim evalPeriod As Integer
        Dim startDate, expDate As Date

        Dim programKey As RegistryKey
        If parentKey = Nothing Then
            programKey = Registry.LocalMachine.OpenSubKey("Software\" & ApplicationName, True)
        Else
            programKey = Registry.LocalMachine.OpenSubKey("Software\" & parentKey & "\" & ApplicationName, True)
        End If
        startDate = Decrypt(programKey.GetValue("t1"))
        evalPeriod = Decrypt(programKey.GetValue("P"))
        expDate = startDate.AddDays(evalPeriod)
        If DateDiff(DateInterval.Second, Now.Date, expDate) > 0 Then
            'Mean still have remaining days
            Return evalPeriod - DateDiff(DateInterval.Day, Now.Date, expDate) + 1

        Else
            'no more days
            Return 0
        End If
    End Function

    Public Function RegisterProduct(ByVal applicationName As String) As Boolean
        'Registers the product stores in unlockCode in a the key "t2"
        'Pre Condition: Product registration matches the generated code
        'Post Condition: Modifies the regsitry values of "t2" to Registered
        Dim programKey As RegistryKey
        programKey = Registry.LocalMachine.OpenSubKey("Software\" & applicationName, True)
        programKey.SetValue("t2", Encrypt("Registered"))
        updateNode("t2", Encrypt("Registered"))
        Return True
    End Function

    Private Sub SetRegistrationKey(ByVal applicationName As String)
        'Set the registration key and its unlock code
        Dim regKey As String = ""
        Dim tempRegKey As String = ""
        Dim newUnlockCode As String = ""
        Dim i As Integer
        Key = GetRegistrationKey(permanentKey, applicationName)
        If Key = "" Then

            For i = 0 To 4 ' generate 5 random numbers
                regKey = regKey & RandomNumber(90, 65)
            Next
            'prefix with the product number

            regKey = productNo & regKey

            ' generate unlock code
            For i = 3 To 12 Step 2 ' generate the unlock code
                newUnlockCode = newUnlockCode & Chr(Mid(regKey, i, 2))
            Next
            Key = regKey
        Else
            tempRegKey = Key
            For i = 0 To 4 ' generate 5 random numbers
                regKey = regKey & RandomNumber(90, 65)
            Next

            regKey = regKey & tempRegKey

            ' generate unlock code
            For i = 13 To 22 Step 2 ' generate the unlock code
                newUnlockCode = newUnlockCode & Chr(Mid(regKey, i, 2))
            Next
        End If

        UnlockCode = newUnlockCode
    End Sub

    Public Function GetUnlockCode(ByVal ApplicationName As String) As String
        'Get the unlock code for the key
        'Pre Condition: A key has been generated
        'Post Condition: The unlock code for the key are returned
        SetRegistrationKey(ApplicationName)
        Return UnlockCode
    End Function

    Public Function RandomNumber(ByVal Upper As Integer, ByVal Lower As Integer) As Integer
        'Generate a random number
        'Pre Condition: A range of numbers
        'Post Condition: A random number between the range is generated
        On Error GoTo L0
        Randomize()
        Return (Int((Upper - Lower + 1) * Rnd() + Lower))

L0:     Return (1)
    End Function

    Public Function CreatePermanentKey(ByVal parentKey As String, ByVal ApplicationName As String, ByVal fileName As String) As Boolean
        'Creates a permanent registry entry key
        'Pre Condition: Registry is not present for the program
        'Post Condition: Registry key is created on the windows system
        Dim rootKey As RegistryKey
        Dim appKey As RegistryKey
        rootKey = Registry.LocalMachine.OpenSubKey("Software", True)
        appKey = rootKey.CreateSubKey(parentKey)
        XML_File = fileName
        rootKey = Registry.LocalMachine.OpenSubKey("Software\" & parentKey & "\", True)

        appKey = rootKey.CreateSubKey(ApplicationName)
        SetRegistrationKey(ApplicationName)
        appKey.SetValue("key", Encrypt(Key))
        createPermanentFile()
        addNewNode("key", Encrypt(Key))
        Return True
    End Function
    Public Function CreatePermanentSetting(ByVal parentKey As String, ByVal ApplicationName As String, _
              ByVal startDate As Date, ByVal evaluationPeriod As Integer) As Boolean
        'Creates permanent registry that stores the trail period start date
        'and the trail period
        'Pre Condition: Registry is not present for the program
        'Post Condition: Registry key is created on the windows system
        Dim programKey As RegistryKey
        programKey = Registry.LocalMachine.OpenSubKey("Software\" & parentKey & "\" & ApplicationName, True)
        programKey.SetValue("t1", Encrypt(startDate.ToString))
        addNewNode("t1", Encrypt(startDate.ToString))
        programKey.SetValue("P", Encrypt(evaluationPeriod.ToString))
        addNewNode("P", Encrypt(evaluationPeriod.ToString))
        programKey.SetValue("t2", Encrypt("Not Registered"))
        addNewNode("t2", Encrypt("Not Registered"))
        programKey.SetValue("G", Encrypt("1"))
        addNewNode("G", Encrypt("1"))
        Return True
    End Function

    Public Sub setNoOfDaysUsed(ByVal parentKey As String, ByVal ApplicationName As String, _
                                    ByVal days As Integer)
        Dim programKey As RegistryKey
        If parentKey = Nothing Then
            programKey = Registry.LocalMachine.OpenSubKey("Software\" & ApplicationName, True)
        Else
            programKey = Registry.LocalMachine.OpenSubKey("Software\" & parentKey & "\" & ApplicationName, True)
            updateNode("G", Encrypt(days.ToString))
        End If

        programKey.SetValue("G", Encrypt(days.ToString))
    End Sub

    Public Function getNoOfDaysUsed(ByVal parentKey As String, ByVal ApplicationName As String) As Integer
        Dim programKey As RegistryKey
        If parentKey = Nothing Then
            programKey = Registry.LocalMachine.OpenSubKey("Software\" & ApplicationName, True)
        Else
            programKey = Registry.LocalMachine.OpenSubKey("Software\" & parentKey & "\" & ApplicationName, True)
        End If

        Return Integer.Parse(Decrypt(programKey.GetValue("G")))
    End Function

    Public Function IsPermanentKeyCreated(ByVal parentKey As String, ByVal applicationName As String) As Boolean
        'Check if registry has been created
        'Pre Condition: Program has been run
        'Post Condition: Returns if registry has been created
        Dim newRKey As RegistryKey
        Dim appKey As RegistryKey
        newRKey = Registry.LocalMachine.OpenSubKey("Software\" & parentKey, True)


        If Not newRKey Is Nothing Then
            'registry has been created WA
            appKey = Registry.LocalMachine.OpenSubKey("Software\" & parentKey & "\" & applicationName, True)
            If appKey Is Nothing Then
                'registry has not been created
                Return False
            Else

                Return True
            End If
        Else
            'registry has not been created
            Return False
        End If
    End Function


    Public Sub createPermanentFile()
        'Create XML file

        Try
            permanentFileS = New FileStream(XML_File, FileMode.OpenOrCreate, FileAccess.Write)
            File.SetAttributes(XML_File, FileAttributes.Hidden Or FileAttributes.System)

            ' Create the root node.
            xmlRoot = xmlDoc.CreateNode(XmlNodeType.Element, Nothing, "root", Nothing)

            xmlDoc.AppendChild(xmlRoot)
            Dim permanentFileW As New StreamWriter(permanentFileS)
            permanentFileW.Write(Encrypt(xmlDoc.InnerXml))

            permanentFileW.Flush()
            permanentFileW.Close()
            permanentFileW.Dispose()
        Catch ex As Exception

        End Try

    End Sub

    Public Sub addNewNode(ByVal key As String, ByVal value As String)

        Try
            permanentFileS = New FileStream(XML_File, FileMode.OpenOrCreate, FileAccess.ReadWrite)
            xmlRoot = xmlDoc.FirstChild

            Dim permanentFileW As StreamWriter
            Dim newNode As XmlNode = xmlDoc.CreateNode(XmlNodeType.Element, Nothing, key, Nothing)
            newNode.InnerText = value
            xmlRoot.AppendChild(newNode)

            permanentFileW = New StreamWriter(permanentFileS)
            permanentFileW.Write(Encrypt(xmlDoc.InnerXml))

            permanentFileW.Flush()
            permanentFileW.Close()
            permanentFileW.Dispose()
        Catch ex As Exception

        End Try

    End Sub

    Public Sub updateNode(ByVal key As String, ByVal value As String)
        Try
            permanentFileS = New FileStream(XML_File, FileMode.Truncate, FileAccess.ReadWrite)
            xmlDoc.GetElementsByTagName(key).Item(0).InnerText = value

            Dim permanentFileW As New StreamWriter(permanentFileS)
            permanentFileW.Write(Encrypt(xmlDoc.InnerXml))

            permanentFileW.Flush()
            permanentFileW.Close()
            permanentFileW.Dispose()
        Catch ex As Exception

        End Try


    End Sub

    Private Function getNodeValue(ByVal node As String) As String
        Try
            Return xmlDoc.GetElementsByTagName(node).Item(0).InnerText
        Catch ex As Exception
            Return Nothing
        End Try


    End Function

    Public Function compareRegValues(ByVal appKey As String, ByVal permKey As String) As Boolean
        Dim appRegistry, permRegistry As RegistryKey
        Dim s As String
        appRegistry = Registry.LocalMachine.OpenSubKey("Software\" & appKey, True)
        permRegistry = Registry.LocalMachine.OpenSubKey("Software\" & permKey, True)
        For Each s In regVal
            If appRegistry.GetValue(s) = permRegistry.GetValue(s) Then

            Else
                Return False
            End If
        Next
        Return True
    End Function

    Public Function compareFileValues(ByVal permKey As String) As Boolean
        Dim permRegistry As RegistryKey
        Dim s As String
        permRegistry = Registry.LocalMachine.OpenSubKey("Software\" & permKey, True)
        For Each s In regVal
            Try
                If permRegistry.GetValue(s) = getNodeValue(s) Then

                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

        Next
        Return True
    End Function

    Public Sub setKeyValue(ByVal rKey As String, ByVal skey As String, ByVal value As String)
        Dim appRegistry, permRegistry As RegistryKey
        appRegistry = Registry.LocalMachine.OpenSubKey("Software\" & rKey, True)
        appRegistry.SetValue(skey, value)
    End Sub

    Public Function getKeyValue(ByVal rKey As String, ByVal skey As String) As String
        Dim appRegistry, permRegistry As RegistryKey
        appRegistry = Registry.LocalMachine.OpenSubKey("Software\" & rKey, True)
        Return appRegistry.GetValue(skey)
    End Function

End Module
