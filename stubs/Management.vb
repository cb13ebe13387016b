' Stand-in for System.Management (WMI), which Mono does not implement: answers the two queries
' that the flyer program makes, Win32_DiskDrive (Model, InterfaceType) and Win32_PhysicalMedia
' (SerialNumber), from this machine's disks as /sys/block shows them, one entry per disk, in the
' same order for both queries.
Imports System.Collections.Generic
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Global.System.Management

    Public Class ManagementObject
        Private ReadOnly _values As New Dictionary(Of String, Object)

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Dim value As Object = Nothing
                _values.TryGetValue(propertyName, value)
                Return value
            End Get
        End Property

        Friend Sub SetValue(ByVal propertyName As String, ByVal value As Object)
            _values(propertyName) = value
        End Sub
    End Class

    Public Class ManagementObjectSearcher
        Private ReadOnly _query As String

        Public Sub New(ByVal queryString As String)
            _query = queryString
        End Sub

        Public Function [Get]() As List(Of ManagementObject)
            Dim result As New List(Of ManagementObject)
            If Not Directory.Exists("/sys/block") Then Return result
            Dim disks As New List(Of String)(Directory.GetDirectories("/sys/block"))
            disks.Sort(StringComparer.Ordinal)
            For Each disk As String In disks
                ' A disk has a device behind it; loop, RAM and other virtual block devices do not.
                If Not Directory.Exists(Path.Combine(disk, "device")) Then Continue For
                Dim item As New ManagementObject
                If _query.Contains("Win32_DiskDrive") Then
                    item.SetValue("Model", If(ReadFirst(disk, "device/model", "device/vendor"), ""))
                    item.SetValue("InterfaceType", InterfaceOf(RealPath(disk)))
                ElseIf _query.Contains("Win32_PhysicalMedia") Then
                    item.SetValue("SerialNumber", ReadFirst(disk, "device/serial", "serial"))
                End If
                result.Add(item)
            Next
            Return result
        End Function

        <DllImport("libc")> Private Shared Function realpath(ByVal path As String, ByVal resolved As IntPtr) As IntPtr
        End Function

        <DllImport("libc")> Private Shared Sub free(ByVal pointer As IntPtr)
        End Sub

        ''' <summary>The disk's place in the device tree, through the links of /sys/block.</summary>
        Private Shared Function RealPath(ByVal disk As String) As String
            Dim resolved As IntPtr = realpath(disk, IntPtr.Zero)
            If resolved = IntPtr.Zero Then Return disk
            RealPath = Marshal.PtrToStringAnsi(resolved)
            free(resolved)
        End Function

        Private Shared Function InterfaceOf(ByVal devicePath As String) As String
            If devicePath.Contains("/usb") Then Return "USB"
            If devicePath.Contains("/ata") Then Return "IDE"
            Return "SCSI"
        End Function

        ''' <summary>The trimmed text of the first of the files that exists and is not blank, else Nothing.</summary>
        Private Shared Function ReadFirst(ByVal disk As String, ByVal ParamArray names As String()) As String
            For Each name As String In names
                Dim file As String = Path.Combine(disk, name)
                If IO.File.Exists(file) Then
                    Dim text As String = IO.File.ReadAllText(file).Trim()
                    If text <> "" Then Return text
                End If
            Next
            Return Nothing
        End Function
    End Class

End Namespace
