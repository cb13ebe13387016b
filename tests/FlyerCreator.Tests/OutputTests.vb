' Covers the step-4 outputs: email composed as a file in the Outbox folder, the registration key,
' and FTP upload to a local server. The mail tests clear the Outbox first, so the single .eml file
' found belongs to the current test. The upload tests run inside WithFtpServer, which starts a
' Python FTP server on a free loopback port with a new folder and, in a Finally, stops it and
' deletes the folder. Upload fills in the upload window and returns the messages it shows.
Imports FlyerCreator

''' <summary>Mailing and uploading the flyer, and the registration window.</summary>
Public Class OutputTests

    Private Shared ReadOnly Outbox As String = Application.StartupPath & "/Outbox"

    <Fact>
    Public Sub EmailComposesTheFlyerMailIntoTheOutbox()
        If RanInProgramFolder(Me) Then Return
        If Directory.Exists(Outbox) Then Directory.Delete(Outbox, True)
        Dim main As frmMain = PreviewTests.ToPreview("Sale.jpg")
        Click(main.btnEmail)
        Dim mail As String = File.ReadAllText(Directory.GetFiles(Outbox, "*.eml").Single())
        Assert.Matches("(?m)^To: someone@somewhere\.com", mail)
        Assert.Matches("(?m)^Subject: Flyer", mail)
        ' The flyer travels as an attachment named Flyer.jpg; the pattern allows the name to be
        ' quoted or not.
        Assert.Matches("filename=""?Flyer\.jpg", mail)
    End Sub

    <Fact>
    Public Sub EmailWithoutTheFlyerFileShowsTheErrorAndSendsNothing()
        If RanInProgramFolder(Me) Then Return
        If Directory.Exists(Outbox) Then Directory.Delete(Outbox, True)
        Dim main As frmMain = LayoutTests.ToEnterData("Sale.jpg")
        ' Stopping at step 4 without MergeTemplate leaves Flyer.jpg unwritten, so the mail has
        ' nothing to attach.
        Click(main.btnNext)
        Dim messages As List(Of String) = Answering(Sub(box) Press(box, "OK"), Sub() Click(main.btnEmail))
        Assert.Contains(messages, Function(m) m.Contains("Flyer.jpg"))
        ' Passes when the Outbox is either absent or empty.
        Assert.False(Directory.Exists(Outbox) AndAlso Directory.GetFiles(Outbox).Any())
    End Sub

    <Fact>
    Public Sub RegisterShowsThisMachinesDiskSerialAsTheKey()
        If RanInProgramFolder(Me) Then Return
        Dim serial As String = "None"
        ' Block devices are walked in ordinal name order, and only those with a device folder
        ' count. Each such disk overwrites serial, so the last one decides, giving "None" when
        ' none of its serial files holds text.
        For Each disk As String In Directory.GetDirectories("/sys/block").OrderBy(Function(d) d, StringComparer.Ordinal)
            If Not Directory.Exists(disk & "/device") Then Continue For
            Dim shown As String = {disk & "/device/serial", disk & "/serial"}.Where(AddressOf File.Exists).Select(Function(f) File.ReadAllText(f).Trim()).FirstOrDefault(Function(t) t <> "")
            serial = If(shown, "None")
        Next
        Dim main As frmMain = StartMain()
        Click(main.btnRegister)
        Dim registration As frmRegistration = Application.OpenForms.OfType(Of frmRegistration).Single()
        Assert.Equal(serial, registration.txtAppKey.Text)
        Assert.Equal(serial, registration.GetSerialNumber())
    End Sub

    ''' <summary>
    ''' Runs test with a new folder served by FTP on this machine, on a free port, for user "flyer"
    ''' with password "secret"; the server and the folder go afterwards.
    ''' </summary>
    Private Shared Sub WithFtpServer(ByVal test As Action(Of String, Integer))
        Dim folder As String = Path.Combine(Path.GetTempPath(), "flyer-ftp-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        ' Port 0 lets the system choose a free port; the listener is stopped at once so the server
        ' can bind that port.
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Dim arguments As String = "-m pyftpdlib -p " & port & " -w -d """ & folder & """ -u flyer -P secret -i 127.0.0.1"
        Using server As Diagnostics.Process = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("/usr/bin/python3", arguments) With {.UseShellExecute = False, .RedirectStandardError = True})
            ' Reading standard error in the background keeps that redirected pipe from filling and
            ' stalling the server.
            server.StandardError.ReadToEndAsync()
            Try
                ' Up to 50 tries, 100 ms apart (about 5 seconds), wait for the server to accept a
                ' connection; the test runs after the loop either way.
                For attempt As Integer = 1 To 50
                    Try
                        Using client As New Net.Sockets.TcpClient("127.0.0.1", port)
                        End Using
                        Exit For
                    Catch ex As Net.Sockets.SocketException
                        Threading.Thread.Sleep(100)
                    End Try
                Next
                test(folder, port)
            Finally
                server.Kill()
                Directory.Delete(folder, True)
            End Try
        End Using
    End Sub

    ''' <summary>Upload on step 4, then fills the upload window and presses its Upload.</summary>
    Private Shared Function Upload(ByVal main As frmMain, ByVal port As Integer, ByVal password As String) As List(Of String)
        Click(main.btnUpload)
        Dim ftp As frmFTP = Application.OpenForms.OfType(Of frmFTP).Single()
        ' The port goes in the server box after a colon.
        ftp.txtServer.Text = "127.0.0.1:" & port
        ftp.txtUserName.Text = "flyer"
        ftp.txtPassword.Text = password
        ftp.txtFileName.Text = "spring-sale.jpg"
        Return Answering(Sub(box) Press(box, "OK"), Sub() Click(ftp.btnUpload))
    End Function

    <Fact>
    Public Sub UploadSendsTheFlyerAndKeepsTheSettings()
        If RanInProgramFolder(Me) Then Return
        WithFtpServer(Sub(folder, port)
                          Dim main As frmMain = PreviewTests.ToPreview("Sale.jpg")
                          Assert.Equal({"Flyer Uploaded"}, Upload(main, port, "secret"))
                          Assert.Equal(File.ReadAllBytes(Application.StartupPath & "/CurrentFlyer/Flyer.jpg"), File.ReadAllBytes(folder & "/spring-sale.jpg"))
                          ' Reload rereads the stored settings, so the asserts see what the upload
                          ' saved rather than values held in memory.
                          Global.FlyerCreator.My.MySettings.Default.Reload()
                          Assert.Equal("127.0.0.1:" & port, Global.FlyerCreator.My.MySettings.Default.FTPServer)
                          Assert.Equal("spring-sale.jpg", Global.FlyerCreator.My.MySettings.Default.FileName)
                      End Sub)
    End Sub

    <Fact>
    Public Sub UploadWithAWrongPasswordShowsTheRefusalAndSendsNothing()
        If RanInProgramFolder(Me) Then Return
        WithFtpServer(Sub(folder, port)
                          Dim main As frmMain = PreviewTests.ToPreview("Sale.jpg")
                          Dim messages As List(Of String) = Upload(main, port, "wrong")
                          ' 530 is the FTP reply for a refused login; after it, the upload window
                          ' stays open.
                          Assert.Contains(messages, Function(m) m.Contains("530"))
                          Assert.Empty(Directory.GetFiles(folder))
                          Assert.True(Application.OpenForms.OfType(Of frmFTP).Single().Visible)
                      End Sub)
    End Sub
End Class
