Imports System.Management

Class DriveInfoApp

    ''' <summary>
    ''' Builds one record per disk drive in two passes, model and interface type first, then
    ''' serial numbers, and copies a serial into the registration form's key box.
    ''' </summary>
    Public Sub GetDriveInfo()
        Dim arrDriveInfo As New ArrayList
        Dim di As DriveInfo
        Dim searcher As ManagementObjectSearcher

        searcher = New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive")
        For Each oReturn As ManagementObject In searcher.Get
            di = New DriveInfo
            di.Model = oReturn("Model").ToString()
            di.Type = oReturn("InterfaceType").ToString()
            arrDriveInfo.Add(di)
        Next

        ' Media entries are paired with drive records by position, so both queries must list
        ' drives in the same order, and this one must return no more entries than drives.
        searcher = New ManagementObjectSearcher("SELECT * FROM Win32_PhysicalMedia")
        Dim i As Integer = 0
        For Each oReturn As ManagementObject In searcher.Get
            di = arrDriveInfo(i)
            ' A drive that reports no serial gets the literal text "None", which can end up as
            ' the key.
            If oReturn("SerialNumber") Is Nothing Then
                di.SerialNumber = "None"
            Else
                di.SerialNumber = oReturn("SerialNumber").ToString()
            End If
            i = i + 1
        Next

        ' Each pass overwrites the text box, so it ends with the last drive's serial; with no
        ' drives it stays unchanged.
        For Each di In arrDriveInfo
            frmRegistration.txtAppKey.Text = di.SerialNumber
        Next
    End Sub

End Class

''' <summary>
''' Plain holder whose fields are filled across the two query passes above.
''' </summary>
Class DriveInfo

    Private _model As String
    Private _type As String
    Private _serialNumber As String

    Public Property Model() As String
        Get
            Return _model
        End Get
        Set(ByVal Value As String)
            _model = Value
        End Set
    End Property

    Public Property Type() As String
        Get
            Return _type
        End Get
        Set(ByVal Value As String)
            _type = Value
        End Set
    End Property

    Public Property SerialNumber() As String
        Get
            Return _serialNumber
        End Get
        Set(ByVal Value As String)
            _serialNumber = Value
        End Set
    End Property

End Class
