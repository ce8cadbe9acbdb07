''' <summary>
''' Each test instance runs a Python stub server on a free port, serving a temporary folder. It
''' routes the default web proxy to that server, so the update request gets the text written to
''' v/xxptt.txt. A WinForms timer closes message boxes with Cancel and records their buttons while a
''' call blocks. Dispose kills the server and deletes the folder.
''' </summary>
Public Class UpdateCheckTests
    Implements IDisposable

    ''' <summary>
    ''' Creates a random temporary folder with a v subfolder and keeps the random folder as the
    ''' server root.
    ''' </summary>
    Private ReadOnly folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName(), "v")).Parent.FullName
    Private ReadOnly versionFile As String = IO.Path.Combine(folder, "v", "xxptt.txt")
    Private ReadOnly server As Process
    Private ReadOnly boxes As New List(Of String)

    Public Sub New()
        Dim port = FreePort()
        server = Process.Start("python3", $"""{IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/update-server.py")}"" {port} ""{folder}""")
        ' Polls up to 100 times at 50 ms, about 5 seconds, until the server accepts a connection.
        For i = 1 To 100
            Try
                Using New Net.Sockets.TcpClient("127.0.0.1", port)
                End Using
                Exit For
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(50)
            End Try
        Next
        ' The process-wide proxy sends every WebRequest to the stub, whatever host the request
        ' names.
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("127.0.0.1", port)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
        IO.Directory.Delete(folder, True)
    End Sub

    Private Shared Function FreePort() As Integer
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        ' Port 0 makes the OS pick a free port, which is released at Stop so the server can bind
        ' it.
        FreePort = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        listener.Stop()
    End Function

    ''' <summary>Answers Cancel to the open message box and notes its button texts.</summary>
    Private Sub AnswerBox(ByVal sender As Object, ByVal e As EventArgs)
        Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
        If box IsNot Nothing Then
            boxes.Add(String.Join(" ", box.Controls.Cast(Of Control).Select(Function(c) c.Text)))
            ' Setting DialogResult ends the modal box as if Cancel had been pressed.
            box.DialogResult = DialogResult.Cancel
        End If
    End Sub

    Private Function BoxesShownBy(ByVal action As Action) As String()
        boxes.Clear()
        ' The timer ticks on the UI thread through the modal box's message loop, so it fires while
        ' action is blocked.
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, AddressOf AnswerBox
            timer.Start()
            action()
        End Using
        Return boxes.ToArray()
    End Function

    <Fact>
    Public Sub NewerVersionPromptsAtStartAndCancelKeepsTheProgram()
        IO.File.WriteAllText(versionFile, "3.3")
        Using form As New MainForm
            Assert.Equal({"OK Cancel"}, BoxesShownBy(AddressOf form.Show))
            Assert.True(form.Visible)
        End Using
    End Sub

    <Theory, InlineData("3.2"), InlineData("32"), InlineData("3.2.0.0.00"), InlineData(Nothing)>
    Public Sub OtherRepliesShowOneBoxOnTheButtonAndNoneAtStart(ByVal reply As String)
        If reply Is Nothing Then
            ' With no reply given, the proxy points at a closed port, so the request fails.
            Net.WebRequest.DefaultWebProxy = New Net.WebProxy("127.0.0.1", FreePort())
        Else
            IO.File.WriteAllText(versionFile, reply)
        End If
        Using form As New MainForm
            Assert.Empty(BoxesShownBy(AddressOf form.Show))
            ' In every case, the button shows exactly one box with only an OK button.
            Assert.Equal({"OK"}, BoxesShownBy(AddressOf form.btnCheck.PerformClick))
        End Using
    End Sub
End Class
