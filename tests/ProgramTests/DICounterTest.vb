''' <summary>
''' Exercises the counter form through its own buttons: ConnectedForm switches to a fresh temporary
''' folder, opens the form and links it to the loopback address, and each fact then clicks controls
''' found by name. Wait keeps the message loop running so the form's timers fire while the test
''' pauses.
''' </summary>
Public Class DICounterTest
    ''' <summary>
    ''' Sleeps in 20 ms steps while pumping messages, so the pause may overshoot by one step but the
    ''' UI keeps responding.
    ''' </summary>
    Private Shared Sub Wait(ByVal milliseconds As Integer)
        Dim until = Date.Now.AddMilliseconds(milliseconds)
        Do While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Private Shared Function Find(ByVal form As Form, ByVal name As String) As Control
        ' Searches nested controls too; an unknown name throws, since the empty result has no
        ' first element.
        Return form.Controls.Find(name, True)(0)
    End Function

    Private Shared Function ConnectedForm() As Sys.Form1
        ' The stand-in module keeps its state in the current folder.
        Environment.CurrentDirectory = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        Dim form As New Sys.Form1()
        form.Show()
        Find(form, "Txt_IP").Text = "127.0.0.1"
        CType(Find(form, "Btn_Link"), Button).PerformClick()
        Return form
    End Function

    <Fact>
    Public Sub CountsStopsClearsAndDisconnects()
        Using form = ConnectedForm()
            Dim find = Function(name As String) DICounterTest.Find(form, name)
            Dim count = Function() CLng(find("TextBox_Val").Text)

            find("TextBox_InitVal").Text = "100"
            CType(find("Button_Begin"), Button).PerformClick()
            Wait(1000)
            Dim first = count()
            ' Starting from 100, one second of counting may add at most twenty.
            Assert.InRange(first, 100, 120)
            Wait(600)
            Assert.True(count() > first)

            CType(find("Button_End"), Button).PerformClick()
            Dim stopped = count()
            Wait(600)
            Assert.Equal(stopped, count())

            CType(find("Button_Clear"), Button).PerformClick()
            Assert.InRange(count(), 0, 1)

            CType(find("Btn_OutLink"), Button).PerformClick()
            Assert.True(find("Btn_Link").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ShowsOneMessageWhenTheCountCannotBeRead()
        Using form = ConnectedForm()
            CType(Find(form, "Button_Begin"), Button).PerformClick()
            ' The module drops off the network while counting: its handle no longer answers.
            Dim handle = GetType(Sys.Form1).GetField("g_hDevice", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form)
            Sys.DAME3000N.DAME3000N_ReleaseDevice(handle)

            Dim shown As New HashSet(Of Form)
            ' Every 100 ms each form other than the counter is recorded and closed; the set counts
            ' a dialog once even if seen on two ticks, so exactly one distinct dialog must appear
            ' within two seconds.
            Using closer As New Timer With {.Interval = 100, .Enabled = True}
                AddHandler closer.Tick, Sub()
                                            For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot form).ToList()
                                                shown.Add(box)
                                                box.Close()
                                            Next
                                        End Sub
                Wait(2000)
            End Using
            Assert.Equal(1, shown.Count)
        End Using
    End Sub
End Class
