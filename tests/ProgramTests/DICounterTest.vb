Public Class DICounterTest
    Private Shared Sub Wait(ByVal milliseconds As Integer)
        Dim until = Date.Now.AddMilliseconds(milliseconds)
        Do While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    <Fact>
    Public Sub CountsStopsClearsAndDisconnects()
        ' The stand-in module keeps its state in the current folder.
        Environment.CurrentDirectory = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        Using form As New Sys.Form1()
            form.Show()
            Dim find = Function(name As String) form.Controls.Find(name, True)(0)
            Dim count = Function() CLng(find("TextBox_Val").Text)

            find("Txt_IP").Text = "127.0.0.1"
            CType(find("Btn_Link"), Button).PerformClick()
            find("TextBox_InitVal").Text = "100"
            CType(find("Button_Begin"), Button).PerformClick()
            Wait(1000)
            Dim first = count()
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
End Class
