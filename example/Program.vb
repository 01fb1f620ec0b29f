''' <summary>
''' Prints what each method of BIOS, BootConfig and CDROMDrive returns, one line each.
''' </summary>
Module Program
    ''' <summary>
    ''' Each line printed is whatever string the called method returns. Per the tests, a getter
    ''' gives "Label: value", or "Label not Available" when the property is absent, or Nothing when
    ''' no instance exists, which WriteLine prints as an empty line.
    ''' </summary>
    Sub Main()
        Dim bios As New BIOS()
        Console.WriteLine(bios.GetBIOSVer())
        Console.WriteLine(bios.GetBuildNo())
        Console.WriteLine(bios.GetCodeSet())
        Console.WriteLine(bios.GetCurrentLang())
        Console.WriteLine(bios.getIdentCode())
        Console.WriteLine(bios.GetInstallableLangs())
        Console.WriteLine(bios.GetInstallDate())
        Console.WriteLine(bios.GetLangEdition())
        Console.WriteLine(bios.GetManufacturer())
        Console.WriteLine(bios.GetOtherTargetOS())
        ' Concatenating a Boolean with & turns it into its text, so this prints "Primary BIOS:
        ' True" or "Primary BIOS: False".
        Console.WriteLine("Primary BIOS: " & bios.IsPrimaryBIOS())
        Console.WriteLine(bios.GetReleaseDate())
        Console.WriteLine(bios.GetSerialNumber())

        ' BootConfig getters follow the same label pattern, for example "Boot Directory:
        ' C:\WINDOWS" in the tests.
        Dim boot As New BootConfig()
        Console.WriteLine(boot.GetBootDir())
        Console.WriteLine(boot.GetConfigPath())
        Console.WriteLine(boot.GetLastDrive())
        Console.WriteLine(boot.GetScratchDir())
        Console.WriteLine(boot.GetTempDir())

        Dim drive As New CDROMDrive()
        Console.WriteLine(drive.GetCompressionMethod())
        Console.WriteLine(drive.GetDefBlockSize())
        Console.WriteLine(drive.GetDeviceID())
        Console.WriteLine(drive.GetDriveLetter())
        Console.WriteLine(drive.GetInstallDate())
        Console.WriteLine(drive.GetManufacturer())
        Console.WriteLine(drive.GetMaxBlockSize())
        Console.WriteLine(drive.GetMaxComponentLength())
        Console.WriteLine(drive.GetMaxMediaSize())
        ' This uses the same Boolean-to-text conversion as the Primary BIOS line, giving "Media
        ' Loaded: True" or "Media Loaded: False".
        Console.WriteLine("Media Loaded: " & drive.IsMediaLoaded())
        Console.WriteLine(drive.GetMediaType())
        Console.WriteLine(drive.GetMfrAssignedRevLevel())
        Console.WriteLine(drive.GetMinBlockSize())
        Console.WriteLine(drive.GetNoOfMediaSupported())
    End Sub
End Module
