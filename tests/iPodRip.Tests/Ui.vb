Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One thread that pumps window messages, as the program's own UI thread does: the forms are made
''' and driven there, while the test thread answers the message boxes that they show.
''' </summary>
Public Module Ui

    Private pump As Control

    <DllImport("libX11")>
    Private Function XOpenDisplay(ByVal name As IntPtr) As IntPtr
    End Function

    <DllImport("libX11")>
    Private Function XCloseDisplay(ByVal display As IntPtr) As Integer
    End Function

    ''' <summary>Runs a step on the UI thread and, while it runs, does each of the steps after it
    ''' in turn: a String clicks that button of the next message box, a Button is pressed once it
    ''' shows, and an Action runs on the UI thread. Gives the message boxes' messages.</summary>
    Public Function Run(ByVal action As Action, ByVal ParamArray steps() As Object) As List(Of String)
        If pump Is Nothing Then
            ' A new Xvfb can refuse the first connections, and WinForms does not try again.
            WaitFor(Function()
                        Dim display As IntPtr = XOpenDisplay(IntPtr.Zero)
                        If display <> IntPtr.Zero Then XCloseDisplay(display)
                        Return display <> IntPtr.Zero
                    End Function)
            Dim ready As New ManualResetEvent(False)
            Dim thread As New Thread(Sub()
                                         pump = New Control
                                         pump.CreateControl()
                                         ready.Set()
                                         Application.Run()
                                     End Sub)
            thread.IsBackground = True
            thread.SetApartmentState(ApartmentState.STA)
            thread.Start()
            If Not ready.WaitOne(TimeSpan.FromSeconds(30)) Then Throw New TimeoutException("No UI thread")
        End If
        Dim failure As Exception = Nothing
        Dim running As IAsyncResult = pump.BeginInvoke(New MethodInvoker(Sub()
                                                                             Try
                                                                                 action()
                                                                             Catch ex As Exception
                                                                                 failure = ex
                                                                             End Try
                                                                         End Sub))
        Dim messages As New List(Of String)
        For Each [step] As Object In steps
            If TypeOf [step] Is String Then
                messages.Add(Answer([step], Function() failure IsNot Nothing))
            ElseIf TypeOf [step] Is Button Then
                Dim button As Button = [step]
                WaitFor(Function() button.Visible)
                Dim click As IAsyncResult = button.BeginInvoke(New MethodInvoker(AddressOf button.PerformClick))
                WaitFor(Function() click.IsCompleted OrElse MessageBoxShown() IsNot Nothing)
            Else
                pump.Invoke([step])
            End If
        Next
        If Not running.AsyncWaitHandle.WaitOne(TimeSpan.FromMinutes(1)) Then
            Dim shown = Application.OpenForms.Cast(Of Form).ToArray.Where(Function(f) f.Visible).Select(Function(f) f.GetType.Name)
            Throw New TimeoutException("The UI step did not end; shown: " & String.Join(", ", shown))
        End If
        If failure IsNot Nothing Then Throw New InvalidOperationException("The UI step failed", failure)
        Return messages
    End Function

    ''' <summary>Waits for a message box on any thread, clicks its button and gives its message.</summary>
    Public Function Answer(ByVal button As String, Optional ByVal failed As Func(Of Boolean) = Nothing) As String
        Dim box As Form = Nothing
        WaitFor(Function()
                    box = MessageBoxShown()
                    Return box IsNot Nothing OrElse (failed IsNot Nothing AndAlso failed())
                End Function)
        If box Is Nothing Then Return Nothing
        Dim message As String = CStr(box.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
        box.Invoke(New MethodInvoker(Sub() CType(box.Controls.Cast(Of Control).First(Function(c) c.Text = button), Button).PerformClick()))
        WaitFor(Function() Not box.Visible)
        Return message
    End Function

    Private Function MessageBoxShown() As Form
        Return Application.OpenForms.Cast(Of Form).ToArray.FirstOrDefault(Function(f) f.GetType.Name = "MessageBoxForm" AndAlso f.Visible)
    End Function

    Public Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20)
        Dim deadline As Date = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > deadline Then Throw New TimeoutException("The program did not get there in time")
            Thread.Sleep(50)
        Loop
    End Sub

    Public Function Items(ByVal list As ListBox) As String()
        Return list.Items.Cast(Of Object).Select(Function(item) CStr(item)).ToArray
    End Function

    Public Function Tracks() As String()
        Return MainWindow.lstFiles.Items.Cast(Of ListViewItem).Select(Function(row) row.Text).ToArray
    End Function

    ''' <summary>Calls an event handler that the form keeps private, as its control would.</summary>
    Public Sub Raise(ByVal target As Object, ByVal handler As String, ByVal e As EventArgs)
        target.GetType.GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {target, e})
    End Sub

End Module
