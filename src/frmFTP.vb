Imports System.IO
Imports System.Net

''' <summary>
''' Uploads the flyer that the Preview step wrote (CurrentFlyer/Flyer.jpg) to an FTP server. The
''' server, user name, password and file name come from My.Settings and are saved back to them on
''' Upload. Errors are shown in a message box and the form stays open.
''' </summary>
Public Class frmFTP

    Private Sub frmFTP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtServer.Text = My.Settings.FTPServer
        txtUserName.Text = My.Settings.UserName
        txtPassword.Text = My.Settings.Password
        txtFileName.Text = My.Settings.FileName
    End Sub

    ''' <summary>
    ''' Sends the flyer to ftp://server/file name, so a server such as "host:2121" names its port.
    ''' </summary>
    Private Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.Click
        My.Settings.FTPServer = txtServer.Text
        My.Settings.UserName = txtUserName.Text
        My.Settings.Password = txtPassword.Text
        My.Settings.FileName = txtFileName.Text
        My.Settings.Save()
        Try
            Dim flyer() As Byte = File.ReadAllBytes(Application.StartupPath & "/CurrentFlyer/Flyer.jpg")
            Dim request As FtpWebRequest = CType(WebRequest.Create("ftp://" & txtServer.Text & "/" & txtFileName.Text), FtpWebRequest)
            request.Method = WebRequestMethods.Ftp.UploadFile
            request.Credentials = New NetworkCredential(txtUserName.Text, txtPassword.Text)
            Using stream As Stream = request.GetRequestStream()
                stream.Write(flyer, 0, flyer.Length)
            End Using
            request.GetResponse().Close()
            MsgBox("Flyer Uploaded", MsgBoxStyle.Information, "PRIVIVEX Flyer Creator")
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
