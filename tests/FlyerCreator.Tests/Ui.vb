Imports System.Reflection
Imports FlyerCreator

''' <summary>
''' Drives the program's own windows: the main form as the program starts it, its handlers, and
''' the modal dialogs it opens, which a timer answers while they wait.
''' </summary>
Public Module Ui

    ''' <summary>The program's main window, shown as the program starts it.</summary>
    Public Function StartMain() As frmMain
        Dim main As frmMain = Global.FlyerCreator.My.MyProject.Forms.frmMain
        main.Show()
        Application.DoEvents()
        Return main
    End Function

    ''' <summary>Calls a private member of the form, as its own events do.</summary>
    Public Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Try
            Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>Raises the button's Click as a user's click does; a disabled button is enabled first.</summary>
    Public Sub Click(ByVal button As Button)
        button.Enabled = True
        button.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Lets the program's queued work (such as the list fills) run for a while.</summary>
    Public Sub Pump(Optional ByVal milliseconds As Integer = 800)
        Dim until As Date = Date.Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop While Date.Now < until
    End Sub

    ''' <summary>The text a window shows: a message box's message, else its title.</summary>
    Public Function TextOf(ByVal window As Form) As String
        Dim message As FieldInfo = window.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        If message IsNot Nothing Then Return CStr(message.GetValue(window))
        Return window.Text
    End Function

    ''' <summary>Clicks the shown button of the window that reads caption (access keys ignored).</summary>
    Public Function Press(ByVal window As Control, ByVal caption As String) As Boolean
        For Each child As Control In window.Controls
            If Not child.Visible Then Continue For
            If TypeOf child Is Button AndAlso child.Text.Replace("&", "") = caption Then
                CType(child, Button).PerformClick()
                Return True
            End If
            If Press(child, caption) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Answers an open or save file dialog with the file path. Mono's dialog draws the folder's
    ''' pictures on a thread that deadlocks with a closing dialog, so that thread is stopped first.
    ''' </summary>
    Public Sub ChooseFile(ByVal dialog As Form, ByVal path As String)
        Dim view As Control = dialog.Controls.Cast(Of Control).First(Function(c) c.GetType().Name = "MWFFileView")
        Dim thumbnails As Object = view.GetType().GetField("thumbCreator", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(view)
        If thumbnails IsNot Nothing Then thumbnails.GetType().GetField("stopped", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(thumbnails, True)
        Pump(300)
        Dim fileName As ComboBox = dialog.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
        fileName.Text = path
        If dialog.Controls.OfType(Of Button).Any(Function(b) b.Text = "Save") Then Press(dialog, "Save") Else Press(dialog, "Open")
    End Sub

    ''' <summary>
    ''' Runs action; each modal window it opens is handed to respond (which closes it) once shown.
    ''' Returns the texts of the windows answered, a message box's message included.
    ''' </summary>
    Public Function Answering(ByVal respond As Action(Of Form), ByVal action As Action) As List(Of String)
        Dim seen As New List(Of String)
        Dim answered As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 150}
        AddHandler timer.Tick, Sub()
                                   For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If open.Modal AndAlso open.Visible AndAlso answered.Add(open) Then
                                           seen.Add(TextOf(open))
                                           ' Answered from the queue, so the timer keeps ticking for
                                           ' the windows that the answer itself opens.
                                           open.BeginInvoke(respond, open)
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
        End Try
        Return seen
    End Function

End Module
