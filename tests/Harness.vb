Imports System.Net
Imports System.Reflection
Imports System.Text

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts frmMain as the program does, in a fresh folder holding the shipped bms_data, and
''' serves IR and difficulty-table pages from a local listener.
''' </summary>
Module Harness
    Public ReadOnly SJis As Encoding = Encoding.GetEncoding(932)
    Public ReadOnly AppDir As String = frmMain.GetAppPath()
    Public ReadOnly IniPath As String = Path.Combine(AppDir, "config.ini")
    Public ReadOnly Settings As Global.LunaticRaveIRmemoPE.My.MySettings = Global.LunaticRaveIRmemoPE.My.MySettings.Default

    ''' <summary>A new working folder with the shipped bms_data, and no config.ini.</summary>
    Sub NewWorkDir()
        Dim dir = Path.Combine(Path.GetTempPath(), "lrmemo-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Microsoft.VisualBasic.FileIO.FileSystem.CopyDirectory(Path.Combine(AppDir, "bms_data"), Path.Combine(dir, "bms_data"))
        Environment.CurrentDirectory = dir
        File.Delete(IniPath)
    End Sub

    Function StartForm() As frmMain
        Dim f As New frmMain()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Function StartFresh() As frmMain
        NewWorkDir()
        Return StartForm()
    End Function

    Function Restart(ByVal f As frmMain) As frmMain
        f.Close()
        f.Dispose()
        Return StartForm()
    End Function

    Function Ini() As String
        Return File.ReadAllText(IniPath)
    End Function

    Sub WriteSJis(ByVal file As String, ByVal text As String)
        IO.File.WriteAllText(file, text, SJis)
    End Sub

    ''' <summary>A table's list file: "hash TAB title" lines.</summary>
    Sub WriteTable(ByVal level As Integer, ParamArray songs As String())
        Dim text As New StringBuilder
        For i = 0 To songs.Length - 1 Step 2
            text.Append(songs(i) & vbTab & songs(i + 1) & vbCrLf)
        Next
        WriteSJis("bms_data/group_1/" & level & ".dat", text.ToString())
    End Sub

    ''' <summary>An IR ranking page; each row is a cache line: rank,player,exscore,rate,clear,combo,pgreat,great,good,bad,poor,random,comment.</summary>
    Function RankingPage(ParamArray rows As String()) As String
        Dim names = {"rank", "player", "exscore", "rate", "clear", "combo", "pgreat", "great", "good", "bad", "poor", "random", "comment"}
        Dim page As New StringBuilder("<html><body>" & vbLf)
        For Each row In rows
            Dim v = row.Split(","c)
            page.Append("<score>" & vbLf)
            For i = 0 To names.Length - 1
                page.Append("<" & names(i) & ">" & v(i) & "</" & names(i) & ">" & vbLf)
            Next
            page.Append("</score>" & vbLf)
        Next
        Return page.Append("</body></html>" & vbLf).ToString()
    End Function

    ''' <summary>Raises a control's event through its protected On... method, as the window system does.</summary>
    Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

    Function Field(ByVal target As Object, ByVal name As String) As Object
        Return GetType(frmMain).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
    End Function

    ''' <summary>Runs the action on the next modal dialog of the given type once it is shown.</summary>
    Sub OnDialog(Of T As Form)(ByVal action As Action(Of T))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each open As Form In Application.OpenForms
                    If TypeOf open Is T AndAlso open.Visible Then
                        timer.Stop()
                        timer.Dispose()
                        action(DirectCast(open, T))
                        Return
                    End If
                Next
            End Sub
        timer.Start()
    End Sub
End Module

''' <summary>A local HTTP listener standing in for the IR and the difficulty-table page.</summary>
Class PageServer
    Implements IDisposable

    Public ReadOnly Pages As New Dictionary(Of String, String)
    Public Requests As Integer
    Private ReadOnly listener As New HttpListener
    Public ReadOnly Root As String

    Sub New()
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Root = "http://127.0.0.1:" & port & "/"
        listener.Prefixes.Add(Root)
        listener.Start()
        listener.BeginGetContext(AddressOf Answer, Nothing)
        Settings.LunaticRaveIR = Root & "ir/"
        Settings.LunaticRaveIR2 = ".html?player="
        Settings.難易度表 = Root & "table.html"
    End Sub

    Private Sub Answer(ByVal result As IAsyncResult)
        Dim context As HttpListenerContext
        Try
            context = listener.EndGetContext(result)
            listener.BeginGetContext(AddressOf Answer, Nothing)
        Catch ex As Exception
            Return
        End Try
        Threading.Interlocked.Increment(Requests)
        Dim body As String = Nothing
        Dim found = Pages.TryGetValue(context.Request.Url.AbsolutePath.TrimStart("/"c), body)
        context.Response.StatusCode = If(found, 200, 404)
        Dim bytes = SJis.GetBytes(If(body, ""))
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub

    ''' <summary>Serves the ranking page of one chart.</summary>
    Sub Chart(ByVal hash As String, ParamArray rows As String())
        Pages("ir/" & hash & ".html") = RankingPage(rows)
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        listener.Close()
    End Sub
End Class

''' <summary>Charts and a player shared by the tests of the score and ranking views.</summary>
Module Charts
    Public ReadOnly H1 As New String("a"c, 32)
    Public ReadOnly H2 As New String("b"c, 32)
    Public ReadOnly H3 As New String("c"c, 32)
    Public ReadOnly H4 As New String("d"c, 32)
    Public ReadOnly H5 As New String("e"c, 32)
    Public ReadOnly H6 As New String("f"c, 32)

    ''' <summary>Serves H1 and H2, lists both in table ★1, starts the form with player alice and selects ★1.</summary>
    Function ShowStarOne(ByVal server As PageServer, Optional ByVal player As String = "alice") As frmMain
        server.Chart(H1, "5,erin,1500,75,5,900,650,200,50,5,5,0,", "4,alice,1300,65,3,700,550,200,100,10,20,1,nice", "2,bob,1000,50,2,300,400,200,150,50,80,0,")
        server.Chart(H2, "6,alice,1800,90,4,999,850,100,20,5,5,0,", "3,carol,1200,60,1,400,500,200,100,40,60,2,")
        NewWorkDir()
        WriteTable(1, H1, "Song One", H2, "Song Two")
        WriteSJis("bms_data/totalnotes.dat", H1 & ",1000" & vbCrLf & H2 & ",1000" & vbCrLf)
        Dim f = StartForm()
        f.txtPlayerID.Text = player
        SelectTable(f, 1)
        Return f
    End Function

    ''' <summary>Selects a node under the first group: 0 is "*All", then the tables.</summary>
    Sub SelectTable(ByVal f As frmMain, ByVal index As Integer)
        f.TreeBmsGroupList.SelectedNode = f.TreeBmsGroupList.Nodes(0).Nodes(index)
        Application.DoEvents()
    End Sub

    Function ScoreRow(ByVal f As frmMain, ByVal row As Integer, ByVal column As String) As Object
        Return f.tblScore.Rows(row)(column)
    End Function

    Function Num(ByVal f As frmMain, ByVal row As Integer, ByVal column As String) As Integer
        Return CInt(f.tblScore.Rows(row)(column))
    End Function
End Module
