''' <summary>
''' SQL Serverの代役 (stubs/SqlServer) を src/schema.sql と tests/data.sql で起動する
''' </summary>
Public Class StandIn
    Implements IDisposable

    ''' <summary>
    ''' Encrypt=false because the stub server answers the pre-login without TLS; it takes any user
    ''' ID and password.
    ''' </summary>
    Public ReadOnly ConnectionString As String
    Private ReadOnly server As Process

    Public Sub New()
        ' With the tests running from tests/bin/Debug/net10.0, four Parent steps reach the
        ' repository root, and bin.Parent.Name (Debug here) picks the stub server built in the
        ' same configuration.
        Dim bin As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Dim root As String = bin.Parent.Parent.Parent.Parent.FullName
        ' Port 0 lets the system choose a free port; the listener is stopped at once so the server
        ' process can bind that port.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()

        Dim start As New ProcessStartInfo("dotnet", String.Format("""{0}/stubs/SqlServer/bin/{1}/net10.0/SqlServer.dll"" {2} ""{0}/src/schema.sql"" ""{0}/tests/data.sql""", root, bin.Parent.Name, port))
        start.UseShellExecute = False
        start.RedirectStandardOutput = True
        server = Process.Start(start)
        ' Waits for the server's listening line, which it prints only after the scripts have
        ' loaded and the socket is open, so the first connection does not race the start-up.
        server.StandardOutput.ReadLine()
        ConnectionString = "Data Source=127.0.0.1," & port & ";Encrypt=false;User ID=test;Password=test"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' As an IClassFixture, one server serves every test in DialogTests, so all tests see the
        ' same data; killing it drops the in-memory database.
        server.Kill()
    End Sub
End Class

''' <summary>
''' 仕入先検索(9050)を呼び出し元と同じ手順で開き、キーは xdotool で X から押す
''' </summary>
Public Class DialogTests
    Implements IClassFixture(Of StandIn)

    Private ReadOnly standIn As StandIn
    Private dlg As Dia_商品仕入先検索
    ' 開いたメッセージボックスの「題名:本文」
    Private ReadOnly boxes As New List(Of String)
    ' 手順がすべて終わってもダイアログが開いていた
    Private stayedOpen As Boolean

    Public Sub New(ByVal standIn As StandIn)
        Me.standIn = standIn
    End Sub

    ''' <summary>
    ''' 会社1でダイアログを開き、表示後に手順を一つずつ実行する。メッセージボックスは記録して閉じる
    ''' </summary>
    Private Sub Open(ByVal 商品CD As Integer, ByVal ParamArray steps() As Action)
        dlg = New Dia_商品仕入先検索
        dlg.ConnectionString = standIn.ConnectionString
        dlg.AppTitle = "テスト"
        dlg.会社CD = 1
        dlg.商品CD = 商品CD
        dlg.メーカーCD = 12

        Dim n As Integer = 0
        Dim timer As New Timer()
        timer.Interval = 300
        ' Ticks run on the UI thread inside ShowDialog's modal loop, and each tick does one thing:
        ' close one other open form, recording its title and the private msgbox_text field if that
        ' form has one; otherwise start the next step; once the steps are used up, close the
        ' dialog if it is still showing.
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f IsNot dlg Then
                                           boxes.Add(f.Text & ":" & CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(f)))
                                           f.Close()
                                           Return
                                       End If
                                   Next
                                   If n < steps.Length Then
                                       ' 手順はタイマーの外で実行する (メッセージボックスの間もタイマーが動くように)
                                       dlg.BeginInvoke(steps(n))
                                       n += 1
                                   ElseIf dlg.Visible Then
                                       stayedOpen = True
                                       dlg.Close()
                                   End If
                               End Sub
        timer.Start()
        ' Close on a modal dialog hides it without disposing it, so the tests can still read its
        ' controls and properties after this returns.
        dlg.ShowDialog()
        timer.Dispose()
    End Sub

    Private Sub Press(ByVal key As String)
        ' xdotool types into whichever X window has focus, so the dialog must be active; waiting
        ' for exit sends the key before the next tick.
        Process.Start("xdotool", "key " & key).WaitForExit()
    End Sub

    Private Function Find(Of T As Control)(ByVal name As String) As T
        ' Searches nested containers too; a name that is not found makes the (0) index throw.
        Return CType(dlg.Controls.Find(name, True)(0), T)
    End Function

    Private Function Grid() As DataGridView
        Return Find(Of DataGridView)("dgv_一覧")
    End Function

    ''' <summary>
    ''' 一覧の各行を「単価 仕入先名」で返す
    ''' </summary>
    Private Function List() As String()
        ' Uses each cell's Value, not its formatted text, so an expected entry such as 1,200 means
        ' the cell itself holds that text.
        Return Grid().Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value) & " " & CStr(r.Cells(1).Value)).ToArray()
    End Function

    <Fact>
    Public Sub 商品を開くと見出しとタブと最初の種別の仕入先が出る()
        ' With no steps, the first tick with no box open closes the dialog, so the asserts read
        ' the state it opened with.
        Open(500)

        Assert.Equal("500", Find(Of TextBox)("txt_商品").Text)
        Assert.Equal("テスト商品", Find(Of Label)("lbl_商品名").Text)
        Assert.Equal("テスト工業", Find(Of Label)("lbl_メーカー名").Text)
        Assert.Equal("12", Find(Of TextBox)("txt_メーカー").Text)
        Assert.NotNull(Find(Of Label)("lbl_Message").Region)
        Assert.Equal({"ﾘｻｲｸﾙ", "海外純正品", "純正品", "特価品"}, Find(Of TabControl)("tabStock").TabPages.Cast(Of TabPage)().Select(Function(p) p.Text))
        ' 無効・削除済の仕入先と仕入先商品、他社、他の商品は出ない。NULLのFLGは0、単価0は最後
        Assert.Equal({"1,200 A商事", "12,345 B商事", "0 C商事"}, List())
        Assert.Equal("登録件数　  3　件", Find(Of Label)("lbl_登録件数").Text)
        Assert.Empty(boxes)
    End Sub

    <Fact>
    Public Sub タブを切り替えるとその種別の単価で出る()
        Dim lists As New List(Of String())
        ' Each list is read in a step of its own, one tick after its tab change, so the grid has
        ' been refilled for that tab.
        Open(500, Sub() Find(Of TabControl)("tabStock").SelectedIndex = 1, Sub() lists.Add(List()),
                  Sub() Find(Of TabControl)("tabStock").SelectedIndex = 2, Sub() lists.Add(List()))

        Assert.Empty(boxes)
        Assert.Equal({"3,900 C商事", "4,000 A商事", "4,500 B商事"}, lists(0))
        Assert.Equal({"2,000 B商事", "2,500 C商事", "3,000 A商事"}, lists(1))
    End Sub

    <Fact>
    Public Sub 行を選んでF1で仕入先が返る()
        ' Tab 1 lists 3,900 C商事, 4,000 A商事, 4,500 B商事 in the test above, so row 2 is B商事 at 4500,
        ' the name and price expected below.
        Open(500, Sub() Find(Of TabControl)("tabStock").SelectedIndex = 1, Sub() Grid().CurrentCell = Grid().Rows(2).Cells(1), Sub() Press("F1"))

        Assert.False(stayedOpen)
        Assert.True(dlg.確定)
        Assert.Equal(2, dlg.仕入先CD)
        Assert.Equal("B商事", dlg.仕入先名)
        Assert.Equal(4500, dlg.仕入単価)
        Assert.Equal(4, dlg.商品種別CD)
    End Sub

    <Fact>
    Public Sub 行が選ばれていないと警告し一覧が空なら何もしない()
        Open(500, Sub() Press("F1"))
        ' The title joins 確認 with the AppTitle set in Open.
        Assert.Equal({"確認 - テスト:有効な行が選択されていません。"}, boxes)
        Assert.True(stayedOpen)

        ' 登録のない商品: 名前は空、一覧も空
        boxes.Clear()
        Open(999, Sub() Press("F1"))
        Assert.Equal("", Find(Of Label)("lbl_商品名").Text)
        Assert.Equal("", Find(Of Label)("lbl_メーカー名").Text)
        Assert.Empty(List())
        Assert.Empty(boxes)
        Assert.True(stayedOpen)
        Assert.False(dlg.確定)
    End Sub

    <Fact>
    Public Sub Escapeで確定せずに閉じる()
        Open(500, Sub() Grid().CurrentCell = Grid().Rows(0).Cells(1), Sub() Press("Escape"))

        Assert.False(stayedOpen)
        Assert.False(dlg.確定)
    End Sub

    <Fact>
    Public Sub Enterで次へShiftEnterで前へ移り入力欄は全選択される()
        Dim moved As New List(Of String)
        ' Casts ActiveControl to TextBox, so recording while focus is on any other kind of control
        ' throws.
        Dim record As Action = Sub() moved.Add(dlg.ActiveControl.Name & " " & CType(dlg.ActiveControl, TextBox).SelectedText)
        Open(500, Sub() Find(Of TextBox)("txt_商品").Focus(), record, Sub() Press("Return"), record, Sub() Press("shift+Return"), record)

        Assert.Equal({"txt_商品 500", "txt_メーカー 12", "txt_商品 500"}, moved)
    End Sub

End Class
