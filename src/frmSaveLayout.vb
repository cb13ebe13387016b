Imports System
Imports System.IO


''' <summary>
''' Saves the current layout as a template: the user picks a folder under the startup directory's
''' Layouts folder and types a name. Save rejects names with path-reserved characters, checks for an
''' existing image of that name, and on confirmed overwrite deletes the old layout's rows from
''' Flyers.mdb. The result lands in strLPath and is copied to frmMain.layoutpath after the dialog
''' closes. Load fills the folder list first, so Save always reads the folder from
''' lstTemplates.Text.
''' </summary>
Public Class frmSaveLayout
    ''' <summary>
    ''' Relative layout path handed back to frmMain, such as "/Layouts/Sale/Spring.jpg" for folder
    ''' Sale and name Spring. Nothing means the user declined to overwrite, or the old rows could
    ''' not be deleted.
    ''' </summary>
    Dim strLPath As String

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Or does not short-circuit, so every Contains test runs. Any one match is enough to block
        ' the save.
        If txtTemplateName.Text.Contains("\") Or _
            txtTemplateName.Text.Contains("/") Or _
            txtTemplateName.Text.Contains(":") Or _
            txtTemplateName.Text.Contains("*") Or _
            txtTemplateName.Text.Contains("?") Or _
            txtTemplateName.Text.Contains("<") Or _
            txtTemplateName.Text.Contains(">") Or _
            txtTemplateName.Text.Contains("""") Then

            MsgBox("A file name cannot contain any of the following characters" & vbCrLf & " \ / : * ? < >", MsgBoxStyle.SystemModal)
            txtTemplateName.Focus()
            Return
        End If
        If Trim(txtTemplateName.Text) = "" Then
            MsgBox("Enter a name for the Template/Layout", MsgBoxStyle.SystemModal)
            txtTemplateName.Focus()
            Return
        End If

        ' The existence test needs the absolute path, while the value stored and passed on stays
        ' relative to Application.StartupPath.
        If My.Computer.FileSystem.FileExists(Application.StartupPath + "/Layouts/" + lstTemplates.Text + "/" + txtTemplateName.Text + ".jpg") Then
            If MsgBox("Template with this name Already Exist." & vbCrLf & "Do you want to Overwrite?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                strLPath = "/Layouts/" + lstTemplates.Text + "/" + txtTemplateName.Text + ".jpg"
                ' Old layout-object rows are keyed by the same relative path, so they are removed
                ' before the new layout reuses it.
                DeleteExisting(strLPath)

            Else
                strLPath = Nothing
            End If
        Else
            strLPath = "/Layouts/" + lstTemplates.Text + "/" + txtTemplateName.Text + ".jpg"
        End If
        ' frmMain reads the path from its layoutpath field, which is assigned after Close returns.
        Me.Close()
        frmMain.layoutpath = strLPath

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Nothing tells frmMain that no layout is to be saved, whatever an earlier save left there.
        frmMain.layoutpath = Nothing
        Me.Close()
    End Sub


    ''' <summary>
    ''' Deletes every tblLayoutObjects row whose LayoutPath equals strLayoutPath. A query error is
    ''' shown in a message box and clears strLPath, so the save does not go on.
    ''' </summary>
    Private Sub DeleteExisting(ByVal strLayoutPath As String)
        Dim OleDbdeleteConn As New System.Data.OleDb.OleDbConnection
        If OleDbdeleteConn.State = ConnectionState.Open Then OleDbdeleteConn.Close()
        OleDbdeleteConn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & System.Windows.Forms.Application.StartupPath & "/Flyers.mdb;Persist Security Info=False"

        If OleDbdeleteConn.State = ConnectionState.Closed Then OleDbdeleteConn.Open()
        Using OleDbdeleteConn
            Dim sqlStrDelete As String
            Try
                sqlStrDelete = "Delete From tblLayoutObjects where LayoutPath = ?"

                Dim objOleDbCmd As New System.Data.OleDb.OleDbCommand(sqlStrDelete)
                objOleDbCmd.Connection = OleDbdeleteConn
                ' OLE DB binds "?" markers by position, so the parameter name is ignored and the
                ' order of Add calls is what counts.
                objOleDbCmd.Parameters.AddWithValue("@LayoutPath", strLayoutPath)

                objOleDbCmd.ExecuteNonQuery()

            Catch Ex As Exception
                MsgBox(Ex.Message)
                strLPath = Nothing
            End Try
        End Using

        If OleDbdeleteConn.State = ConnectionState.Open Then OleDbdeleteConn.Close()

    End Sub


    Private Sub frmSaveLayout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillListBox(lstTemplates, Application.StartupPath + "/Layouts/")
        ' The three bracketed entries are not folders, so the first folder is chosen. Any other
        ' category name is matched to a folder of the same name.
        If frmMain.lstLayoutCategory.SelectedItem.ToString = "< Show All >" Or frmMain.lstLayoutCategory.SelectedItem.ToString = "< LandScape >" Or frmMain.lstLayoutCategory.SelectedItem.ToString = "< Portrait >" Then
            lstTemplates.SelectedIndex = 0
        Else
            lstTemplates.SelectedItem = frmMain.lstLayoutCategory.SelectedItem.ToString

        End If



    End Sub

    Private Sub FillListBox(ByVal lstBox As ListBox, ByVal FolderPath As String)
        lstBox.Items.Clear()
        ' Only the immediate subfolders are listed, and each is shown by its bare name, which Save
        ' later joins back into a path.
        For Each foundFile As String In My.Computer.FileSystem.GetDirectories(FolderPath)

            foundFile = My.Computer.FileSystem.GetDirectoryInfo(foundFile).Name

            lstBox.Items.Add(foundFile)

        Next
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' Any failure to open the help file, including a missing file, ends in the same message.
        Try
            Help.ShowHelp(Me, Application.StartupPath & "\help\PRIVIVEXHelp.chm", HelpNavigator.KeywordIndex, "Enter Data")
        Catch
            Windows.Forms.MessageBox.Show("Unable to Locatate Help File")
        End Try
    End Sub

    ''' <summary>
    ''' Each hover resets the control's tooltip text, replacing any earlier text.
    ''' </summary>
    Private Sub ToolTipText(ByVal ctrl As Control, ByVal strText As String)
        ToolTip1.SetToolTip(ctrl, strText)
    End Sub

    Private Sub btnHelp_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.MouseHover
        ToolTipText(btnHelp, "Help")
    End Sub

    Private Sub btnSave_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.MouseHover
        ToolTipText(btnSave, "Save Template/Layout")
    End Sub

    Private Sub btnCancel_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.MouseHover
        ToolTipText(btnCancel, "Cancel Save Process")
    End Sub

    Private Sub txtTemplateName_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTemplateName.MouseHover
        ToolTipText(txtTemplateName, "Enter Template\Layout Name")
    End Sub

    Private Sub txtTemplateName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTemplateName.TextChanged

    End Sub

    Private Sub lstTemplates_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstTemplates.MouseHover
        ToolTipText(lstTemplates, "Select Template\Layout Folder")
    End Sub

    Private Sub lstTemplates_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstTemplates.SelectedIndexChanged

    End Sub
End Class
