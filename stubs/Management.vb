' Stand-in for System.Management (WMI), whose Mono build throws NotImplementedException for
' every query. Answers the two queries of FormularioRegistro from this machine's own files.
Imports System.IO
Imports System.Text.RegularExpressions

Namespace System.Management

    Public Class ManagementObjectSearcher

        Private ReadOnly _query As String

        Public Sub New(queryString As String)
            _query = queryString
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Dim m As Match = Regex.Match(_query, "^\s*SELECT\s+(\w+)\s+FROM\s+(\w+)\s*$", RegexOptions.IgnoreCase)
            If Not m.Success Then Throw New ArgumentException("Invalid query")
            Dim name As String = m.Groups(1).Value
            Dim value As Object
            Select Case m.Groups(2).Value.ToLowerInvariant()
                Case "win32_processor" : value = If(name.Equals("ProcessorId", StringComparison.OrdinalIgnoreCase), ProcessorId(), Nothing)
                Case "win32_baseboard" : value = If(name.Equals("SerialNumber", StringComparison.OrdinalIgnoreCase), BoardSerial(), Nothing)
                ' Any other class throws ArgumentException here, whereas WMI reports an unknown
                ' class as a ManagementException.
                Case Else : Throw New ArgumentException("Invalid class")
            End Select
            ' Exactly one object comes back, even when its value is Nothing, whereas WMI yields
            ' one object per instance, such as one per processor.
            Return New ManagementObjectCollection(New ManagementObject(name, value))
        End Function

        ' The first processor's identity from /proc/cpuinfo: vendor, family, model and stepping on
        ' x86, implementer and part on Arm.
        Private Shared Function ProcessorId() As String
            If Not File.Exists("/proc/cpuinfo") Then Return Nothing
            Dim fields As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each line As String In File.ReadLines("/proc/cpuinfo")
                If line.Trim().Length = 0 AndAlso fields.Count > 0 Then Exit For
                Dim colon As Integer = line.IndexOf(":"c)
                If colon > 0 Then
                    Dim key As String = line.Substring(0, colon).Trim()
                    If Not fields.ContainsKey(key) Then fields(key) = line.Substring(colon + 1).Trim()
                End If
            Next
            Dim keys As String() = If(fields.ContainsKey("vendor_id"),
                {"vendor_id", "cpu family", "model", "stepping"},
                {"CPU implementer", "CPU architecture", "CPU variant", "CPU part", "CPU revision"})
            Dim parts As New List(Of String)
            For Each key As String In keys
                If fields.ContainsKey(key) Then parts.Add(fields(key))
            Next
            Return If(parts.Count = 0, Nothing, String.Join("-", parts))
        End Function

        Private Shared Function BoardSerial() As String
            Try
                Dim serial As String = File.ReadAllText("/sys/class/dmi/id/board_serial").Trim()
                Return If(serial.Length = 0, Nothing, serial)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable

        Private ReadOnly _items As ManagementObject()

        Friend Sub New(ParamArray items As ManagementObject())
            _items = items
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function

    End Class

    Public Class ManagementObject

        Private ReadOnly _name As String
        Private ReadOnly _value As Object

        Friend Sub New(name As String, value As Object)
            _name = name
            _value = value
        End Sub

        Default Public ReadOnly Property Item(propertyName As String) As Object
            Get
                ' An unknown property throws ArgumentException here, where the real class throws
                ' ManagementException.
                If Not propertyName.Equals(_name, StringComparison.OrdinalIgnoreCase) Then Throw New ArgumentException("Not found")
                Return _value
            End Get
        End Property

    End Class

End Namespace
