Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Windows.Forms
Imports IYHer支援ランチャー
Imports Xunit

' Each test drives Form1 as the program shows it. The browser is played as ../shared/NOTES.md says:
' the current directory is a fresh folder, and each expected URL is an executable script there
' that writes the URL to the file opened. Any other URL makes Process.Start throw.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' The history tests slice a timestamp off each line using this keyword's length, which is
    ''' seven characters.
    ''' </summary>
    Const Keyword As String = "SSD メモリ"
    Private ReadOnly root As String = Application.StartupPath
    ''' <summary>
    ''' The spelling "confing.ini" is the file name the form reads and writes, and the asserts here
    ''' depend on it.
    ''' </summary>
    Private ReadOnly config As String = Path.Combine(root, "confing.ini")
    Private ReadOnly history As String = Path.Combine(root, "history.ini")
    ''' <summary>
    ''' A random folder name under the temp path gives each test its own fake browser, so scripts
    ''' and the opened log never carry over.
    ''' </summary>
    Private ReadOnly browser As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly home As String = Environment.CurrentDirectory
    ''' <summary>
    ''' xUnit creates a new class instance for each test, so every test gets a new form, and the
    ''' constructor and Dispose run around it.
    ''' </summary>
    Private ReadOnly form As New Form1

    Public Sub New()
        ' Deleting both files puts every test at a first start. The form has already been
        ' constructed by the field initializer, but tests read settings through Show, which comes
        ' after this.
        File.Delete(config)
        File.Delete(history)
        Directory.CreateDirectory(browser)
        ' With the browser folder as current directory, a URL passed to Process.Start resolves as
        ' a relative path to a script written by Expect.
        Environment.CurrentDirectory = browser
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        ' Restoring the old directory before deleting the folder keeps the next test from starting
        ' inside a removed directory.
        Environment.CurrentDirectory = home
        Directory.Delete(browser, True)
    End Sub

    Private Sub Expect(ParamArray urls As String())
        For Each url In urls
            WriteScript(Path.Combine(browser, url), url)
        Next
    End Sub

    ' Writes an executable script at path that, when run, adds name to the file opened.
    Private Sub WriteScript(script As String, name As String)
        Directory.CreateDirectory(Path.GetDirectoryName(script))
        ' The log path is absolute, so the script appends to the same opened file wherever it runs
        ' from.
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo """ & name & """ >> " & browser & "/opened" & vbLf)
        ' WaitForExit makes sure the execute bit is set before the test can trigger the script.
        Process.Start(New ProcessStartInfo("chmod", "+x """ & script & """") With {.UseShellExecute = False}).WaitForExit()
    End Sub

    ' The URLs the browser was handed, sorted, once count of them have arrived.
    Private Function Opened(count As Integer) As String()
        Dim log = Path.Combine(browser, "opened")
        ' Process.Start returns before the script writes its line, so this polls for up to ten
        ' seconds. On timeout it returns whatever arrived, and the assert then shows the short
        ' list.
        Dim deadline = DateTime.Now.AddSeconds(10)
        Do Until (File.Exists(log) AndAlso File.ReadAllLines(log).Length >= count) OrElse DateTime.Now > deadline
            Threading.Thread.Sleep(50)
        Loop
        ' Sorting with ordinal comparison makes the result independent of the order in which
        ' concurrently started scripts append.
        Return If(File.Exists(log), File.ReadAllLines(log).OrderBy(Function(l) l, StringComparer.Ordinal).ToArray(), New String() {})
    End Function

    ' Runs click, answers the message box it shows with reply, and returns the box's text (Nothing when none showed).
    Private Function Answer(reply As DialogResult, click As Action) As String
        Dim text As String = Nothing
        ' A Windows Forms timer ticks on the UI thread, so it still fires while the click is
        ' blocked inside the message box's modal loop.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                ' Any open form that is not a Form1 is taken to be the box. Until one appears, the
                ' tick returns and the timer keeps polling.
                Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) TypeOf f IsNot Form1)
                If box Is Nothing Then Return
                ' Stopping first keeps a later tick from answering a second box with the same
                ' reply.
                timer.Stop()
                text = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                ' Setting DialogResult on a modal form closes it, and the click's MessageBox call
                ' returns reply.
                box.DialogResult = reply
            End Sub
        timer.Start()
        click()
        ' When no box was shown, click returns with the timer still running. Disposing it stops
        ' polling, and text stays Nothing.
        timer.Dispose()
        Return text
    End Function

    Private Sub PressEnter()
        ' OnKeyPress is protected, so reflection raises the KeyPress handlers as though Enter (a
        ' carriage return) were typed in the text box.
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.TextBox1, {New KeyPressEventArgs(ControlChars.Cr)})
    End Sub

    Private Function HistoryLines() As String()
        ' The history file is read as Shift_JIS so the Japanese keyword compares equal.
        Return File.ReadAllLines(history, Encoding.GetEncoding("Shift_JIS"))
    End Function

    Private Sub SelectShops(ParamArray shops As String())
        For Each shop In shops
            ' A shop name missing from the list gives IndexOf −1, and SetSelected then throws
            ' ArgumentOutOfRangeException.
            form.ListBox1.SetSelected(form.ListBox1.Items.IndexOf(shop), True)
        Next
    End Sub

    <Fact>
    Public Sub StartRestoresTheSavedSettingOrResetsIt()
        form.Show()
        Assert.Equal(23, form.ListBox1.Items.Count)
        ' With no saved setting, showing the form writes "0".
        Assert.Equal("0", File.ReadAllText(config))
        Assert.False(form.CheckBox1.Checked)

        File.WriteAllText(config, "1")
        Using again As New Form1
            again.Show()
            Assert.True(again.CheckBox1.Checked)
            Assert.True(again.TopMost)
        End Using

        ' "5" is neither "0" nor "1", so the form warns and rewrites the setting as "0".
        File.WriteAllText(config, "5")
        Using broken As New Form1
            Assert.Equal("ファイルエラーにより設定を初期化します", Answer(DialogResult.OK, AddressOf broken.Show))
            Assert.False(broken.CheckBox1.Checked)
        End Using
        Assert.Equal("0", File.ReadAllText(config))
    End Sub

    <Fact>
    Public Sub AlwaysOnTopIsSaved()
        form.Show()
        form.CheckBox1.Checked = True
        Assert.True(form.TopMost)
        Assert.Equal("1", File.ReadAllText(config))
        form.CheckBox1.Checked = False
        Assert.False(form.TopMost)
        Assert.Equal("0", File.ReadAllText(config))
    End Sub

    <Fact>
    Public Sub WebSearchOpensGoogleAndLogsEachSearch()
        ' The expected URL must match character for character, because it is also the path of the
        ' script that records it.
        Dim google = "http://www.google.co.jp/search?hl=ja&q=SSD+%83%81%83%82%83%8a&btnG=Google+%E6%A4%9C%E7%B4%A2&lr=&aq=f&oq="
        Expect(google)
        form.Show()
        form.TextBox1.Text = Keyword
        form.Button1.PerformClick()
        PressEnter()
        Assert.Equal({google, google}, Opened(2))
        Dim lines = HistoryLines()
        Assert.Equal(2, lines.Length)
        ' Each line is a timestamp, two spaces, then the keyword. Removing 7 + 2 characters leaves
        ' only the timestamp, which must parse.
        Assert.All(lines, Sub(line) DateTime.Parse(line.Substring(0, line.Length - Keyword.Length - 2)))
        Assert.All(lines, Sub(line) Assert.EndsWith("  " & Keyword, line))

        form.TextBox1.Text = ""
        Assert.Equal("検索欄が空白です", Answer(DialogResult.OK, AddressOf form.Button1.PerformClick))
        Assert.Equal("検索欄が空白です", Answer(DialogResult.OK, AddressOf PressEnter))
        ' A blank search shows a message and adds no history line.
        Assert.Equal(2, HistoryLines().Length)
    End Sub

    <Fact>
    Public Sub ShopSearchOpensEachShopInItsEncodingAndLogsOnce()
        Dim pages = {
            "http://www.amazon.co.jp/s/ref=nb_ss_gw?__mk_ja_JP=%83J%83%5E%83J%83i&url=search-alias%3Daps&field-keywords=SSD+%83%81%83%82%83%8a&x=0&y=0",
            "http://www.ark-pc.co.jp/list/?key=SSD+%a5%e1%a5%e2%a5%ea&cat=&listype=&dsp=0&order=&limit=&col=",
            "http://shop.tsukumo.co.jp/search/?referer=header&return_url=&category=20&keyword=SSD メモリ",
            "http://www.1-s.jp/products/list/?mode=search&name=SSD+%e3%83%a1%e3%83%a2%e3%83%aa&name_op=AND"}
        Expect(pages)
        form.Show()
        SelectShops("Amazon", "ark", "TSUKUMO", "1's")
        form.TextBox1.Text = Keyword
        form.Button1.PerformClick()
        Assert.Equal(pages.OrderBy(Function(p) p, StringComparer.Ordinal), Opened(4))
        ' Four shops opened by one search still write a single history line.
        Assert.Single(HistoryLines())

        PressEnter()
        ' Enter repeats the shop search: four more opens, eight in total.
        Assert.Equal(8, Opened(8).Length)
        Assert.Equal(2, HistoryLines().Length)
    End Sub

    <Fact>
    Public Sub EmptyKeywordOffersTheShopsTopPages()
        Dim pages = {"http://dennobaio.jp/index.html", "http://www.tzone.com/diy/index.jsp"}
        Expect(pages)
        form.Show()
        SelectShops("T-ZONE", "電脳売王")
        Assert.Equal("選択した店舗のTOPを表示しますか？", Answer(DialogResult.No, AddressOf form.Button1.PerformClick))
        Answer(DialogResult.Yes, AddressOf form.Button1.PerformClick)
        ' The two pages are already in ordinal order, matching the sorted result.
        Assert.Equal(pages, Opened(2))

        ' Clearing the selection makes the empty keyword fall back to the blank-field message
        ' instead of the top-pages offer.
        form.Button4.PerformClick()
        Assert.Equal("検索欄が空白です", Answer(DialogResult.OK, AddressOf form.Button1.PerformClick))
        Assert.Equal(2, Opened(2).Length)
        ' Opening top pages writes no history.
        Assert.False(File.Exists(history))
    End Sub

    <Fact>
    Public Sub SelectAllAndClearAll()
        form.Show()
        form.Button3.PerformClick()
        Assert.Equal(23, form.ListBox1.SelectedItems.Count)
        form.Button4.PerformClick()
        Assert.Equal(0, form.ListBox1.SelectedItems.Count)
    End Sub

    <Fact>
    Public Sub ShowHistoryHandsHistoryIniToTheShell()
        form.Show()
        Assert.Equal("履歴が存在しません", Answer(DialogResult.OK, AddressOf form.履歴の表示ToolStripMenuItem.PerformClick))
        ' Making history.ini a script lets the shell run it, so the file's own name lands in the
        ' log.
        WriteScript(history, "history.ini")
        form.履歴の表示ToolStripMenuItem.PerformClick()
        Assert.Equal({"history.ini"}, Opened(1))
    End Sub

    <Fact>
    Public Sub ClearHistoryAsksFirst()
        form.Show()
        Assert.Equal("検索履歴が存在しません", Answer(DialogResult.OK, AddressOf form.履歴の消去ToolStripMenuItem.PerformClick))
        ' An empty file is enough, because only its existence is checked.
        File.WriteAllText(history, "")
        Assert.Equal("検索履歴を削除しますがよろしいですか？", Answer(DialogResult.Cancel, AddressOf form.履歴の消去ToolStripMenuItem.PerformClick))
        Assert.True(File.Exists(history))
        Answer(DialogResult.OK, AddressOf form.履歴の消去ToolStripMenuItem.PerformClick)
        Assert.False(File.Exists(history))
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindow()
        form.Show()
        form.終了ToolStripMenuItem.PerformClick()
        Assert.False(form.Visible)
        ' Application.Exit also posts the quit message: take it here, or the next message box would end at once.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub WikiLinksOpenTheirPages()
        ' As with Expect's other URLs, this percent-encoded query becomes part of the script's
        ' file name.
        Dim list = "http://wiki.example/index.php?%B9%D8%C6%FE%BE%A9%CE%E5%A5%EA%A5%B9%A5%C8"
        Expect(list)
        form.Show()
        form.購入推奨リストToolStripMenuItem1.PerformClick()
        Assert.Equal({list}, Opened(1))
        ' A URL that ends in / names the folder made above, which Mono will not run: it is asked for all the same.
        Assert.Throws(Of Win32Exception)(AddressOf form.TOPToolStripMenuItem.PerformClick)
    End Sub
End Class
