Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports System.Windows.Forms
Imports RalvoDex

''' <summary>
''' Runs a test the way the program runs: on its own UI thread (so My.Forms gives a new FormMain),
''' in a new empty working folder.
''' </summary>
Friend Module Ui
    Friend ReadOnly Sjis As Encoding = Encoding.GetEncoding(932)

    Sub Run(body As Action)
        Dim dir = Path.Combine(Path.GetTempPath(), "ralvodex-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Directory.SetCurrentDirectory(dir)
        Dim err As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    body()
                                Catch ex As Exception
                                    err = ex
                                Finally
                                    For Each form In Application.OpenForms.Cast(Of Form)().ToList()
                                        form.Dispose()
                                    Next
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        ' A MsgBox would wait for a click for ever; fail instead.
        If Not t.Join(TimeSpan.FromSeconds(60)) Then Throw New TimeoutException("the UI thread did not finish (a MsgBox?)")
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>The main window as the program makes it, shown, so Load has run.</summary>
    Function Start() As FormMain
        Dim m = Global.RalvoDex.My.MyProject.Forms.FormMain
        m.Show()
        Pump(100)
        Return m
    End Function

    Sub Pump(ms As Integer)
        Dim sw = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            Thread.Sleep(5)
        Loop While sw.ElapsedMilliseconds < ms
    End Sub

    ''' <summary>Pumps until done is true, for at most 15 seconds.</summary>
    Sub PumpUntil(done As Func(Of Boolean))
        Dim sw = Stopwatch.StartNew()
        While Not done() AndAlso sw.ElapsedMilliseconds < 15000
            Pump(20)
        End While
    End Sub

    ''' <summary>Fetches url with 実行 and stops the continuous reading it starts.</summary>
    Sub Fetch(m As FormMain, url As String)
        m.TextBox_URL.Text = url
        m.Button_Execute.PerformClick()
        m.Timer_douki.Stop()
    End Sub

    ''' <summary>Lets the continuous reading run to its end with short ticks.</summary>
    Sub ReadOn(m As FormMain)
        m.Timer_douki.Interval = 20
        PumpUntil(Function() Not m.Timer_douki.Enabled)
    End Sub

    Function Log(name As String) As String
        Return File.ReadAllText(Path.Combine("Log", name), Sjis)
    End Function

    Function Field(m As Object, name As String) As Reflection.FieldInfo
        Return m.GetType().GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
    End Function

    Function ImageDir() As String
        Dim dir = Path.Combine(Application.StartupPath, "src")
        Directory.CreateDirectory(dir)
        Return dir
    End Function
End Module

''' <summary>Serves the files under a folder on 127.0.0.1, the query string ignored.</summary>
Friend Class Board
    Implements IDisposable
    ReadOnly listener As New HttpListener()
    ReadOnly root As String
    Public ReadOnly Url As String

    ''' <summary>Serves a copy of stubs/board, so a test may add replies to its pages.</summary>
    Sub New()
        root = Path.Combine(Path.GetTempPath(), "board-" & Guid.NewGuid().ToString("N"))
        Dim from = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "board")
        For Each f In Directory.GetFiles(from, "*", SearchOption.AllDirectories)
            Dim target = root & f.Substring(from.Length)
            Directory.CreateDirectory(Path.GetDirectoryName(target))
            File.Copy(f, target)
        Next
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Url = "http://127.0.0.1:" & port & "/"
        listener.Prefixes.Add(Url)
        listener.Start()
        Dim t As New Thread(AddressOf Serve)
        t.IsBackground = True
        t.Start()
    End Sub

    Sub Serve()
        Try
            While listener.IsListening
                Dim c = listener.GetContext()
                Dim file = Path.Combine(root, Uri.UnescapeDataString(c.Request.Url.AbsolutePath.TrimStart("/"c)))
                If IO.File.Exists(file) Then
                    Dim bytes = IO.File.ReadAllBytes(file)
                    c.Response.OutputStream.Write(bytes, 0, bytes.Length)
                Else
                    c.Response.StatusCode = 404
                End If
                c.Response.Close()
            End While
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Adds a line to a page, before its delform line if it has one.</summary>
    Sub AddReply(page As String, line As String, enc As Encoding)
        Dim file = Path.Combine(root, page)
        Dim lines = New List(Of String)(IO.File.ReadAllLines(file, enc))
        Dim at = lines.FindLastIndex(Function(l) l.Contains("delform"))
        lines.Insert(If(at < 0, lines.Count, at), line)
        IO.File.WriteAllLines(file, lines, enc)
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        listener.Close()
    End Sub
End Class
