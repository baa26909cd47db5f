Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program as a user would: answers the modal dialogs it opens (message boxes, file
''' and folder dialogs, the program's own dialogs) while a test's action runs.
''' </summary>
Public Module Ui
    ''' <summary>Texts of the message boxes shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>Paths given, in order, to the file and folder dialogs that open.</summary>
    Public ReadOnly Paths As New Queue(Of String)
    ''' <summary>Index of the message box button to press (0: OK or Yes).</summary>
    Public MessageButton As Integer = 0
    ''' <summary>Called once for each other form that opens while Drive runs.</summary>
    Public OnForm As Action(Of Form)

    Private ReadOnly flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Function Field(ByVal o As Object, ByVal name As String) As Object
        Dim t As Type = o.GetType()
        While t IsNot Nothing
            Dim f As FieldInfo = t.GetField(name, flags)
            If f IsNot Nothing Then Return f.GetValue(o)
            t = t.BaseType
        End While
        Return Nothing
    End Function

    Private Sub Answer(ByVal f As Form)
        If f.GetType().Name = "MessageBoxForm" Then
            Messages.Add(CStr(Field(f, "msgbox_text")))
            CType(Field(f, "buttons"), Button())(MessageButton).PerformClick()
        ElseIf f.GetType().Name = "DialogForm" Then
            Dim owner As Object = Field(f, "owner")
            If Paths.Count = 0 Then
                f.DialogResult = DialogResult.Cancel
                Return
            End If
            Dim p As String = Paths.Dequeue()
            If TypeOf owner Is FolderBrowserDialog Then
                CType(owner, FolderBrowserDialog).SelectedPath = p
            Else
                owner.GetType().BaseType.GetField("fileNames", flags).SetValue(owner, New String() {p})
                ' As its Open/Save button does; else closing the form counts as Cancel.
                owner.GetType().BaseType.GetField("disable_form_closed_event", flags).SetValue(owner, True)
            End If
            f.DialogResult = DialogResult.OK
        ElseIf OnForm IsNot Nothing Then
            OnForm(f)
        End If
    End Sub

    ''' <summary>
    ''' Runs the action on this thread, answering each form that opens meanwhile (on any thread),
    ''' then keeps the message loop going until the condition holds or the time runs out.
    ''' </summary>
    Public Sub Drive(ByVal action As Action, Optional ByVal until As Func(Of Boolean) = Nothing, Optional ByVal seconds As Integer = 30)
        Dim seen As New HashSet(Of Form)
        For Each f As Form In Application.OpenForms
            seen.Add(f)
        Next
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' A dialog shown again (the same form) is answered again.
                                   seen.RemoveWhere(Function(f) Not f.Visible)
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If f.Visible AndAlso seen.Add(f) Then
                                           Dim form As Form = f
                                           form.BeginInvoke(New MethodInvoker(Sub() Answer(form)))
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
            Dim deadline As Date = Now.AddSeconds(seconds)
            While until IsNot Nothing AndAlso Not until() AndAlso Now < deadline
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While
        Finally
            timer.Stop()
            timer.Dispose()
            OnForm = Nothing
        End Try
    End Sub

    ''' <summary>Clicks the menu item and runs the steps on the form it shows, then closes it.</summary>
    Public Sub InForm(Of T As Form)(ByVal menu As ToolStripMenuItem, ByVal steps As Action(Of T))
        Dim failure As Exception = Nothing
        OnForm = Sub(f)
                     Try
                         steps(CType(f, T))
                     Catch ex As Exception
                         failure = ex
                     End Try
                     f.Close()
                 End Sub
        Drive(Sub() menu.PerformClick())
        If failure IsNot Nothing Then Throw failure
    End Sub

    ''' <summary>Calls a private or friend handler of a form, as its control's event would.</summary>
    Public Sub Fire(ByVal target As Object, ByVal handler As String, Optional ByVal args As EventArgs = Nothing)
        target.GetType().GetMethod(handler, flags).Invoke(target, New Object() {target, If(args, EventArgs.Empty)})
    End Sub
End Module
