' A Windows Forms front end that sends one search phrase either to a Google web search or to each
' of 23 shop sites picked in a multi-select list, opening every resulting URL through the shell.
' On load it restores an always-on-top flag from a one-character settings file beside the
' executable, and the checkbox handler rewrites that file whenever the flag changes. Pressing
' Enter and clicking the search button share the same rules: Enter handles the plain Google case
' itself and defers to the button as soon as any shop is selected. Every search with non-empty
' text appends a timestamped line to a history file, which two menu items can open or delete. The
' list index is the only link between the item order set in Load and the per-index branches of the
' button handler.
Imports System.IO
Imports System.Text
Imports System.Web

Public Class Form1

    ''' <summary>
    ''' Restores the saved always-on-top choice, then configures and fills the shop list whose
    ''' positions the search handler relies on.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Loadイベント
        '前回終了時のTopMostを取得

        Dim introot As String
        ' StartupPath is the executable's folder, so the settings file is found there whatever the
        ' current working directory is.
        introot = System.Windows.Forms.Application.StartupPath()
        Dim configPath As String = introot & "\confing.ini"

        ' Dir returns an empty string when no file matches the path with any of the given
        ' attributes, so this branch is the first-run case.
        If (Dir(configPath, FileAttribute.ReadOnly Or FileAttribute.Hidden Or FileAttribute.System Or FileAttribute.Archive) = "") Then
            Dim hw As Global.System.IO.StreamWriter
            ' With append set to False the file is truncated, so it holds exactly "0" afterwards,
            ' meaning not topmost.
            hw = New Global.System.IO.StreamWriter(introot & "\confing.ini", False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            hw.Write(0)
            hw.Close()
        Else
            Dim hr As Global.System.IO.StreamReader
            hr = New Global.System.IO.StreamReader(configPath, System.Text.Encoding.GetEncoding("Shift-JIS"))
            ' The whole file content must parse as an integer; the writers in this class only ever
            ' store a single 0 or 1 with no newline.
            Dim I As Integer = CType(hr.ReadToEnd(), Integer)
            hr.Close()

            If I = 1 Then
                ' Changing Checked from its default False raises CheckedChanged, which sets
                ' TopMost and writes 1 back to the same file, so restoring the flag also applies
                ' it.
                CheckBox1.Checked = True
            ElseIf I = 0 Then
                ' When the box is already unchecked, assigning False raises no CheckedChanged
                ' event, and TopMost keeps the form's own setting.
                CheckBox1.Checked = False
            Else
                ' Any value other than 0 or 1 resets the stored setting to 0; the checkbox itself
                ' is left in its current state.
                MessageBox.Show("ファイルエラーにより設定を初期化します", "エラー")

                Dim hw As Global.System.IO.StreamWriter
                hw = New Global.System.IO.StreamWriter(introot & "\confing.ini", False, System.Text.Encoding.GetEncoding("Shift-JIS"))
                hw.Write(0)
                hw.Close()
            End If
        End If
        'ListBox1_Loadイベント
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        ' MultiSimple lets each click toggle one item, so several shops can be selected at once
        ' without modifier keys.
        ListBox1.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        ' The order here fixes the indices 0 to 22 that Button1_Click tests with GetSelected, so
        ' inserting, removing or reordering an entry means changing those branches to match.
        ListBox1.Items.AddRange(New String() {"coneco.net", "ベストゲート", "価格.com", "Amazon", "ark", "Faith", "GENO", "NTT-X", "Oneness", "PC DEPOT", "Sofmap", "T-ZONE", "TSUKUMO", "TWOTOP", "USER SIDE", "1's", "OLIO.SPEC", "クレバリー", "テクノハウス東映", "ドスパラ", "パソコン工房", "FREESIA.NET", "電脳売王"})
        ListBox1.ColumnWidth = 80
        ' MultiColumn together with a ColumnWidth of 80 pixels lays the 23 names out in columns
        ' instead of one long scrolling list.
        ListBox1.MultiColumn = True
    End Sub

    ''' <summary>
    ''' Enter runs the same search rules as the button; the two handlers divide the work by whether
    ''' any shop is selected.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        'TextBox1_KeyPressイベント
        'エンターキーでGoogle検索開始
        If e.KeyChar = Microsoft.VisualBasic.ControlChars.Cr Then

            '検索欄が空白の場合
            If TextBox1.Text = Nothing Then
                ' In Visual Basic, comparing a string with Nothing treats Nothing as an empty
                ' string, so this test catches an empty box.
                MessageBox.Show("検索欄が空白です", "エラー")
            ElseIf ListBox1.SelectedItems.Count = 0 Then
                '相対パスは不可
                Dim root As String
                ' The history file lives beside the executable, in the same folder as the settings
                ' file.
                root = System.Windows.Forms.Application.StartupPath()

                Dim hw As Global.System.IO.StreamWriter
                ' Append mode creates history.ini if it is missing and otherwise adds to its end,
                ' so the history grows until the delete menu item removes the file.
                hw = New Global.System.IO.StreamWriter(root & "\history.ini", True, System.Text.Encoding.GetEncoding("Shift-JIS"))

                '履歴を記録
                Dim nowdate As DateTime = DateTime.Now
                ' Each entry is the current local time, formatted by the current culture's default
                ' DateTime format, then two spaces, then the raw query text.
                hw.WriteLine(nowdate.ToString() + "  " + TextBox1.Text)

                hw.Close()

                Dim Str As String = TextBox1.Text
                ' The query is turned into Shift_JIS bytes before percent-encoding; for example,
                ' "あ" becomes bytes 0x82 0xA0 and UrlEncode turns them into "%82%a0", with spaces
                ' becoming "+".
                Dim Bts() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(Str)
                Dim enStr As String = System.Web.HttpUtility.UrlEncode(Bts)
                ' Process.Start with a URL hands it to the shell, which opens it in the default
                ' browser.
                Process.Start("http://www.google.co.jp/search?hl=ja&q=" & enStr & "&btnG=Google+%E6%A4%9C%E7%B4%A2&lr=&aq=f&oq=")
            Else
                ' With shops selected, the button handler does the logging and the per-shop
                ' searches, so this branch writes no history itself to avoid a second entry.
                Button1.PerformClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' With empty text it offers to open the selected shops' top pages; with text it logs the query
    ''' and searches either Google or each selected shop.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'Button1_Clickイベント
        '「検索開始」ボタンを押す
        If TextBox1.Text = Nothing Then

            '検索欄が空白の場合
            If ListBox1.SelectedItems.Count = 0 Then
                ' Exit Sub keeps the top-page confirmation from appearing when there is neither a
                ' query nor a selection.
                MessageBox.Show("検索欄が空白です", "エラー")
                Exit Sub
            End If

            ' Reaching here means the text is empty but at least one shop is selected, so the user
            ' may open the selected shops' home pages instead.
            Dim result As DialogResult = _
            MessageBox.Show("選択した店舗のTOPを表示しますか？", _
                "確認", _
                MessageBoxButtons.YesNo)

            ' No is the only other answer on a YesNo box and leads to nothing being opened.
            If result = DialogResult.Yes Then
                '「はい」が選択された時
                If ListBox1.GetSelected(0) = True Then
                    ' Each selected index opens its own page, so selecting five shops starts five
                    ' separate browser navigations.
                    Process.Start("http://www.coneco.net/")
                End If

                If ListBox1.GetSelected(1) = True Then
                    Process.Start("http://www.bestgate.net/")
                End If

                If ListBox1.GetSelected(2) = True Then
                    Process.Start("http://kakaku.com/pc/")
                End If

                If ListBox1.GetSelected(3) = True Then
                    Process.Start("http://www.amazon.co.jp/")
                End If

                If ListBox1.GetSelected(4) = True Then
                    Process.Start("http://www.ark-pc.co.jp/")
                End If

                If ListBox1.GetSelected(5) = True Then
                    Process.Start("http://www.faith-go.co.jp/")
                End If

                If ListBox1.GetSelected(6) = True Then
                    Process.Start("http://www.geno-web.jp/")
                End If

                If ListBox1.GetSelected(7) = True Then
                    Process.Start("http://nttxstore.jp/")
                End If

                If ListBox1.GetSelected(8) = True Then
                    Process.Start("http://www.oneness-corp.com/")
                End If

                If ListBox1.GetSelected(9) = True Then
                    Process.Start("http://www1.pcdepot.co.jp/")
                End If

                If ListBox1.GetSelected(10) = True Then
                    Process.Start("http://www.sofmap.co.jp/")
                End If

                If ListBox1.GetSelected(11) = True Then
                    Process.Start("http://www.tzone.com/diy/index.jsp")
                End If

                If ListBox1.GetSelected(12) = True Then
                    Process.Start("http://shop.tsukumo.co.jp/")
                End If

                If ListBox1.GetSelected(13) = True Then
                    Process.Start("http://www.twotop.co.jp/")
                End If

                If ListBox1.GetSelected(14) = True Then
                    Process.Start("http://www.users-side.co.jp/")
                End If

                If ListBox1.GetSelected(15) = True Then
                    Process.Start("http://www.1-s.jp/")
                End If

                If ListBox1.GetSelected(16) = True Then
                    Process.Start("http://www.oliospec.com/")
                End If

                If ListBox1.GetSelected(17) = True Then
                    Process.Start("http://www.clevery.co.jp/")
                End If

                If ListBox1.GetSelected(18) = True Then
                    Process.Start("http://www.toeimusen.co.jp/~th/index.html")
                End If

                If ListBox1.GetSelected(19) = True Then
                    Process.Start("http://www.dospara.co.jp/")
                End If

                If ListBox1.GetSelected(20) = True Then
                    Process.Start("http://www.pc-koubou.jp/")
                End If

                If ListBox1.GetSelected(21) = True Then
                    Process.Start("http://www.freesia-net.co.jp/index.htm")
                End If

                If ListBox1.GetSelected(22) = True Then
                    Process.Start("http://dennobaio.jp/index.html")
                End If

            End If
        Else

            '相対パスは不可
            Dim root As String
            ' The same log file and format as the Enter-key path, written before any search page
            ' opens.
            root = System.Windows.Forms.Application.StartupPath()

            Dim hw As Global.System.IO.StreamWriter
            hw = New Global.System.IO.StreamWriter(root & "\history.ini", True, System.Text.Encoding.GetEncoding("Shift-JIS"))

            '履歴を記録
            Dim nowdate As DateTime = DateTime.Now
            hw.WriteLine(nowdate.ToString() + "  " + TextBox1.Text)
            hw.Close()

            ' No shop selected after logging means a plain Google search, built the same way as in
            ' TextBox1_KeyPress.
            If ListBox1.SelectedItems.Count = 0 Then
                Dim Str As String = TextBox1.Text
                Dim Bts() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(Str)
                Dim enStr As String = System.Web.HttpUtility.UrlEncode(Bts)
                Process.Start("http://www.google.co.jp/search?hl=ja&q=" & enStr & "&btnG=Google+%E6%A4%9C%E7%B4%A2&lr=&aq=f&oq=")
            Else
                ' Str is kept once, but each shop block encodes it separately because the sites
                ' expect different character sets.
                Dim Str As String = TextBox1.Text

                If ListBox1.GetSelected(0) = True Then
                    ' The byte encoding must match what each site decodes: most use Shift_JIS,
                    ' indices 4 and 9 use EUC-JP and index 15 uses UTF-8, so "あ" becomes "%82%a0",
                    ' "%a4%a2" or "%e3%81%82" respectively.
                    Dim Bts() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(Str)
                    Dim enStr As String = System.Web.HttpUtility.UrlEncode(Bts)
                    Process.Start("http://www.coneco.net/PriceList.asp?FREE_WORD=" & enStr)
                End If

                If ListBox1.GetSelected(1) = True Then
                    Dim Bts() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(Str)
                    Dim enStr As String = System.Web.HttpUtility.UrlEncode(Bts)
                    Process.Start("http://www.bestgate.net/search.phtml?word=" & enStr)
                End If

                If ListBox1.GetSelected(2) = True Then
                    Dim Bts() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(Str)
                    Dim enStr As String = System.Web.HttpUtility.UrlEncode(Bts)
                    ' For this site the encoded query is placed inside the URL path rather than in
                    ' a query-string parameter.
                    Process.Start("http://kakaku.com/search_results/" & enStr & "/?category=0001&search.x=15&search.y=16")
                End If

                If ListBox1.GetSelected(3) = True Then
                    Dim Bts() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(Str)
                    Dim enStr As String = System.Web.HttpUtility.UrlEncode(Bts)
                    Process.Start("http://www.amazon.co.jp/s/ref=nb_ss_gw?__mk_ja_JP=%83J%83%5E%83J%83i&url=search-alias%3Daps&field-keywords=" & enStr & "&x=0&y=0")
                End If

                If ListBox1.GetSelected(4) = True Then
                    ' EUC-JP bytes differ from Shift_JIS for the same characters, so this block
                    ' cannot share the Shift_JIS-encoded value.
                    Dim Bts() As Byte = System.Text.Encoding.GetEncoding("EUC-JP").GetBytes(Str)
                    Dim enStr As String = System.Web.HttpUtility.UrlEncode(Bts)
                    Process.Start("http://www.ark-pc.co.jp/list/?key=" & enStr & "&cat=&listype=&dsp=0&order=&limit=&col=")
                End If

                If ListBox1.GetSelected(5) = True Then
                    Dim Bts() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(Str)
                    Dim enStr As String = System.Web.HttpUtility.UrlEncode(Bts)
                    Process.Start("http://www.faith-go.co.jp/search/?cat=0&q=" & enStr & "&op=0")
                End If

                If ListBox1.GetSelected(6) = True Then
                    Dim Bts() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(Str)
                    Dim enStr As String = System.Web.HttpUtility.UrlEncode(Bts)
                    ' This entry searches through Google restricted to the shop's domain,
                    ' declaring Shift_JIS input and output so the bytes built here are decoded as
                    ' intended.
                    Process.Start("http://www.google.co.jp/search?hl=ja&inlang=ja&domains=geno-web.jp&sitesearch=geno-web.jp&ie=Shift_JIS&oe=Shift_JIS&q=" & enStr & "&btnG=%8C%9F%8D%F5&sitesearch=geno-web.jp")
                End If

                If ListBox1.GetSelected(7) = True Then
                    Dim Bts() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(Str)
                    Dim enStr As String = System.Web.HttpUtility.UrlEncode(Bts)
                    Process.Start("http://nttxstore.jp/freeSearch/searchName.asp?FM=99&FREE_WORD=" & enStr & "&x=0&y=0")
                End If

                If ListBox1.GetSelected(8) = True Then
                    Dim Bts() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(Str)
                    Dim enStr As String = System.Web.HttpUtility.UrlEncode(Bts)
                    ' The same domain-restricted Google search pattern used for index 6, here for
                    ' the site at index 8.
                    Process.Start("http://www.google.co.jp/search?hl=ja&inlang=ja&domains=oneness-corp.com&sitesearch=oneness-corp.com&ie=Shift_JIS&oe=Shift_JIS&q=" & enStr & "&btnG=%8C%9F%8D%F5&sitesearch=oneness-corp.com")
                End If

                If ListBox1.GetSelected(9) = True Then
                    Dim Bts() As Byte = System.Text.Encoding.GetEncoding("EUC-JP").GetBytes(Str)
                    Dim enStr As String = System.Web.HttpUtility.UrlEncode(Bts)
                    Process.Start("http://www1.pcdepot.co.jp/webshop/commerce/CSfEcSearchList_001.jsp?KEY_SEARCH=" & enStr & "&SEARCH_BLOCK=1&SEARCH_MAIN=1")
                End If

                If ListBox1.GetSelected(10) = True Then
                    Dim Bts() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(Str)
                    Dim enStr As String = System.Web.HttpUtility.UrlEncode(Bts)
                    Process.Start("http://www.sofmap.com/search_result/exec/?mode=SEARCH&styp=p_bar&product_type=NEW&product_type=USED&gid=&keyword=" & enStr & "&GO_L.x=0&GO_L.y=0")
                End If

                If ListBox1.GetSelected(11) = True Then
                    Dim Bts() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(Str)
                    Dim enStr As String = System.Web.HttpUtility.UrlEncode(Bts)
                    ' The domain-restricted Google search pattern again, here for the site at
                    ' index 11.
                    Process.Start("http://www.google.co.jp/search?hl=ja&inlang=ja&domains=tzone.com&sitesearch=tzone.com&ie=Shift_JIS&oe=Shift_JIS&q=" & enStr & "&btnG=%8C%9F%8D%F5&sitesearch=tzone.com")
                End If

                If ListBox1.GetSelected(12) = True Then
                    ' Unlike the other entries, this one appends TextBox1.Text directly, with no
                    ' byte conversion or UrlEncode step.
                    Process.Start("http://shop.tsukumo.co.jp/search/?referer=header&return_url=&category=20&keyword=" & TextBox1.Text)
                End If

                If ListBox1.GetSelected(13) = True Then
                    Dim Bts() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(Str)
                    Dim enStr As String = System.Web.HttpUtility.UrlEncode(Bts)
                    Process.Start("http://www.twotop.co.jp/search/?cat=0&q=" & enStr & "&gr=0")
                End If

                If ListBox1.GetSelected(14) = True Then
                    Dim Bts() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(Str)
                    Dim enStr As String = System.Web.HttpUtility.UrlEncode(Bts)
                    ' The site restriction here covers one path under the domain, not the whole
                    ' domain, so only pages beneath it are searched.
                    Process.Start("http://www.google.co.jp/search?hl=ja&inlang=ja&domains=users-side.co.jp/shopping/hanzyou/&sitesearch=users-side.co.jp/shopping/hanzyou/&ie=Shift_JIS&oe=Shift_JIS&q=" & enStr & "&btnG=%8C%9F%8D%F5&sitesearch=users-side.co.jp/shopping/hanzyou/")
                End If

                If ListBox1.GetSelected(15) = True Then
                    ' This site is the only one given UTF-8 bytes, so non-ASCII queries produce
                    ' three-byte percent sequences for each Japanese character.
                    Dim Bts() As Byte = System.Text.Encoding.GetEncoding("UTF-8").GetBytes(Str)
                    Dim enStr As String = System.Web.HttpUtility.UrlEncode(Bts)
                    Process.Start("http://www.1-s.jp/products/list/?mode=search&name=" & enStr & "&name_op=AND")
                End If

                If ListBox1.GetSelected(16) = True Then
                    Dim Bts() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(Str)
                    Dim enStr As String = System.Web.HttpUtility.UrlEncode(Bts)
                    Process.Start("http://www.oliospec.com/item_search/?=&keyword=" & enStr & "&orderingColumn=&submit.x=0&submit.y=0")
                End If

                If ListBox1.GetSelected(17) = True Then
                    Dim Bts() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(Str)
                    Dim enStr As String = System.Web.HttpUtility.UrlEncode(Bts)
                    Process.Start("http://www.clevery.co.jp/eshop/goods/search.aspx?search=x&tree=&keyword=" & enStr & "&cle_headSearchButtonfield.x=0&cle_headSearchButtonfield.y=0")
                End If

                If ListBox1.GetSelected(18) = True Then
                    Dim Bts() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(Str)
                    Dim enStr As String = System.Web.HttpUtility.UrlEncode(Bts)
                    ' The domain-restricted Google search pattern again, here for the site at
                    ' index 18.
                    Process.Start("http://www.google.co.jp/search?hl=ja&inlang=ja&domains=toeimusen.co.jp&sitesearch=toeimusen.co.jp&ie=Shift_JIS&oe=Shift_JIS&q=" & enStr & "&btnG=%8C%9F%8D%F5&sitesearch=toeimusen.co.jp")
                End If

                If ListBox1.GetSelected(19) = True Then
                    Dim Bts() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(Str)
                    Dim enStr As String = System.Web.HttpUtility.UrlEncode(Bts)
                    Process.Start("http://www.dospara.co.jp/5goods_parts/parts_list.php?h=d&f=d&m=parts&ft=" & enStr & "&fu1=&fu2=&sk=parts&x=0&y=0&lf=0")
                End If

                If ListBox1.GetSelected(20) = True Then
                    Dim Bts() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(Str)
                    Dim enStr As String = System.Web.HttpUtility.UrlEncode(Bts)
                    Process.Start("http://www.pc-koubou.jp/goods/search.php?m=a&ak=" & enStr & "&pbutton.x=0&pbutton.y=0")
                End If

                If ListBox1.GetSelected(21) = True Then
                    Dim Bts() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(Str)
                    Dim enStr As String = System.Web.HttpUtility.UrlEncode(Bts)
                    Process.Start("http://www.freesia-net.co.jp/cgi-bin/test/msearch.cgi?query=" & enStr & "&set=1&num=10&hint=%8A%BF%8E%9A%83R%81%5B%83h%94%BB%92%E8%97p%95%B6%8E%9A%97%F1")
                End If

                If ListBox1.GetSelected(22) = True Then
                    Dim Bts() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(Str)
                    Dim enStr As String = System.Web.HttpUtility.UrlEncode(Bts)
                    ' The last index in the list; an item added after position 22 in Form1_Load
                    ' would have no branch here and would be ignored.
                    Process.Start("http://www.google.co.jp/search?hl=ja&inlang=ja&domains=dennobaio.jp&sitesearch=dennobaio.jp&ie=Shift_JIS&oe=Shift_JIS&q=" & enStr & "&btnG=%8C%9F%8D%F5&sitesearch=dennobaio.jp")
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Selects every list item, which in MultiSimple mode is how all shops are searched in one
    ''' click.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        'Button3_Clickイベント
        '全選択
        Dim i As Integer
        ' Looping to Items.Count - 1 follows the list's actual size rather than the 23 indices
        ' coded in the search handler.
        For i = 0 To ListBox1.Items.Count - 1
            'すべてのアイテムを選択する
            ListBox1.SetSelected(i, True)
        Next i
    End Sub

    ''' <summary>
    ''' Clears every selection, after which a non-empty search goes to Google instead of the shops.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        'Button4_Clickイベント
        '選択解除
        Dim I As Integer
        For I = 0 To ListBox1.Items.Count - 1
            ' SetSelected with False on an already unselected item leaves it unselected, so the
            ' loop needs no check.
            ListBox1.SetSelected(I, False)

        Next I
    End Sub

    ''' <summary>
    ''' Opens a fixed page in the default browser, with no link to the search state.
    ''' </summary>
    Private Sub TOPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TOPToolStripMenuItem.Click
        Process.Start("http://wiki.example/")
    End Sub

    Private Sub 購入推奨リストToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 購入推奨リストToolStripMenuItem1.Click
        ' The page name is already percent-encoded in the URL, so no encoding step runs here.
        Process.Start("http://wiki.example/index.php?%B9%D8%C6%FE%BE%A9%CE%E5%A5%EA%A5%B9%A5%C8")
    End Sub

    ''' <summary>
    ''' Opens history.ini with whatever program the shell associates with that file type, or reports
    ''' that there is no history yet.
    ''' </summary>
    Private Sub 履歴の表示ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 履歴の表示ToolStripMenuItem.Click

        Dim introot As String
        introot = System.Windows.Forms.Application.StartupPath()
        Dim historyPath As String = introot & "\history.ini"


        ' The same Dir existence test as in Form1_Load; an empty result means the search handlers
        ' have not yet created the file.
        If (Dir(historyPath, FileAttribute.ReadOnly Or FileAttribute.Hidden Or FileAttribute.System Or FileAttribute.Archive) = "") Then
            MessageBox.Show("履歴が存在しません", "エラー")
        Else
            Process.Start(introot & "\history.ini")
        End If

    End Sub

    ''' <summary>
    ''' Removes the whole history file after confirmation; the next search recreates it in append
    ''' mode.
    ''' </summary>
    Private Sub 履歴の消去ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 履歴の消去ToolStripMenuItem.Click
        Dim introot As String
        introot = System.Windows.Forms.Application.StartupPath()
        Dim historyPath As String = introot & "\history.ini"


        ' Checking first gives a clear message when there is nothing to delete, instead of asking
        ' the user to confirm a deletion that has no effect.
        If (Dir(historyPath, FileAttribute.ReadOnly Or FileAttribute.Hidden Or FileAttribute.System Or FileAttribute.Archive) = "") Then
            MessageBox.Show("検索履歴が存在しません", "エラー")
        Else
            Dim result As DialogResult = _
            MessageBox.Show("検索履歴を削除しますがよろしいですか？", _
                "確認", _
                MessageBoxButtons.OKCancel)

            ' Cancel is the only other choice on an OKCancel box and leaves the file untouched.
            If result = DialogResult.OK Then
                'ファイルがあったとき
                System.IO.File.Delete(introot & "\history.ini")
            End If
        End If
    End Sub

    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了ToolStripMenuItem.Click
        ' Application.Exit closes all forms and ends the message loop, so no settings are saved at
        ' this point; the topmost flag is already saved each time the checkbox changes.
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Applies the topmost state at once and saves it as 1 or 0 in confing.ini, which Form1_Load
    ''' reads back on the next start.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        'CheckBox1_CheckedChanged
        '常に最前面に
        If CheckBox1.CheckState = Windows.Forms.CheckState.Checked Then
            Me.TopMost = True

            Dim introot As String
            introot = System.Windows.Forms.Application.StartupPath()

            Dim hw As Global.System.IO.StreamWriter
            hw = New Global.System.IO.StreamWriter(introot & "\confing.ini", False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            ' With append set to False the file is overwritten, so it always holds a single digit
            ' that the integer conversion in Form1_Load can parse.
            hw.Write(1)
            hw.Close()
        Else
            ' Any state other than Checked, including Indeterminate, is treated as off and stored
            ' as 0.
            Me.TopMost = False

            Dim introot As String
            introot = System.Windows.Forms.Application.StartupPath()


            Dim hw As Global.System.IO.StreamWriter
            hw = New Global.System.IO.StreamWriter(introot & "\confing.ini", False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            hw.Write(0)
            hw.Close()
        End If
    End Sub
End Class
