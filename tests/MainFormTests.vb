' Drives MainForm as a user does: the .ini in the working folder, a thread log in logs/, the form
' shown, controls found by name and buttons clicked. The tests share the working folder, so they
' stay in this one class, which xunit runs one test at a time.
Public Class MainFormTests
    Implements IDisposable

    Private Const Address As String = "http://example.invalid/test/read.cgi/pinknanmin/1234567890/"
    Private ReadOnly sjis As Text.Encoding = Text.Encoding.GetEncoding("shift_jis")
    ''' <summary>
    ''' The constructor deletes this folder, so each test, which xunit runs on a fresh instance,
    ''' starts with an empty folder.
    ''' </summary>
    Private ReadOnly dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "EditWikiTests")
    Private ReadOnly logs As String = IO.Path.Combine(dir, "logs")
    Private form As EditWiki.MainForm

    ''' <summary>
    ''' Recreates the folder tree and then makes it the current directory, so that the relative
    ''' imakita100.ini read and written by the tests lands inside it.
    ''' </summary>
    Public Sub New()
        If IO.Directory.Exists(dir) Then IO.Directory.Delete(dir, True)
        IO.Directory.CreateDirectory(logs)
        IO.Directory.SetCurrentDirectory(dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' form stays Nothing if a test fails before creating it.
        If form IsNot Nothing Then form.Dispose()
    End Sub

    ' Writes logs/1234567890.dat with 1000 posts. Post n's body is "本文n" and n Mod 10 more
    ' characters, so that in each block of ten the post ending in 9 is the longest and the one
    ' ending in 8 the next; bodies(n) replaces post n's body.
    Private Sub WriteDat(Optional bodies As Dictionary(Of Integer, String) = Nothing)
        Dim dat As New Text.StringBuilder
        For n = 1 To 1000
            ' Post 18 gets " 本文18" plus eight あ and post 19 gets nine, while post 1000 (Mod 10 =
            ' 0) gets none, which matches the "本文1000" expected at the end of the output.
            Dim body = " 本文" & n & StrDup(n Mod 10, "あ")
            If bodies IsNot Nothing AndAlso bodies.ContainsKey(n) Then body = bodies(n)
            dat.Append(If(n = 1, "<b>名無し</b>", "名無しさん") & "<>sage<>" & n & "日 ID:ab<>" & body & "<>" & If(n = 1, "テスト", "") & vbLf)
        Next
        IO.File.WriteAllText(IO.Path.Combine(logs, "1234567890.dat"), dat.ToString(), sjis)
    End Sub

    Private Sub Start()
        ' The ini holds one line, the log folder, which the form shows in pathBox.
        IO.File.WriteAllText("imakita100.ini", logs & vbNewLine, sjis)
        form = New EditWiki.MainForm
        form.Show()
    End Sub

    Private Function Box(name As String) As Control
        Return form.Controls(name)
    End Function

    Private Sub Click(name As String)
        CType(Box(name), Button).PerformClick()
    End Sub

    ' Starts the form on the log folder, fills the boxes and presses 実行.
    Private Sub Execute(Optional wanted As String = "", Optional unwanted As String = "", Optional comment As String = "")
        ' Later calls in a test reuse the same form, so settings such as OnlyCheckBox stay as a
        ' test left them.
        If form Is Nothing Then Start()
        Box("AddressBox").Text = Address
        Box("UseResBox").Text = wanted
        Box("NGResBox").Text = unwanted
        Box("Comment3Box").Text = comment
        Click("ExecuteButton")
    End Sub

    ' The numbers of the posts in 抽出レス, in order.
    Private Function Picked() As String
        ' Only header lines start with ":", so body continuations, blank lines and the 元スレ line
        ' are skipped; ":28. &aa2…" yields "28".
        Return String.Join(" ", From line In Box("OutputBox").Text.Split({vbCrLf}, StringSplitOptions.None)
                                Where line.StartsWith(":") Select line.Substring(1, line.IndexOf(".") - 1))
    End Function

    ' The picks of an untouched thread: 8, 18, ... 998, with first replacing the start of the list.
    Private Function Usual(first As String, fromBlock As Integer) As String
        ' For example, Usual("8 17 28 ", 3) appends 38, 48 … 998 for k = 3 to 99, giving "1 8 17
        ' 28 38 … 998 1000".
        Return "1 " & first & String.Join("", From k In Enumerable.Range(fromBlock, 100 - fromBlock) Select (k * 10 + 8) & " ") & "1000"
    End Function

    ' Answers the folder dialog when it next opens: opens the tree down to the folder, as a user
    ' does from the drives under its root, selects it and presses OK.
    Private Sub AnswerFolderDialog(path As String)
        ' The dialog is modal, so the test thread cannot reach it; the form timer ticks on the UI
        ' thread while the dialog pumps messages.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                ' Until a second form is open, the tick just returns and waits for the next one.
                Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) Not TypeOf f Is EditWiki.MainForm)
                If dialog Is Nothing Then Return
                ' Disposing first stops further ticks, so the dialog is answered once.
                timer.Dispose()
                Dim tree = dialog.Controls.OfType(Of TreeView)().First()
                Dim nodes = tree.Nodes(0).Nodes.Cast(Of TreeNode)().ToList()
                For Each part In path.Split("/"c).Skip(1)
                    nodes.ForEach(Sub(n) n.Expand())
                    ' Each path segment narrows the search to the first child with that text,
                    ' among the children of the nodes just expanded.
                    nodes = {nodes.SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)()).First(Function(n) n.Text = part)}.ToList()
                Next
                ' Exactly one node must be left, or Single throws.
                tree.SelectedNode = nodes.Single()
                CType(dialog.AcceptButton, Button).PerformClick()
            End Sub
        timer.Start()
    End Sub

    <Fact>
    Public Sub StartShowsSavedFolderAndEnablesExecuteOnlyWithAnAddress()
        Start()
        Assert.Equal(logs, Box("pathBox").Text)
        Assert.False(Box("ExecuteButton").Enabled)
        Box("AddressBox").Text = Address
        Assert.True(Box("ExecuteButton").Enabled)
    End Sub

    <Fact>
    Public Sub ExecuteWritesOnePostABlockAsWikiAndTheListRow()
        WriteDat(New Dictionary(Of Integer, String) From {
            {18, " 見て ttp://example.invalid/ " & StrDup(30, "う")},
            {28, " <a href=""../test/read.cgi/pinknanmin/1234567890/5"" target=""_blank"">&gt;&gt;5</a> <br> <b>太字</b>です"},
            {29, " " & StrDup(99, "い")}})
        Execute()

        ' Block 0–9 picks 8 because 9 is longer, block 10–19 picks 17 because 18 holds a ttp link,
        ' and block 20–29 picks 28 because 29 is longest.
        Assert.Equal(Usual("8 17 28 ", 3), Picked())
        Dim output = Box("OutputBox").Text
        Assert.StartsWith(":1. &aa2(#008000){名無し} 1日 ID:ab|&aa2(c){本文1あ&br()}" & vbNewLine &
                          ":8. &aa2(#008000){名無しさん} 8日 ID:ab|&aa2(c){本文8ああああああああ&br()}" & vbNewLine, output)
        ' The anchor becomes ">>5", <br> becomes " &br() " and the <b> tags are dropped.
        Assert.Contains(vbNewLine & ":28. &aa2(#008000){名無しさん} 28日 ID:ab|&aa2(c){>>5 &br() &br() 太字です&br()}" & vbNewLine, output)
        ' The last post is followed by eight blank line breaks, the source-thread line and a
        ' dashed rule.
        Assert.EndsWith(vbNewLine & ":1000. &aa2(#008000){名無しさん} 1000日 ID:ab|&aa2(c){本文1000&br()}" & String.Concat(Enumerable.Repeat(vbNewLine, 8)) &
                        "&bold(){元スレ： " & Address & "}" & vbNewLine & "-------------", output)
        ' The ID value is cut from the first and last dates, and the comment cell is empty.
        Assert.Equal("|BGCOLOR(#DDD):[[テスト]]|1日 ID:|1000日 ID:|名無し||", Box("OutputListBox").Text)
    End Sub

    <Fact>
    Public Sub WantedPostsRuleTheirBlockAndUnwantedOnesAreDropped()
        WriteDat()
        Execute("5 25", "18")
        ' Wanted 5 and 25 take the places of 8 and 28, and unwanted 18 moves block 10–19 to 17.
        Assert.Equal(Usual("5 17 25 ", 3), Picked())
        Assert.StartsWith("|BGCOLOR(#FCF):", Box("OutputListBox").Text)

        Execute("5 25")
        ' With wanted posts and no unwanted ones the row colour is #CFC.
        Assert.StartsWith("|BGCOLOR(#CFC):", Box("OutputListBox").Text)

        CType(Box("OnlyCheckBox"), CheckBox).Checked = True
        Execute("5 25")
        Assert.Equal("1 5 25 1000", Picked())
        Assert.StartsWith("|BGCOLOR(#FCF):", Box("OutputListBox").Text)
    End Sub

    <Fact>
    Public Sub CopyButtonsPutPostsAndRowOnTheClipboard()
        WriteDat()
        Execute()
        Click("CopyButton")
        Assert.Equal(Box("OutputBox").Text, Clipboard.GetText())
        Click("listCopyButton")
        ' The list copy ends with an extra line break; the posts copy does not.
        Assert.Equal(Box("OutputListBox").Text & vbNewLine, Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheBoxesAndDisablesExecute()
        WriteDat()
        Execute("5", "18", "一行")
        Click("ClearButton")
        For Each name In {"AddressBox", "OutputBox", "OutputListBox", "Comment3Box", "UseResBox", "NGResBox"}
            Assert.Equal("", Box(name).Text)
        Next
        Assert.False(Box("ExecuteButton").Enabled)
    End Sub

    <Fact>
    Public Sub ChosenFolderShowsAndIsSavedInShiftJis()
        Dim chosen = IO.Path.Combine(logs, "ログ")
        IO.Directory.CreateDirectory(chosen)
        ' No ini is written here, so the dialog opened while the form starts is answered with the
        ' log folder.
        AnswerFolderDialog(logs)
        form = New EditWiki.MainForm
        form.Show()
        Assert.Equal(logs, Box("pathBox").Text)

        AnswerFolderDialog(chosen)
        Click("pathButton")
        Assert.Equal(chosen, Box("pathBox").Text)
        ' The ini is read back as Shift JIS, so ログ must come back unchanged as the only line.
        Assert.Equal(chosen, IO.File.ReadAllLines("imakita100.ini", sjis).Single())
    End Sub

    <Fact>
    Public Sub NumbersAndCommentTypedOnePerLineAreRead()
        WriteDat()
        Dim nl = Environment.NewLine
        Execute("5" & nl & "25", "18" & nl & "38", "aa" & nl & "bb")
        ' Unwanted 38 moves block 30–39 to 37.
        Assert.Equal(Usual("5 17 25 37 ", 4), Picked())
        ' The comment lines are joined with &br; in the row's last cell.
        Assert.EndsWith("|aa&br;bb|", Box("OutputListBox").Text)
    End Sub

    <Fact>
    Public Sub BlockPicksTheSecondLongestOrTheOnlyPostLeft()
        WriteDat()
        Execute(unwanted:="10 11 12 14 15 16 17 18 19 20 21 22 23 24 25 26 27 28 29")
        ' Block 10–19 keeps only 13, and block 20–29 has no posts left, so it adds nothing.
        Assert.Equal(Usual("8 13 ", 3), Picked())
    End Sub

    <Fact>
    Public Sub WantedPostIsKeptWhenAlsoUnwantedOrLinkedAndRulesOnlyItsOwnBlock()
        WriteDat(New Dictionary(Of Integer, String) From {{35, " ttp://example.invalid/"}})
        Execute("10 25 35", "25")
        ' Post 25 is kept although it is unwanted, and post 35 is kept although it is linked;
        ' wanted 10 displaces 18, yet block 0–9 still yields 8.
        Assert.Equal(Usual("8 10 25 35 ", 4), Picked())
    End Sub

    <Fact>
    Public Sub GeininLinksAreCutToTheirText()
        WriteDat(New Dictionary(Of Integer, String) From {
            {5, " <a href=""../test/read.cgi/geinin/1234567890/3"" target=""_blank"">&gt;&gt;3</a> <br> はい"}})
        Execute("5")
        ' A geinin anchor is cut to ">>3", just as the pinknanmin one is in the test above.
        Assert.Contains(":5. &aa2(#008000){名無しさん} 5日 ID:ab|&aa2(c){>>3 &br() &br() はい&br()}", Box("OutputBox").Text)
    End Sub
End Class
