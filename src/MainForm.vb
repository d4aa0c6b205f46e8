''' <summary>
''' Turns a thread log saved by a 2ch viewer into markup text for a thread digest. The log folder
''' comes from imakita100.ini in the constructor or is chosen with changePath, and the thread number
''' comes from the URL in AddressBox. On Execute, the priority and exclusion lists are parsed into
''' useRes and ngRes. selectLog then scans the .dat in ten-line blocks to pick which replies to
''' keep. The handler rereads the file and formats those replies into OutputBox, plus a one-row
''' table entry into OutputListBox. selectLog sets forceFlag once per block, and checkLog reads it.
''' </summary>
Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    ''' <summary>
    ''' Clipboard and FolderBrowserDialog need a single-threaded apartment, so the entry point
    ''' carries STAThread.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New MainForm)
    End Sub

    ''' <summary>
    ''' Priority reply numbers, rebuilt from UseResBox on each run; a number here passes checkLog
    ''' even when it is also excluded or contains a link.
    ''' </summary>
    Private useRes(0) As Integer
    Private ngRes(0) As Integer
    ''' <summary>
    ''' True for a block that holds a priority reply; checkLog then rejects every reply not in
    ''' useRes.
    ''' </summary>
    Private forceFlag As Boolean
    Private titleStr, name1, date1, date1000 As String

    'パスの変更、新規設定
    Private Sub changePath()
        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer
        ' An existing path opens the dialog on that folder; otherwise it starts at My Computer.
        If pathBox.Text = "" Then
            FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer
        Else
            FolderBrowserDialog1.SelectedPath = pathBox.Text
        End If
        FolderBrowserDialog1.Description = "ご使用の2chビューワーのログの場所を指定してください" + vbNewLine + "例：C:\Program Files\Jane Style\Logs\2ch\BBSPINK\ぴんく難民"
        Dim dr As DialogResult = FolderBrowserDialog1.ShowDialog()
        If dr = DialogResult.OK Then
            pathBox.Text = FolderBrowserDialog1.SelectedPath
            ' The relative name puts the .ini in the process's current directory; False overwrites
            ' it, leaving the single line the constructor reads back.
            Dim iniWriter As New System.IO.StreamWriter("imakita100.ini", False, System.Text.Encoding.GetEncoding("shift_jis"))
            iniWriter.WriteLine(Me.pathBox.Text)
            iniWriter.Close()
        End If
    End Sub


    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        If System.IO.File.Exists("imakita100.ini") = True Then
            Dim iniReader As New System.IO.StreamReader("imakita100.ini", System.Text.Encoding.GetEncoding("shift_jis"))
            pathBox.Text = iniReader.ReadLine
            iniReader.Close()
        End If
        ' With no saved path the folder dialog opens during construction; cancelling leaves
        ' pathBox empty, so Execute stays disabled.
        If pathBox.Text = "" Then
            Call changePath()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Grows the array by one and writes into the old last slot, so the array always ends with a
    ''' spare 0. Example: [0] plus 1 gives [1, 0], then plus 7 gives [1, 7, 0]. The 0 never matches,
    ''' since lines count from 1.
    ''' </summary>
    Private Sub addLog(ByRef num() As Integer, ByVal addNum As Integer)
        ReDim Preserve num(UBound(num) + 1)
        num(UBound(num) - 1) = addNum
    End Sub
    '指定された数が配列中にあればTrue
    Private Function isInclude(ByRef list() As Integer, ByVal num As Integer) As Boolean
        Dim i As Integer
        For i = 0 To UBound(list)
            If num = list(i) Then Return True
        Next
        Return False
    End Function
    '引数のレスをフラグに基づいて読むか読まないか決める
    'ログ、レス番号
    Private Function checkLog(ByVal log As String, ByVal resNum As Integer) As Boolean
        ' Order matters: a priority number wins over forceFlag, the exclusion list and the link
        ' test, and an exclusion wins over the link test.
        If isInclude(useRes, resNum) Then Return True
        If forceFlag Then Return False
        If isInclude(ngRes, resNum) Then Return False
        ' A body containing "ttp:" after its first character counts as a link post and is not
        ' kept.
        If 0 < log.IndexOf("ttp:") Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Deletes each opening pinknanmin anchor tag, from "&lt;a href=" through the next "&gt;",
    ''' keeping the link text and leaving "&lt;/a&gt;". Geinin tags are stripped only when no
    ''' pinknanmin tag is found after position 0, so one call handles one board.
    ''' </summary>
    Private Function removeRef(ByVal lg As String) As String
        Dim rtnstr As String = lg
        Dim s As Integer = rtnstr.IndexOf("<a href=""../test/read.cgi/pinknanmin/")
        If 0 < s Then
            Dim e As Integer
            Dim replaceStr As String
            While 0 < s
                e = rtnstr.IndexOf(">", s)
                replaceStr = rtnstr.Substring(e + 1, rtnstr.Length - (e + 1))
                rtnstr = rtnstr.Substring(0, s)
                rtnstr += replaceStr
                ' Searching again from 0 works because each removal shifts later text left.
                s = rtnstr.IndexOf("<a href=""../test/read.cgi/pinknanmin/", 0)
            End While
        Else
            Dim e As Integer
            Dim replaceStr As String
            s = rtnstr.IndexOf("<a href=""../test/read.cgi/geinin/")
            While 0 < s
                e = rtnstr.IndexOf(">", s)
                replaceStr = rtnstr.Substring(e + 1, rtnstr.Length - (e + 1))
                rtnstr = rtnstr.Substring(0, s)
                rtnstr += replaceStr
                s = rtnstr.IndexOf("<a href=""../test/read.cgi/geinin/", 0)
            End While
        End If
        Return rtnstr
    End Function
    'レス番号リストを作る
    Private Sub selectLog(ByRef num() As Integer)
        Const readNum As Integer = 10
        'ソート用の変数
        Dim resLen(readNum) As Integer
        Dim resLogNum(readNum) As Integer
        'ここで2ちゃんのスレ番号を抽出
        Dim addressParts() As String = Split(AddressBox.Text, "/")
        ' Example: ".../read.cgi/board/1234567890/" splits to [..., "1234567890", ""], so the
        ' second-to-last part is the thread number when the URL ends with a slash.
        Dim threadNum As Integer = CInt(addressParts(UBound(addressParts) - 1))

        'datの受け取り、datの行カウンタ、選択レス番号
        Dim dat As New System.IO.StreamReader(pathBox.Text + "\" + threadNum.ToString + ".dat", System.Text.Encoding.GetEncoding("shift_jis"))
        Try
            ' gyou is the 1-based .dat line, kaisuu the number of lines already read, and
            ' sortCounter the slot 0-9 within the current block.
            Dim gyou As Integer = 1
            Dim kaisuu As Integer = 0
            Dim sortCounter As Integer = 0


            'スキャン開始
            While dat.Peek > -1
                'カウンタが０の時に、読むか読まないかフラグ判断とソート用値クリア
                If sortCounter = 0 Then
                    '優先たてのみ？
                    If Not OnlyCheckBox.Checked Then
                        forceFlag = False
                        Dim checkCount As Integer
                        ' Blocks run 1-9, 10-19, 20-29...: look no further than this block's last line.
                        For checkCount = 0 To 9 - gyou Mod 10
                            If (isInclude(useRes, checkCount + gyou) And (checkCount + kaisuu) <> 0) Then
                                forceFlag = True
                                Exit For
                            End If
                        Next
                    Else
                        ' With OnlyCheckBox checked every block is forced, so only priority
                        ' replies are chosen.
                        forceFlag = True
                    End If
                    Dim cnt As Integer
                    For cnt = 0 To 9
                        'オーダークリア
                        resLen(cnt) = -1
                        'ログ行番号クリア
                        resLogNum(cnt) = -1
                    Next
                    If kaisuu = 0 Then
                        sortCounter = 1
                    Else
                        sortCounter = 0
                    End If
                    '1行読み込み
                End If
                Dim lineData As String = dat.ReadLine
                If (gyou <> 1) And (gyou <> 1000) Then
                    Dim fields() As String = Split(lineData, "<>")
                    'リンク文字列を除去
                    fields(3) = removeRef(fields(3))
                    If checkLog(fields(3), gyou) Then
                        resLen(sortCounter) = Len(fields(3))
                        resLogNum(sortCounter) = gyou
                    End If
                End If
                Dim lm As Integer = -1
                Dim selectLm As Integer = -1
                Dim ln As Integer
                Dim sn As Integer
                ' Slot 9 closes the block; a trailing block that ends before slot 9 adds nothing.
                If sortCounter = 9 Then
                    If Not forceFlag Then
                        Dim cnt As Integer
                        ' Finds the second-longest accepted reply: a new maximum pushes the old
                        ' one into selectLm. Example: lengths 40, 120, 80 give lm 120 and selectLm
                        ' 80, so the 80-character reply is kept. A length equal to lm goes to
                        ' selectLm.
                        For cnt = 0 To 9
                            'ところどころでみられる-1ってのはデフォルトの値、つーか初期化の値。
                            If lm < resLen(cnt) Then
                                selectLm = lm
                                sn = ln
                                lm = resLen(cnt)
                                ln = cnt
                            Else
                                If selectLm < resLen(cnt) Then
                                    selectLm = resLen(cnt)
                                    sn = cnt
                                End If
                            End If
                        Next
                        'selectlmがデフォルトじゃないとき
                        If selectLm > -1 Then
                            addLog(num, resLogNum(sn))
                        Else
                            'lmがデフォルトじゃないとき
                            If lm > -1 Then
                                ' Only one reply in the block was accepted, so that one is kept.
                                addLog(num, resLogNum(ln))
                            End If
                        End If
                    Else
                        Dim cnt As Integer
                        For cnt = 0 To 9
                            ' In a forced block checkLog accepted only priority numbers, so every
                            ' non-empty accepted slot is output.
                            If (resLen(cnt) <> -1) And (resLen(cnt) <> 0) Then
                                addLog(num, resLogNum(cnt))
                            End If
                        Next
                    End If
                    'カウンタをゼロに
                    sortCounter = 0
                Else
                    sortCounter = sortCounter + 1
                End If
                kaisuu = kaisuu + 1
                gyou = gyou + 1
            End While
        Finally
            '....閉じる
            dat.Close()
        End Try
    End Sub
    'レス番号のリストを作る
    Private Sub makeResList(ByRef list() As Integer, ByVal txt As String)
        'テキストボックスから読んだ文字の改行を取る
        txt = Replace(txt, Environment.NewLine, " ")
        '半角スペース単位で分割
        Dim tokens() As String
        tokens = Split(txt, " ")
        ' ReDim replaces the field array passed ByRef.
        ReDim list(UBound(tokens))
        Dim cnt As Integer
        For cnt = 0 To UBound(tokens)
            ' Val turns non-numeric tokens into 0, including the empty ones from blank input or
            ' doubled spaces, and 0 never matches a line.
            list(cnt) = CInt(Val(tokens(cnt)))
        Next
    End Sub
    '実行ボタンクリック時
    Private Sub ExecuteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExecuteButton.Click
        '初期定義
        Const logMax As Integer = 0
        Dim parts() As String
        Dim lineNum As Integer
        Dim dat, lineData As String
        Dim resCount, threadNum As Integer
        '選択行の管理番号
        Dim resNum(logMax) As Integer

        '優先レス取得
        makeResList(useRes, UseResBox.Text)
        '除外レス取得
        makeResList(ngRes, NGResBox.Text)
        '「1」はとりあえずいれちゃう
        addLog(resNum, 1)
        ' resNum ends up as 1, the chosen replies in file order, 1000 and the spare 0.
        selectLog(resNum)
        addLog(resNum, 1000)
        'スレッドのURLからスレッド番号を数字で抽出
        parts = Split(AddressBox.Text, "/")
        ' The thread number is parsed again as in selectLog, and the .dat is read a second time.
        threadNum = CInt(parts(UBound(parts) - 1))
        'datを受け取り
        Dim f As New System.IO.StreamReader(pathBox.Text + "\" + threadNum.ToString + ".dat", System.Text.Encoding.GetEncoding("shift_jis"))
        Try
            'まずは1行カウンタ
            lineNum = 1
            While f.Peek > -1
                '一行ずつ読んで　該当部分だけString型のdat変数へ
                lineData = f.ReadLine
                If isInclude(resNum, lineNum) Then
                    parts = Split(lineData, "<>")
                    dat = dat + ":" + lineNum.ToString + ". &aa2(#008000){" + parts(0) + "} " + parts(2) _
                        + "|&aa2(c){" + parts(3).Substring(1, parts(3).Length - 1) + "&br()}" + vbNewLine
                    'スレッドリスト用に必要なものだけ抽出
                    If lineNum = 1 Then
                        titleStr = parts(4)
                        name1 = parts(0)
                        ' Drops the last two characters of the date field.
                        date1 = parts(2).Substring(0, parts(2).Length - 2)
                    ElseIf lineNum = 1000 Then
                        date1000 = parts(2).Substring(0, parts(2).Length - 2)
                    End If
                    '抽出レス数をカウント
                    resCount = resCount + 1
                End If
                '行カウントを上げる
                lineNum = lineNum + 1
            End While
        Finally
            f.Close()
        End Try
        'スレッドリストの背景色を設定している
        Dim bgColor As String
        ' And binds tighter than Or: pink when both lists are filled or OnlyCheckBox is checked,
        ' green when only one list is filled, gray otherwise.
        If (NGResBox.Text <> "") And (UseResBox.Text <> "") Or OnlyCheckBox.Checked Then
            '優先あり
            bgColor = "BGCOLOR(#FCF):"
        ElseIf (NGResBox.Text <> "") Or (UseResBox.Text <> "") Then
            '優先または除外あり
            bgColor = "BGCOLOR(#CFC):"
        Else
            bgColor = "BGCOLOR(#DDD):"
        End If
        '<b>と</b>消し
        name1 = Replace(name1, "</b>", "")
        name1 = Replace(name1, "<b>", "")
        'スレッドリスト用のマスを作っているよう
        OutputListBox.Text = "|" + bgColor + "[[" + titleStr + "]]|" + date1 + "|" + date1000 _
            + "|" + name1 + "|" + Replace(Comment3Box.Text, Environment.NewLine, "&br;") + "|"
        '文字を置換する
        '>の文字を&gt;から戻し
        dat = Replace(dat, "&gt;", ">")
        '<br>を&br()に
        dat = Replace(dat, "<br>", "&br()")
        '</a>を消す
        dat = Replace(dat, "</a>", "")
        '<b>と</b>消す
        dat = Replace(dat, "</b>", "")
        dat = Replace(dat, "<b>", "")

        '>１ &br( --> >１ &br() &br( に置換する
        Dim anchorNum As Integer
        ' This must run after <br> becomes &br() and &gt; becomes >, since it matches ">N &br()".
        ' The space stops ">1" from matching ">10".
        For anchorNum = 1 To 1000
            ' Example: ">3 &br()" becomes ">3 &br() &br()", putting a blank line after an anchor
            ' at the start of a line.
            dat = Replace(dat, ">" + anchorNum.ToString + " &br()", ">" + anchorNum.ToString + " &br()" + " &br()")
        Next
        'リンク文字列を除去
        dat = removeRef(dat)
        '空行を入れてる
        dat = dat + vbNewLine + vbNewLine + vbNewLine + vbNewLine + vbNewLine + vbNewLine + vbNewLine
        '元スレ追記
        dat = dat + "&bold(){元スレ： " + AddressBox.Text + "}"
        'ボトム追記
        dat = dat + (vbNewLine + "-------------")
        '出力
        OutputBox.Text = dat

    End Sub

    Private Sub CopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyButton.Click
        ' Copies the formatted replies as shown in OutputBox.
        Clipboard.SetDataObject(OutputBox.Text)
    End Sub
    Private Sub ClearButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearButton.Click
        ' pathBox is not cleared, so the log folder stays set for the next thread.
        AddressBox.Text = ""
        OutputBox.Text = ""
        OutputListBox.Text = ""
        Comment3Box.Text = ""
        UseResBox.Text = ""
        NGResBox.Text = ""
        AddressBox.Focus()
    End Sub

    Private Sub listCopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listCopyButton.Click
        ' The added line break lets successive rows paste on separate lines.
        Clipboard.SetDataObject(OutputListBox.Text + vbNewLine)
    End Sub

    Private Sub AddressBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddressBox.TextChanged
        'ログの場所とスレッドアドレスが空欄じゃなかったら実行ボタンを解禁
        If (pathBox.Text <> "") And (AddressBox.Text <> "") Then
            ExecuteButton.Enabled = True
        Else
            ExecuteButton.Enabled = False
        End If

    End Sub

    Private Sub pathBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pathBox.TextChanged
        'ログの場所とスレッドアドレスが空欄じゃなかったら実行ボタンを解禁
        If (pathBox.Text <> "") And (AddressBox.Text <> "") Then
            ExecuteButton.Enabled = True
        Else
            ExecuteButton.Enabled = False
        End If
    End Sub

    Private Sub pathButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pathButton.Click
        ' The new choice is saved to the .ini only when the dialog returns OK.
        Call changePath()
    End Sub
End Class
