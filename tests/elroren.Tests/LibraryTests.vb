Imports Microsoft.Win32

Public Class LibraryTests

    ''' <summary>
    ''' Each row gives the six WINVER_ fields (platform, major, minor, CSD, product type, suite
    ''' mask) and the WindowsVersion that getOSVer must return for them. For example, platform 2,
    ''' major 5, minor 1 is XP Pro with suite 0 but XP Home Edition with suite 512. Platform 2 with
    ''' major 6 matches no named case and must give Undetermined_OS.
    ''' </summary>
    <Theory>
    <InlineData("2", "5", "1", "", "1", "0", CommonUtilities.Util.WindowsVersion.Windows_XP_Pro)>
    <InlineData("2", "5", "1", "", "1", "512", CommonUtilities.Util.WindowsVersion.Windows_XP_HomeEdition)>
    <InlineData("2", "5", "0", "", "3", "0", CommonUtilities.Util.WindowsVersion.Windows_2000_Server)>
    <InlineData("2", "4", "0", "", "2", "0", CommonUtilities.Util.WindowsVersion.Windows_NT4_Server)>
    <InlineData("1", "4", "10", " a ", "0", "0", CommonUtilities.Util.WindowsVersion.Windows_98_SE)>
    <InlineData("1", "4", "90", "", "0", "0", CommonUtilities.Util.WindowsVersion.Windows_Me)>
    <InlineData("0", "3", "0", "", "0", "0", CommonUtilities.Util.WindowsVersion.Obsolete_OS)>
    <InlineData("2", "6", "0", "", "1", "0", CommonUtilities.Util.WindowsVersion.Undetermined_OS)>
    Public Sub GetOSVerFollowsTheVersionFields(platform As String, major As String, minor As String, csd As String, product As String, suite As String, expected As CommonUtilities.Util.WindowsVersion)
        ' names and values are paired by index, so the two arrays must keep the same order and
        ' length.
        Dim names() As String = {"WINVER_PLATFORM", "WINVER_MAJOR", "WINVER_MINOR", "WINVER_CSD", "WINVER_PRODUCTTYPE", "WINVER_SUITEMASK"}
        Dim values() As String = {platform, major, minor, csd, product, suite}
        Try
            For i As Integer = 0 To names.Length - 1
                Environment.SetEnvironmentVariable(names(i), values(i))
            Next
            Assert.Equal(expected, CommonUtilities.Util.getOSVer())
        Finally
            ' The Finally clears every field even when the assertion fails, so one row's values
            ' never reach the next row or another test; passing Nothing deletes the variable.
            For Each n As String In names
                Environment.SetEnvironmentVariable(n, Nothing)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub RegValueReadsAValueOrSaysNoneWasFound()
        ' CreateSubKey opens the key when it already exists, so the setup also holds on a rerun.
        Registry.LocalMachine.CreateSubKey("SOFTWARE\ElrorenTest").SetValue("Colour", "blue")
        Dim err As String = ""
        Assert.Equal("blue", CommonUtilities.Util.RegValue(RegistryHive.LocalMachine, "SOFTWARE\ElrorenTest", "Colour", err))
        Assert.Equal("", err)
        ' Appending "" turns a Nothing result into "", so this check accepts either an empty
        ' string or Nothing for the missing Size value.
        Assert.Equal("", CommonUtilities.Util.RegValue(RegistryHive.LocalMachine, "SOFTWARE\ElrorenTest", "Size", err) & "")
        ' The same err variable, which the found read left empty, now carries the not-found
        ' message.
        Assert.Equal("No value found for requested registry key", err)
    End Sub

    <Fact>
    Public Sub FindFontTriesTheTrueTypeName()
        ' Windows fills the Fonts key; the default version fields are the NT family (XP).
        Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion\Fonts").SetValue("Elroren Sans (TrueType)", "elrsans.ttf")
        ' The registry value name carries " (TrueType)" but the lookup passes only the family
        ' name, so a match shows the suffix is tried.
        Assert.Equal("elrsans.ttf", CommonUtilities.Util.findFont("Elroren Sans"))
        ' A family with no entry in the Fonts key gives Nothing rather than a file name.
        Assert.Null(CommonUtilities.Util.findFont("No Such Font"))
        ' A later NT version, which getOSVer doesn't name, reads the same key.
        Environment.SetEnvironmentVariable("WINVER_MAJOR", "6")
        Try
            Assert.Equal("elrsans.ttf", CommonUtilities.Util.findFont("Elroren Sans"))
        Finally
            ' Removing the override restores the default version fields for the tests that follow.
            Environment.SetEnvironmentVariable("WINVER_MAJOR", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub GetWindowsDirectoryNamesTheWindowsFolder()
        ' The expected folder comes from the WINDIR environment variable, so the check needs that
        ' variable set.
        Assert.Equal(Environment.GetEnvironmentVariable("WINDIR"), CommonUtilities.Util.GetWindowsDirectory())
    End Sub

    ''' <summary>
    ''' Subclassing reaches the protected OnPaint: Paint draws the bar into a bitmap of the
    ''' control's own size, so pixels can be read without the control ever being shown.
    ''' </summary>
    Private Class PaintedBar
        Inherits Progress_Bar_Trial.PercentProgressBar
        Public Function Paint() As Drawing.Bitmap
            Dim bmp As New Drawing.Bitmap(Width, Height)
            OnPaint(New PaintEventArgs(Drawing.Graphics.FromImage(bmp), ClientRectangle))
            Return bmp
        End Function
    End Class

    <Fact>
    Public Sub PercentProgressBarFillsItsShareAndClampsTheValue()
        Dim bar As New PaintedBar With {.Size = New Drawing.Size(200, 20), .Maximum = 200, .Minimum = 100}
        ' 150 lies halfway through 100..200, so about half of the 200-pixel width is filled: x 90
        ' must be blue and x 110 must not be.
        bar.Value = 150
        Dim bmp As Drawing.Bitmap = bar.Paint()
        Assert.Equal(Drawing.Color.Blue.ToArgb(), bmp.GetPixel(90, 3).ToArgb())
        Assert.NotEqual(Drawing.Color.Blue.ToArgb(), bmp.GetPixel(110, 3).ToArgb())
        ' The percent drawn counts from Minimum, as the bar does.
        Assert.Equal(50, CInt(GetType(Progress_Bar_Trial.PercentProgressBar).GetField("intper", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(bar)))
        ' Out-of-range values are clamped, not rejected: 500 becomes Maximum 200, and 5 becomes
        ' Minimum 100.
        bar.Value = 500
        Assert.Equal(200, bar.Value)
        bar.Value = 5
        Assert.Equal(100, bar.Value)
        ' An empty range, 100 to 100, takes its value and paints.
        bar.Maximum = 100
        bar.Value = 100
        ' No assertion follows, so the test only requires that painting completes when the range
        ' width is zero.
        bar.Paint()
    End Sub
End Class
