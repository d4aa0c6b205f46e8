Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents AddressBox As System.Windows.Forms.TextBox
    Friend WithEvents OutputBox As System.Windows.Forms.TextBox
    Friend WithEvents ExecuteButton As System.Windows.Forms.Button
    Friend WithEvents CopyButton As System.Windows.Forms.Button
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NGResBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents UseResBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Comment3Box As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents OutputListBox As System.Windows.Forms.TextBox
    Friend WithEvents OnlyCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents listCopyButton As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents pathBox As System.Windows.Forms.TextBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents pathButton As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label


    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.AddressBox = New System.Windows.Forms.TextBox()
        Me.OutputBox = New System.Windows.Forms.TextBox()
        Me.ExecuteButton = New System.Windows.Forms.Button()
        Me.CopyButton = New System.Windows.Forms.Button()
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NGResBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.UseResBox = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Comment3Box = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.OutputListBox = New System.Windows.Forms.TextBox()
        Me.listCopyButton = New System.Windows.Forms.Button()
        Me.OnlyCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.pathBox = New System.Windows.Forms.TextBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.pathButton = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'AddressBox
        '
        Me.AddressBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddressBox.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AddressBox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.AddressBox.Location = New System.Drawing.Point(128, 40)
        Me.AddressBox.Name = "AddressBox"
        Me.AddressBox.Size = New System.Drawing.Size(520, 19)
        Me.AddressBox.TabIndex = 0
        Me.AddressBox.Text = ""
        '
        'OutputBox
        '
        Me.OutputBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutputBox.BackColor = System.Drawing.SystemColors.Menu
        Me.OutputBox.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OutputBox.ImeMode = System.Windows.Forms.ImeMode.On
        Me.OutputBox.Location = New System.Drawing.Point(128, 440)
        Me.OutputBox.Multiline = True
        Me.OutputBox.Name = "OutputBox"
        Me.OutputBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.OutputBox.Size = New System.Drawing.Size(528, 160)
        Me.OutputBox.TabIndex = 2
        Me.OutputBox.TabStop = False
        Me.OutputBox.Text = ""
        '
        'ExecuteButton
        '
        Me.ExecuteButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExecuteButton.Enabled = False
        Me.ExecuteButton.ForeColor = System.Drawing.Color.Black
        Me.ExecuteButton.Location = New System.Drawing.Point(8, 608)
        Me.ExecuteButton.Name = "ExecuteButton"
        Me.ExecuteButton.Size = New System.Drawing.Size(208, 24)
        Me.ExecuteButton.TabIndex = 5
        Me.ExecuteButton.Text = "実行"
        '
        'CopyButton
        '
        Me.CopyButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CopyButton.ForeColor = System.Drawing.Color.Black
        Me.CopyButton.Location = New System.Drawing.Point(224, 608)
        Me.CopyButton.Name = "CopyButton"
        Me.CopyButton.Size = New System.Drawing.Size(208, 24)
        Me.CopyButton.TabIndex = 6
        Me.CopyButton.Text = "抽出レスコピー"
        '
        'ClearButton
        '
        Me.ClearButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClearButton.ForeColor = System.Drawing.Color.Black
        Me.ClearButton.Location = New System.Drawing.Point(448, 608)
        Me.ClearButton.Name = "ClearButton"
        Me.ClearButton.Size = New System.Drawing.Size(208, 24)
        Me.ClearButton.TabIndex = 5
        Me.ClearButton.TabStop = False
        Me.ClearButton.Text = "全部クリア"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(8, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "スレッドアドレス"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'NGResBox
        '
        Me.NGResBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NGResBox.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NGResBox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.NGResBox.Location = New System.Drawing.Point(128, 216)
        Me.NGResBox.Multiline = True
        Me.NGResBox.Name = "NGResBox"
        Me.NGResBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NGResBox.Size = New System.Drawing.Size(520, 112)
        Me.NGResBox.TabIndex = 3
        Me.NGResBox.Text = ""
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label2.Location = New System.Drawing.Point(8, 216)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 16)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "除外レス"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label3.Location = New System.Drawing.Point(8, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "優先レス"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'UseResBox
        '
        Me.UseResBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UseResBox.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UseResBox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.UseResBox.Location = New System.Drawing.Point(128, 72)
        Me.UseResBox.Multiline = True
        Me.UseResBox.Name = "UseResBox"
        Me.UseResBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.UseResBox.Size = New System.Drawing.Size(520, 112)
        Me.UseResBox.TabIndex = 1
        Me.UseResBox.Text = ""
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label4.Location = New System.Drawing.Point(8, 344)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 16)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "３行"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Comment3Box
        '
        Me.Comment3Box.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Comment3Box.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Comment3Box.Location = New System.Drawing.Point(128, 344)
        Me.Comment3Box.Multiline = True
        Me.Comment3Box.Name = "Comment3Box"
        Me.Comment3Box.Size = New System.Drawing.Size(520, 48)
        Me.Comment3Box.TabIndex = 4
        Me.Comment3Box.Text = ""
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(8, 408)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(112, 16)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "スレッドリスト用"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'OutputListBox
        '
        Me.OutputListBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutputListBox.BackColor = System.Drawing.SystemColors.Menu
        Me.OutputListBox.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OutputListBox.Location = New System.Drawing.Point(128, 408)
        Me.OutputListBox.Name = "OutputListBox"
        Me.OutputListBox.Size = New System.Drawing.Size(392, 19)
        Me.OutputListBox.TabIndex = 13
        Me.OutputListBox.TabStop = False
        Me.OutputListBox.Text = ""
        '
        'listCopyButton
        '
        Me.listCopyButton.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.listCopyButton.ForeColor = System.Drawing.Color.Black
        Me.listCopyButton.Location = New System.Drawing.Point(536, 400)
        Me.listCopyButton.Name = "listCopyButton"
        Me.listCopyButton.Size = New System.Drawing.Size(112, 24)
        Me.listCopyButton.TabIndex = 15
        Me.listCopyButton.Text = "←コピー"
        '
        'OnlyCheckBox
        '
        Me.OnlyCheckBox.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.OnlyCheckBox.Location = New System.Drawing.Point(128, 192)
        Me.OnlyCheckBox.Name = "OnlyCheckBox"
        Me.OnlyCheckBox.Size = New System.Drawing.Size(216, 16)
        Me.OnlyCheckBox.TabIndex = 2
        Me.OnlyCheckBox.Text = "優先レスのみ抽出"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(8, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(112, 16)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "ログの場所"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'pathBox
        '
        Me.pathBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pathBox.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pathBox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.pathBox.Location = New System.Drawing.Point(128, 8)
        Me.pathBox.Name = "pathBox"
        Me.pathBox.Size = New System.Drawing.Size(448, 19)
        Me.pathBox.TabIndex = 17
        Me.pathBox.TabStop = False
        Me.pathBox.Text = ""
        '
        'pathButton
        '
        Me.pathButton.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.pathButton.Location = New System.Drawing.Point(584, 8)
        Me.pathButton.Name = "pathButton"
        Me.pathButton.Size = New System.Drawing.Size(64, 24)
        Me.pathButton.TabIndex = 19
        Me.pathButton.Text = "場所変更"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(8, 440)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(112, 16)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "抽出レス"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'MainForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 12)
        Me.ClientSize = New System.Drawing.Size(664, 642)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.pathButton)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.pathBox)
        Me.Controls.Add(Me.OnlyCheckBox)
        Me.Controls.Add(Me.listCopyButton)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.OutputListBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Comment3Box)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.UseResBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.NGResBox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ClearButton)
        Me.Controls.Add(Me.CopyButton)
        Me.Controls.Add(Me.ExecuteButton)
        Me.Controls.Add(Me.OutputBox)
        Me.Controls.Add(Me.AddressBox)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Name = "MainForm"
        Me.Text = "imakita100ツール"
        Me.ResumeLayout(False)

    End Sub

End Class
