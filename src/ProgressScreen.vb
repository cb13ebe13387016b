''' <summary>
''' The small window that frmMain's OpenScreen shows while it works and CloseScreen closes.
''' </summary>
Public Class ProgressScreen
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Dim lblWait As New Label
        lblWait.Text = "Please wait..."
        lblWait.Dock = DockStyle.Fill
        lblWait.TextAlign = ContentAlignment.MiddleCenter
        Me.Controls.Add(lblWait)
        Me.ClientSize = New Size(200, 60)
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "PRIVIVEX Flyer Creator"
    End Sub
End Class
