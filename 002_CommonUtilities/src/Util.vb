#Region " Option Statements "

' Strict rules for project.
Option Strict On
Option Explicit On

#End Region

Imports System
Imports System.Runtime.InteropServices
Imports System.Data
Imports Microsoft.Win32


''' <summary>
''' Windows helpers that identify the running Windows version through the GetVersionEx API, read
''' string values from the registry, look up a font's file in the registry's Fonts key and return
''' the Windows directory. findFont ties the others together: it uses the numeric order of the
''' WindowsVersion enum from getOSVer to pick the NT or non-NT Fonts key, then calls RegValue up to
''' three times with a shared error string. The module keeps no state between calls, so the
''' functions can be called in any order.
''' </summary>
Public Module Util

#Region " Module-level Member Declarations "

#Region " Constants "

#End Region

#Region " Enumerations "

#End Region

#Region " Structures "


#End Region

#Region " Windows API Declarations "


    ''' <summary>
    ''' ANSI entry point that fills lpBuffer with the directory path and returns the number of
    ''' characters written; the public GetWindowsDirectory below wraps it.
    ''' </summary>
    Private Declare Function GetWindowsDirectory Lib "kernel32.dll" Alias "GetWindowsDirectoryA" (ByVal lpBuffer As String, _
                 ByVal nSize As Integer) As Integer

#End Region

#Region " Member Variables and Objects "

#End Region


#End Region

