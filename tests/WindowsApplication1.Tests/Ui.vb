Imports System.Threading
Imports App = WindowsApplication1.My.MyProject

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms on one STA thread with its own message loop, as the program's start
''' does, and lets a test run code on that thread.
''' </summary>
Friend Module Ui
    Private host As Control

    Private Sub Start()
        If host IsNot Nothing Then Return
        SerialHost.DataReceivedPump.Start()
        ' An exception that Mono throws in the loop (seen: in painting) goes to the test output;
        ' without a handler Mono ends the loop, and every later Run waits forever.
        AddHandler Application.ThreadException, Sub(sender, e) Console.Error.WriteLine(e.Exception)
        Dim ready As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                host = New Control()
                                host.CreateControl()
                                ready.Set()
                                Application.Run()
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        ready.WaitOne()
    End Sub

    Function Run(Of T)(f As Func(Of T)) As T
        Start()
        Return CType(host.Invoke(f), T)
    End Function

    Sub Run(a As Action)
        Start()
        host.Invoke(a)
    End Sub

    ''' <summary>Posts a step that may block in a modal dialog, without waiting for it.</summary>
    Sub Post(a As Action)
        Start()
        host.BeginInvoke(a)
    End Sub

    Function WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 20) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        Do
            If Run(condition) Then Return True
            Thread.Sleep(50)
        Loop While Now < until
        Return False
    End Function

    ''' <summary>
    ''' A fresh main window, made and shown as the program's start does: the default instance of
    ''' Form1, after the one before it (if any) is disposed.
    ''' </summary>
    Function NewForm1() As Form1
        Return Run(Function()
                       App.Forms.Form1 = Nothing
                       Dim f As Form1 = App.Forms.Form1
                       f.Show()
                       Return f
                   End Function)
    End Function

    ''' <summary>Clicks a button of the message box or dialog with that title, as a person does.</summary>
    Sub Answer(title As String, button As String, Optional input As String = Nothing)
        Dim box As Form = Nothing
        Assert.True(Threading.SpinWait.SpinUntil(Function()
                                                     Try
                                                         box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Text = title AndAlso x.Visible)
                                                     Catch ex As InvalidOperationException
                                                     End Try
                                                     Return box IsNot Nothing
                                                 End Function, 20000), "no window " & title)
        box.Invoke(Sub()
                       If input IsNot Nothing Then box.Controls.OfType(Of TextBox)().First().Text = input
                       box.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick()
                   End Sub)
        Assert.True(Threading.SpinWait.SpinUntil(Function() box.IsDisposed OrElse Not box.Visible, 5000))
    End Sub

    ''' <summary>Double-clicks the tree node of that name, as a person does.</summary>
    Function OpenNode(Of T As Form)(f As Form1, name As String) As T
        Run(Sub()
                Dim node As TreeNode = f.TreeView1.Nodes.Find(name, True)(0)
                Dim handler = GetType(Form1).GetMethod("TreeView1_NodeMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                handler.Invoke(f, {f.TreeView1, New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 2, 0, 0)})
            End Sub)
        Return Run(Function() f.MdiChildren.OfType(Of T)().SingleOrDefault())
    End Function

    ''' <summary>
    ''' Types a full path into the open file dialog's File name box and presses Return, as a
    ''' person does; an empty path cancels the dialog with Escape.
    ''' </summary>
    Sub ChooseFile(path As String)
        Assert.True(Threading.SpinWait.SpinUntil(Function()
                                                     Try
                                                         Return Application.OpenForms.Cast(Of Form)().Any(Function(x) x.GetType().Name = "DialogForm" AndAlso x.Visible)
                                                     Catch ex As InvalidOperationException
                                                         Return False
                                                     End Try
                                                 End Function, 20000), "no file dialog")
        Threading.Thread.Sleep(500)
        If path <> "" Then Xdotool("type", "--delay", "2", path)
        Xdotool("key", If(path = "", "Escape", "Return"))
    End Sub

    Private Sub Xdotool(ParamArray args As String())
        Process.Start("xdotool", String.Join(" ", args.Select(Function(a) """" & a & """"))).WaitForExit()
    End Sub

    ''' <summary>Presses the left button on one grid cell and releases it on another.</summary>
    Sub Mark(w As Form, col1 As Integer, row1 As Integer, col2 As Integer, row2 As Integer)
        Dim left As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
        Handle(w, "DataGridView1_CellMouseDown", New DataGridViewCellMouseEventArgs(col1, row1, 0, 0, left))
        Handle(w, "DataGridView1_CellMouseUp", New DataGridViewCellMouseEventArgs(col2, row2, 0, 0, left))
    End Sub

    ''' <summary>A key typed into the window's edit box.</summary>
    Sub Key(w As Form, c As Char)
        Handle(w, "TextBox1_KeyPress", New KeyPressEventArgs(c))
    End Sub

    ''' <summary>Marks the cells from one corner to the other and types text with Enter.</summary>
    Sub TypeInto(w As Form, col1 As Integer, row1 As Integer, col2 As Integer, row2 As Integer, text As String)
        Mark(w, col1, row1, col2, row2)
        Run(Sub() CType(w.Controls("TextBox1"), TextBox).Text = text)
        Key(w, ChrW(13))
    End Sub

    ''' <summary>Calls one of a form's own event handlers, as its control would.</summary>
    Sub Handle(target As Object, name As String, Optional e As EventArgs = Nothing)
        Run(Sub() target.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {target, If(e, EventArgs.Empty)}))
    End Sub
End Module
