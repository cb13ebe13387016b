''' <summary>
''' Shows this machine's application key, the serial number that DriveInfoApp reads from the disks
''' into txtAppKey. GetSerialNumber gives the same key to frmMain's licence check.
''' </summary>
Public Class frmRegistration

    ''' <summary>
    ''' Runs the disk query, which writes the key into txtAppKey, and returns that text; a disk that
    ''' reports no serial gives "None".
    ''' </summary>
    Public Function GetSerialNumber() As String
        Dim driveInfo As New DriveInfoApp
        driveInfo.GetDriveInfo()
        Return txtAppKey.Text
    End Function

    Private Sub frmRegistration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetSerialNumber()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