#Region " Methods and Functions "
    ''' <summary>
    ''' Possible dwPlatformId values tested by getOSVer.
    ''' </summary>
    Private Const VER_PLATFORM_WIN32s As Integer = 0
    Private Const VER_PLATFORM_WIN32_WINDOWS As Integer = 1
    Private Const VER_PLATFORM_WIN32_NT As Integer = 2
    ''' <summary>
    ''' Possible wProductType values, which separate workstation from server editions.
    ''' </summary>
    Private Const VER_NT_WORKSTATION As Integer = 1
    Private Const VER_NT_SERVER As Integer = 3

    ''' <summary>
    ''' Auto picks the ANSI or Unicode entry point, matching CharSet.Auto on the structure so
    ''' szCSDVersion is marshalled with the same character width.
    ''' </summary>
    Private Declare Auto Function GetVersionEx Lib "kernel32.dll" (ByRef osinfo As OSVERSIONINFOEX) As Integer

    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
    Private Structure OSVERSIONINFOEX
        Public dwOSVersionInfoSize As Integer
        Public dwMajorVersion As Integer
        Public dwMinorVersion As Integer
        Public dwBuildNumber As Integer
        Public dwPlatformId As Integer

        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=128), VBFixedString(128)> _
        Public szCSDVersion As String
        Public wServicePackMajor As Short
        Public wServicePackMinor As Short
        Public wSuiteMask As Short
        Public wProductType As Byte
        Public wReserved As Byte
    End Structure

    ' Additional program constants local to the Util module:
    Private VER_SUITE_SINGLEUSERTS As Integer = &H100
    Private Const VER_SUITE_PERSONAL As Integer = &H200

    ''' <summary>
    ''' Numbers rise with each newer family, so callers can compare values; findFont treats anything
    ''' above Windows_Me as NT-based.
    ''' </summary>
    Public Enum WindowsVersion
        Undetermined_OS = 0     ' Undetermined OS or could not get info
        Obsolete_OS = 1         ' Obsolete OS (NT3.51 or below or 95/95 or below)
        Windows_98 = 2
        Windows_98_SE = 3
        Windows_Me = 4
        Windows_NT4_Workstation = 5
        Windows_NT4_Server = 6  ' Includes Windows NT AS and Windows NT Server regardless of version
        Windows_2000_Pro = 7
        Windows_2000_Server = 8 ' Includes Windows 2000 Server, Advanced Sever, and Datacenter Server
        Windows_XP_HomeEdition = 9
        Windows_XP_Pro = 10
        Windows_Net_Server = 11
    End Enum

    Public Function getOSVer() As WindowsVersion

        'Returns type type (enumerated value) of the operating system on which the program is running.

        Dim osVerInfo As OSVERSIONINFOEX
        Dim ret As Integer

        ' GetVersionEx reads this size field to tell which structure layout it was given, so it
        ' must be set before the call.
        osVerInfo.dwOSVersionInfoSize = Marshal.SizeOf(osVerInfo)
        ret = GetVersionEx(osVerInfo)

        ' A failed call gives Undetermined_OS at once. A successful call whose values match no
        ' Case below reaches the end of the function, which returns the enum's default 0, also
        ' Undetermined_OS.
        If ret = 1 Then
            Select Case osVerInfo.dwPlatformId
                Case VER_PLATFORM_WIN32s
                    Return WindowsVersion.Obsolete_OS
                Case VER_PLATFORM_WIN32_WINDOWS
                    ' It's an OS in the Win 95/98/Me family:
                    Select Case osVerInfo.dwMinorVersion
                        Case 0
                            Return WindowsVersion.Obsolete_OS
                        Case 10
                            ' The service pack string is checked case-insensitively; InStr is
                            ' 1-based, so any "A" or "a" anywhere gives a result above 0 and
                            ' selects Windows_98_SE.
                            If InStr(UCase(osVerInfo.szCSDVersion), "A") > 0 Then
                                Return WindowsVersion.Windows_98_SE
                            Else
                                Return WindowsVersion.Windows_98
                            End If
                        Case 90
                            Return WindowsVersion.Windows_Me
                    End Select
                Case VER_PLATFORM_WIN32_NT
                    ' It's an NT-based OS (Windows NT, Windows 2000 Server or Pro, Windows XP, .Net)
                    Select Case osVerInfo.dwMajorVersion
                        Case 3
                            Return WindowsVersion.Obsolete_OS
                        Case 4
                            If osVerInfo.wProductType = VER_NT_WORKSTATION Then
                                Return WindowsVersion.Windows_NT4_Workstation
                            Else
                                Return WindowsVersion.Windows_NT4_Server
                            End If
                        Case 5
                            Select Case osVerInfo.dwMinorVersion
                                Case 0
                                    Select Case osVerInfo.wProductType
                                        Case VER_NT_WORKSTATION : Return WindowsVersion.Windows_2000_Pro
                                        Case VER_NT_SERVER : Return WindowsVersion.Windows_2000_Server
                                        ' Product type 2 has no Return, so it ends as
                                        ' Undetermined_OS.
                                        Case 2
                                    End Select
                                Case 1
                                    ' This is an exact comparison, not a bit test: only &H200 or
                                    ' &H300 (&H200 + &H100) give Home Edition, and a mask such as
                                    ' &H210 gives Windows_XP_Pro.
                                    If osVerInfo.wSuiteMask = VER_SUITE_PERSONAL Or osVerInfo.wSuiteMask = (VER_SUITE_PERSONAL + VER_SUITE_SINGLEUSERTS) Then
                                        Return WindowsVersion.Windows_XP_HomeEdition
                                    Else
                                        Return WindowsVersion.Windows_XP_Pro
                                    End If
                                Case 2
                                    Return WindowsVersion.Windows_Net_Server
                            End Select
                    End Select
            End Select

        Else
            Return WindowsVersion.Undetermined_OS
        End If

    End Function

    ''' <summary>
    ''' Returns the value as a String, or Nothing when the key or value is missing. ErrInfo is ByRef
    ''' so the caller receives a message, but it is only set when it is still empty.
    ''' </summary>
    Public Function RegValue(ByVal Hive As RegistryHive, ByVal Key As String, ByVal ValueName As String, Optional ByRef ErrInfo As String = "") As String


        Dim objBaseKey As RegistryKey
        Dim objSubKey As RegistryKey
        Dim RetVal As String

        ' A Hive not listed here leaves objBaseKey Nothing, so OpenSubKey throws and that
        ' exception's message goes to ErrInfo.
        Select Case Hive
            Case RegistryHive.ClassesRoot
                objBaseKey = Registry.ClassesRoot
            Case RegistryHive.CurrentConfig
                objBaseKey = Registry.CurrentConfig
            Case RegistryHive.CurrentUser
                objBaseKey = Registry.CurrentUser
            Case RegistryHive.DynData
                objBaseKey = Registry.DynData
            Case RegistryHive.LocalMachine
                objBaseKey = Registry.LocalMachine
            Case RegistryHive.PerformanceData
                objBaseKey = Registry.PerformanceData
            Case RegistryHive.Users
                objBaseKey = Registry.Users
        End Select

        Try
            ' The one-argument OpenSubKey opens the key read-only and returns Nothing when the key
            ' does not exist.
            objSubKey = objBaseKey.OpenSubKey(Key)
            If objSubKey Is Nothing = False Then RetVal = CType(objSubKey.GetValue(ValueName), String)

        Catch ex As Exception

            ErrInfo = ex.Message
        Finally
            ' In VB a Nothing string equals "", so a missing value and an empty value both produce
            ' this message when no exception was recorded.
            If ErrInfo = "" And RetVal = "" Then
                ErrInfo = "No value found for requested registry key"
            End If
        End Try

        Return RetVal

    End Function

    Public Function findFont(ByVal FontName As String) As String


        Dim keyName As String
        ' This starts empty so RegValue can record the first failure message.
        Dim errInfo As String = ""
        Dim fontFile As String

        ' Values above Windows_Me (4) are the NT family and use the NT key, and so does
        ' Undetermined_OS (0), which includes the NT versions after those getOSVer names.
        ' Obsolete_OS and the 98 and Me family use the Windows key.
        If getOSVer() > WindowsVersion.Windows_Me OrElse getOSVer() = WindowsVersion.Undetermined_OS Then
            keyName = "SOFTWARE\Microsoft\Windows NT\CurrentVersion\Fonts"
        Else
            keyName = "SOFTWARE\Microsoft\Windows\CurrentVersion\Fonts"
        End If

        ' Tries the bare name, then " (TrueType)", then " (All res)". The first non-empty value
        ' wins, and if all three fail the result is Nothing. errInfo keeps the first message,
        ' because RegValue only fills an empty ErrInfo.
        fontFile = RegValue(RegistryHive.LocalMachine, keyName, FontName, errInfo)
        If fontFile <> "" Then Return fontFile

        fontFile = RegValue(RegistryHive.LocalMachine, keyName, FontName & " (TrueType)", errInfo)
        If fontFile <> "" Then Return fontFile

        fontFile = RegValue(RegistryHive.LocalMachine, keyName, FontName & " (All res)", errInfo)
        If fontFile <> "" Then Return fontFile

    End Function

    ''' <summary>
    ''' Takes no arguments, which separates it from the two-argument API declaration of the same
    ''' name. For "C:\WINDOWS" the API writes 10 characters into the 30-space buffer and returns 10,
    ''' and Substring trims off the remaining padding.
    ''' </summary>
    Public Function GetWindowsDirectory() As String
        Dim rc As Integer
        Dim buff As String = Space(30)
        rc = GetWindowsDirectory(buff, 30)
        Return buff.Substring(0, rc)
    End Function
#End Region

End Module
