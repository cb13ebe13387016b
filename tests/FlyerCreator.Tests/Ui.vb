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

    ''' <summary>
    ''' Runs action; each modal window it opens is handed to respond (which closes it) once shown.
    ''' Returns the texts of the windows answered, a message box's text included.
    ''' </summary>
    Public Function Answering(ByVal respond As Action(Of Form), ByVal action As Action) As List(Of String)
        Dim seen As New List(Of String)
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If open.Modal AndAlso open.Visible Then
                                           seen.Add(open.Text & "|" & String.Join("|", open.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                                           respond(open)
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
