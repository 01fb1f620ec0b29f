''' <summary>
''' A plain stand-in for the Windows WMI service, used where WMI does not exist. It answers
''' "SELECT * FROM Class" from the text repository file named by WMI_REPOSITORY: a line
''' "[Class]" starts an instance, a line "Name=Value" sets one of its properties, a line
''' "Name[]=Value" adds Value to its string array property Name.
''' </summary>
Public Class ManagementObjectSearcher
    Private className As String

    Public Sub New(scope As String, queryString As String)
        className = queryString.Substring(queryString.LastIndexOf(" ") + 1)
    End Sub

    ''' <summary>
    ''' Reads the repository afresh, so each call sees the file as it is now.
    ''' </summary>
    Public Function [Get]() As List(Of ManagementObject)
        Dim rows As New List(Of ManagementObject)
        Dim current As ManagementObject = Nothing
        For Each line As String In IO.File.ReadAllLines(Environment.GetEnvironmentVariable("WMI_REPOSITORY"))
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                current = If(line.Substring(1, line.Length - 2) = className, New ManagementObject(), Nothing)
                If current IsNot Nothing Then rows.Add(current)
            ElseIf current IsNot Nothing AndAlso line.Contains("=") Then
                Dim at As Integer = line.IndexOf("=")
                Dim name As String = line.Substring(0, at)
                If name.EndsWith("[]") Then
                    name = name.Substring(0, name.Length - 2)
                    current.Properties(name) = If(TryCast(current(name), String()), New String() {}).Append(line.Substring(at + 1)).ToArray()
                Else
                    current.Properties(name) = line.Substring(at + 1)
                End If
            End If
        Next
        Return rows
    End Function
End Class

Public Class ManagementObject
    Friend Properties As New Dictionary(Of String, Object)

    ''' <summary>
    ''' A property the instance does not list is Nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(propertyName As String) As Object
        Get
            Dim value As Object = Nothing
            Properties.TryGetValue(propertyName, value)
            Return value
        End Get
    End Property
End Class
