' Reports boot settings from WMI's Win32_BootConfiguration class as labelled text lines. Every
' method shares the one searcher, reruns its query, reads only the first instance, and returns
' "Label: value" or a "not Available" message. If the query returns nothing, the method returns
' Nothing.
Imports System.Management

Public Class BootConfig
    Private searcher As New ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_BootConfiguration")


    Public Function GetBootDir() As String
        ' Returning inside the loop means that if several boot configurations are reported, only
        ' the first in WMI's order is ever described.
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("BootDirectory") IsNot Nothing Then
                Return "Boot Directory: " & queryObj("BootDirectory").ToString()
            Else
                Return "Boot Directory not Available"
            End If
        Next
    End Function


    Public Function GetConfigPath() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("ConfigurationPath") IsNot Nothing Then
                Return "Configuration Path: " & queryObj("ConfigurationPath").ToString()
            Else
                Return "Configuration Path not Available"
            End If
        Next
    End Function


    Public Function GetLastDrive() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("LastDrive") IsNot Nothing Then
                Return "Last Drive to be Assigned: " & queryObj("LastDrive").ToString()
            Else
                Return "Last Drive to be Assigned not Available"
            End If
        Next
    End Function


    Public Function GetScratchDir() As String
        For Each queryObj As ManagementObject In searcher.Get()
            If queryObj("ScratchDirectory") IsNot Nothing Then
                Return "Scratch Directory: " & queryObj("ScratchDirectory").ToString()
            Else
                Return "Scratch Directory not Available"
            End If
        Next
    End Function


    Public Function GetTempDir() As String
        For Each queryObj As ManagementObject In searcher.Get()
            ' Directory values are passed through as WMI reports them, with no check that the path
            ' exists.
            If queryObj("TempDirectory") IsNot Nothing Then
                Return "Temp Directory: " & queryObj("TempDirectory").ToString()
            Else
                Return "Temp Directory not Available"
            End If
        Next
    End Function
End Class
