' Reads firmware details for the local machine through WMI's Win32_BIOS class and turns each
' property into a labelled line of text. One searcher, built when the object is created, is shared
' by every method. Each call runs the query again through Get and looks only at the first instance
' returned, returning from inside the loop. A present property gives "Label: value" and an absent
' one gives a "not Available" message, while the Boolean method falls back to a fixed default
' instead. No call order is required.
Imports System.Management

Public Class BIOS
    ''' <summary>
    ''' Query against the root\CIMV2 namespace. It is built once per instance and reused by every
    ''' method, so each result reflects the machine at the moment of the call rather than at
    ''' construction.
    ''' </summary>
    Private searcher As New ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_BIOS")



    Public Function GetBIOSVer() As String
        ' If WMI returns no instances, the loop body never runs and, with no Return after it, the
        ' function yields Nothing. The same holds for every getter in this class.
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("BIOSVersion") IsNot Nothing Then
                ' The property holds a string array, so its elements are joined; an array of "X"
                ' and "Y" gives "Version: X, Y".
                Return "Version: " & String.Join(", ", CType(queryObj("BIOSVersion"), String()))
            Else
                Return "Version not Available"
            End If
        Next
    End Function


    Public Function GetBuildNo() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("BuildNumber") IsNot Nothing Then
                Return "Build Number: " & queryObj("BuildNumber").ToString()
            Else
                Return "Build Number not Available"
            End If
        Next
    End Function


    Public Function GetCodeSet() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("CodeSet") IsNot Nothing Then
                Return "Code Set: " & queryObj("CodeSet").ToString()
            Else
                Return "Code Set not Available"
            End If
        Next
    End Function


    Public Function GetCurrentLang() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("CurrentLanguage") IsNot Nothing Then
                Return "Current Language: " & queryObj("CurrentLanguage").ToString()
            Else
                Return "Current Language not Available"
            End If
        Next
    End Function


    Public Function getIdentCode() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("IdentificationCode") IsNot Nothing Then
                Return "Identification Code: " & queryObj("IdentificationCode").ToString()
            Else
                Return "Identification Code not Available"
            End If
        Next
    End Function


    Public Function GetInstallableLangs() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("InstallableLanguages") IsNot Nothing Then
                ' The value goes through ToString directly, so if WMI supplies a number it appears
                ' as plain digits with no lookup or formatting.
                Return "Installable Languages: " & queryObj("InstallableLanguages").ToString()
            Else
                Return "Installable Languages not Available"
            End If
        Next
    End Function


    Public Function GetInstallDate() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("InstallDate") IsNot Nothing Then
                ' Both InstallDate here and ReleaseDate below are printed as the raw text WMI
                ' supplies, with no conversion to a date.
                Return "Install Date: " & queryObj("InstallDate").ToString()
            Else
                Return "Install Date not Available"
            End If
        Next
    End Function


    Public Function GetLangEdition() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("LanguageEdition") IsNot Nothing Then
                Return "Language Edition: " & queryObj("LanguageEdition").ToString()
            Else
                Return "Language Edition not Available"
            End If
        Next
    End Function


    Public Function GetManufacturer() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("Manufacturer") IsNot Nothing Then
                Return "Manufacturer: " & queryObj("Manufacturer").ToString()
            Else
                Return "Manufacturer not Available"
            End If
        Next
    End Function


    Public Function GetOtherTargetOS() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("OtherTargetOS") IsNot Nothing Then
                Return "Other Target OS: " & queryObj("OtherTargetOS").ToString()
            Else
                Return "Other Target OS not Available"
            End If
        Next
    End Function


    Public Function IsPrimaryBIOS() As Boolean
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("PrimaryBIOS") IsNot Nothing Then
                ' Parse accepts the text True or False, which is what a Boolean's ToString
                ' produces. When the property is missing, the BIOS is treated as primary.
                Return Boolean.Parse(queryObj("PrimaryBIOS").ToString())
            Else
                Return True
            End If
        Next
    End Function


    Public Function GetReleaseDate() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("ReleaseDate") IsNot Nothing Then
                Return "Release Date: " & queryObj("ReleaseDate").ToString()
            Else
                Return "Release Date not Available"
            End If
        Next
    End Function


    Public Function GetSerialNumber() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("SerialNumber") IsNot Nothing Then
                Return "Serial Number: " & queryObj("SerialNumber").ToString()
            Else
                Return "Serial Number not Available"
            End If
        Next
    End Function

End Class
