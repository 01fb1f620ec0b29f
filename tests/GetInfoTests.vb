''' <summary>
''' Each test writes its own repository and points WMI_REPOSITORY at it. The tests share that
''' variable, so they all stand in this one class, which xunit runs one test at a time.
''' </summary>
Public Class GetInfoTests
    ''' <summary>
    ''' Writes the lines to repository.ini in the working directory, replacing the previous test's
    ''' file, then points WMI_REPOSITORY at it. The stub searcher rereads the file on every Get, so
    ''' objects created afterwards see only these lines. Called with no lines, it writes an empty
    ''' file, so no instance exists.
    ''' </summary>
    Private Shared Sub UseRepository(ParamArray lines As String())
        IO.File.WriteAllLines("repository.ini", lines)
        Environment.SetEnvironmentVariable("WMI_REPOSITORY", "repository.ini")
    End Sub

    <Fact>
    Public Sub BIOSDetails()
        ' The two BIOSVersion[] lines build a two-element array, which GetBIOSVer is expected to
        ' join with ", ". SerialNumber= stores an empty string, not Nothing, so that getter still
        ' gives its label rather than "not Available".
        UseRepository("[Win32_BIOS]", "BIOSVersion[]=DELL - 1072009", "BIOSVersion[]=1.7.0", "BuildNumber=7", "CodeSet=cp437",
                      "CurrentLanguage=en|US", "IdentificationCode=ID-1", "InstallableLanguages=2",
                      "InstallDate=20240101", "LanguageEdition=EN", "Manufacturer=Dell Inc.",
                      "OtherTargetOS=none", "ReleaseDate=20240312", "SerialNumber=")
        Dim bios As New BIOS()
        Assert.Equal("Version: DELL - 1072009, 1.7.0", bios.GetBIOSVer())
        Assert.Equal("Build Number: 7", bios.GetBuildNo())
        Assert.Equal("Code Set: cp437", bios.GetCodeSet())
        Assert.Equal("Current Language: en|US", bios.GetCurrentLang())
        Assert.Equal("Identification Code: ID-1", bios.getIdentCode())
        Assert.Equal("Installable Languages: 2", bios.GetInstallableLangs())
        Assert.Equal("Install Date: 20240101", bios.GetInstallDate())
        Assert.Equal("Language Edition: EN", bios.GetLangEdition())
        Assert.Equal("Manufacturer: Dell Inc.", bios.GetManufacturer())
        Assert.Equal("Other Target OS: none", bios.GetOtherTargetOS())
        Assert.Equal("Release Date: 20240312", bios.GetReleaseDate())
        ' The trailing space is the separator after the label, followed by the empty value.
        Assert.Equal("Serial Number: ", bios.GetSerialNumber())
    End Sub

    <Fact>
    Public Sub PrimaryBIOS()
        ' The stub keeps the value as the string "False"; the test expects IsPrimaryBIOS to read
        ' it as the Boolean False.
        UseRepository("[Win32_BIOS]", "PrimaryBIOS=False")
        Assert.False(New BIOS().IsPrimaryBIOS())
    End Sub

    <Fact>
    Public Sub BootConfiguration()
        UseRepository("[Win32_BootConfiguration]", "BootDirectory=C:\WINDOWS", "ConfigurationPath=C:\CFG",
                      "LastDrive=Z:", "ScratchDirectory=C:\SCRATCH", "TempDirectory=C:\TEMP")
        Dim boot As New BootConfig()
        Assert.Equal("Boot Directory: C:\WINDOWS", boot.GetBootDir())
        Assert.Equal("Configuration Path: C:\CFG", boot.GetConfigPath())
        Assert.Equal("Last Drive to be Assigned: Z:", boot.GetLastDrive())
        Assert.Equal("Scratch Directory: C:\SCRATCH", boot.GetScratchDir())
        Assert.Equal("Temp Directory: C:\TEMP", boot.GetTempDir())
    End Sub

    <Fact>
    Public Sub OpticalDriveDetails()
        ' Numbers are stored as strings too: "DefaultBlockSize=2048" gives the string "2048",
        ' which the getter is expected to show unchanged.
        UseRepository("[Win32_CDROMDrive]", "CompressionMethod=none", "DefaultBlockSize=2048", "DeviceID=IDE\CD0",
                      "Drive=D:", "InstallDate=20230505", "Manufacturer=HL-DT-ST", "MaxBlockSize=4096",
                      "MaximumComponentLength=255", "MaxMediaSize=8500000", "MediaType=DVD Writer",
                      "MfrAssignedRevisionLevel=LT20", "MinBlockSize=512", "NumberOfMediaSupported=3")
        Dim drive As New CDROMDrive()
        Assert.Equal("Compression Method: none", drive.GetCompressionMethod())
        Assert.Equal("Default Block Size (In Bytes): 2048", drive.GetDefBlockSize())
        Assert.Equal("Device ID: IDE\CD0", drive.GetDeviceID())
        Assert.Equal("Drive Letter: D:", drive.GetDriveLetter())
        Assert.Equal("Install Date: 20230505", drive.GetInstallDate())
        Assert.Equal("Manufacturer: HL-DT-ST", drive.GetManufacturer())
        Assert.Equal("Max. Block Size (In Bytes): 4096", drive.GetMaxBlockSize())
        ' Labels need not match property names: MaximumComponentLength appears as "Max. Filename
        ' Length (In Chars)".
        Assert.Equal("Max. Filename Length (In Chars): 255", drive.GetMaxComponentLength())
        Assert.Equal("Max. Media Size: 8500000", drive.GetMaxMediaSize())
        Assert.Equal("Media Type: DVD Writer", drive.GetMediaType())
        Assert.Equal("Revision Level: LT20", drive.GetMfrAssignedRevLevel())
        Assert.Equal("Min. Block Size: 512", drive.GetMinBlockSize())
        Assert.Equal("Number of Media Supported: 3", drive.GetNoOfMediaSupported())
    End Sub

    <Fact>
    Public Sub DiscLoaded()
        UseRepository("[Win32_CDROMDrive]", "MediaLoaded=True")
        Assert.True(New CDROMDrive().IsMediaLoaded())
    End Sub

    <Fact>
    Public Sub NullPropertyGivesNotAvailable()
        ' Each class has an instance with no properties, so every lookup yields Nothing. The
        ' getters then say "not Available", while the two Booleans differ: IsPrimaryBIOS gives
        ' True and IsMediaLoaded gives False.
        UseRepository("[Win32_BIOS]", "[Win32_BootConfiguration]", "[Win32_CDROMDrive]")
        Assert.Equal("Version not Available", New BIOS().GetBIOSVer())
        Assert.True(New BIOS().IsPrimaryBIOS())
        Assert.Equal("Boot Directory not Available", New BootConfig().GetBootDir())
        Assert.Equal("Device ID not Available", New CDROMDrive().GetDeviceID())
        Assert.False(New CDROMDrive().IsMediaLoaded())
    End Sub

    <Fact>
    Public Sub NoInstanceGivesNothing()
        ' An empty repository makes Get return an empty list. Here the getters give Nothing,
        ' unlike the "not Available" text for an instance that lacks the property, and both
        ' Booleans give False.
        UseRepository()
        Assert.Null(New BIOS().GetBIOSVer())
        Assert.False(New BIOS().IsPrimaryBIOS())
        Assert.Null(New BootConfig().GetBootDir())
        Assert.Null(New CDROMDrive().GetDeviceID())
        Assert.False(New CDROMDrive().IsMediaLoaded())
    End Sub

    <Fact>
    Public Sub OnlyFirstInstanceIsRead()
        ' There are two CD-ROM instances, and the expected D: and False both come from the first
        ' one, so the E: instance is ignored.
        UseRepository("[Win32_CDROMDrive]", "Drive=D:", "MediaLoaded=False", "[Win32_CDROMDrive]", "Drive=E:", "MediaLoaded=True")
        Dim drive As New CDROMDrive()
        Assert.Equal("Drive Letter: D:", drive.GetDriveLetter())
        Assert.False(drive.IsMediaLoaded())
    End Sub
End Class
