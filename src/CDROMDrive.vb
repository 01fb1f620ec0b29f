' Describes the optical drive seen by WMI's Win32_CDROMDrive class, one labelled text line per
' property. All methods share the searcher field, run its query afresh on each call and return
' after inspecting the first drive. On a machine with several drives the rest are never reported,
' and separate calls could describe different drives if the set changes between them. Missing
' properties give a "not Available" message and IsMediaLoaded gives False. With no drives at all,
' a method returns Nothing, or False for IsMediaLoaded.
Imports System.Management

Public Class CDROMDrive
    ''' <summary>
    ''' Created once per instance; each Get call below re-executes the query, so media state
    ''' reflects the moment of the call.
    ''' </summary>
    Private searcher As New ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_CDROMDrive")

    Public Function GetCompressionMethod() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("CompressionMethod") IsNot Nothing Then
                Return "Compression Method: " & queryObj("CompressionMethod").ToString()
            Else
                Return "Compression Method not Available"
            End If
        Next
    End Function


    Public Function GetDefBlockSize() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("DefaultBlockSize") IsNot Nothing Then
                ' The number is appended as its plain ToString text with no unit conversion, so
                ' the "(In Bytes)" label depends on the unit WMI reports.
                Return "Default Block Size (In Bytes): " & queryObj("DefaultBlockSize").ToString()
            Else
                Return "Default Block Size (In Bytes) not Available"
            End If
        Next
    End Function


    Public Function GetDeviceID() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("DeviceID") IsNot Nothing Then
                ' The ID is printed as-is and can show which drive the other getters read, as long
                ' as the set of drives does not change between calls.
                Return "Device ID: " & queryObj("DeviceID").ToString()
            Else
                Return "Device ID not Available"
            End If
        Next
    End Function


    Public Function GetDriveLetter() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("Drive") IsNot Nothing Then
                Return "Drive Letter: " & queryObj("Drive").ToString()
            Else
                Return "Drive Letter not Available"
            End If
        Next
    End Function


    Public Function GetInstallDate() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("InstallDate") IsNot Nothing Then
                Return "Install Date: " & queryObj("InstallDate").ToString()
            Else
                Return "Install Date not Available"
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


    Public Function GetMaxBlockSize() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("MaxBlockSize") IsNot Nothing Then
                Return "Max. Block Size (In Bytes): " & queryObj("MaxBlockSize").ToString()
            Else
                Return "Max. Block Size (In Bytes) not Available"
            End If
        Next
    End Function


    Public Function GetMaxComponentLength() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("MaximumComponentLength") IsNot Nothing Then
                ' The property is presented as a filename length in characters; the value itself
                ' is neither checked nor converted.
                Return "Max. Filename Length (In Chars): " & queryObj("MaximumComponentLength").ToString()
            Else
                Return "Max Filename Length (In Chars) not Available"
            End If
        Next
    End Function


    Public Function GetMaxMediaSize() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("MaxMediaSize") IsNot Nothing Then
                Return "Max. Media Size: " & queryObj("MaxMediaSize").ToString()
            Else
                Return "Max. Media Size not Available"
            End If
        Next
    End Function


    Public Function IsMediaLoaded() As Boolean
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("MediaLoaded") IsNot Nothing Then
                ' The value is turned into text and parsed back, so it must read True or False.
                ' When WMI gives no value, the drive is reported as empty rather than loaded.
                Return Boolean.Parse(queryObj("MediaLoaded").ToString())
            Else
                Return False
            End If
        Next
    End Function


    Public Function GetMediaType() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("MediaType") IsNot Nothing Then
                Return "Media Type: " & queryObj("MediaType").ToString()
            Else
                Return "Media Type not Available"
            End If
        Next
    End Function


    Public Function GetMfrAssignedRevLevel() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("MfrAssignedRevisionLevel") IsNot Nothing Then
                ' The revision level is appended exactly as WMI returns it, without parsing.
                Return "Revision Level: " & queryObj("MfrAssignedRevisionLevel").ToString()
            Else
                Return "Revision Level not Available"
            End If
        Next
    End Function


    Public Function GetMinBlockSize() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("MinBlockSize") IsNot Nothing Then
                Return "Min. Block Size: " & queryObj("MinBlockSize").ToString()
            Else
                Return "Min. Block Size not Available"
            End If
        Next
    End Function


    Public Function GetNoOfMediaSupported() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("NumberOfMediaSupported") IsNot Nothing Then
                ' Only a null property triggers the unavailable message, so a drive reporting zero
                ' gives "Number of Media Supported: 0".
                Return "Number of Media Supported: " & queryObj("NumberOfMediaSupported").ToString()
            Else
                Return "Number of Media Supported not Available"
            End If
        Next
    End Function


End Class
