<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CodeListUpdBtn = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableChkBtn = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.OtasukeBtn = New System.Windows.Forms.Button()
        Me.ExcelName = New System.Windows.Forms.RichTextBox()
        Me.ExcelNameBtn = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SheetNameCmb = New System.Windows.Forms.ComboBox()
        Me.resultBtn = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'CodeListUpdBtn
        '
        Me.CodeListUpdBtn.Enabled = False
        Me.CodeListUpdBtn.Location = New System.Drawing.Point(603, 65)
        Me.CodeListUpdBtn.Name = "CodeListUpdBtn"
        Me.CodeListUpdBtn.Size = New System.Drawing.Size(195, 42)
        Me.CodeListUpdBtn.TabIndex = 0
        Me.CodeListUpdBtn.Text = "コードID一覧定義更新"
        Me.CodeListUpdBtn.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label2.Location = New System.Drawing.Point(69, 368)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(430, 60)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = """コード一覧表""シートを書き換えた時、押下してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & """★TOOL用コンスタント★""" & _
    "シートのコードID一覧（K列）が更新されます" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "これにより、テーブルシートのI列(コード値)でエレメントが選択できます。："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label3.Location = New System.Drawing.Point(40, 126)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(488, 60)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "テーブル定義シート（例：""商品情報""シート）を書き換えた時、シート名を選択し、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "押下してください。入" & _
    "力チェックが行われます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　　　　　　" & "　　　　　　　" & "シート名："
        '
        'TableChkBtn
        '
        Me.TableChkBtn.Enabled = False
        Me.TableChkBtn.Location = New System.Drawing.Point(603, 146)
        Me.TableChkBtn.Name = "TableChkBtn"
        Me.TableChkBtn.Size = New System.Drawing.Size(195, 40)
        Me.TableChkBtn.TabIndex = 6
        Me.TableChkBtn.Text = "テーブル定義入力確認"
        Me.TableChkBtn.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label4.Location = New System.Drawing.Point(69, 544)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(536, 40)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "テーブル定義シート（例：""商品情報""）を作成し、「テーブル定義入力確認」がOKになり、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "PGMを自動作成す" & _
    "るときに、押下してください："
        '
        'OtasukeBtn
        '
        Me.OtasukeBtn.Enabled = False
        Me.OtasukeBtn.Location = New System.Drawing.Point(632, 544)
        Me.OtasukeBtn.Name = "OtasukeBtn"
        Me.OtasukeBtn.Size = New System.Drawing.Size(195, 48)
        Me.OtasukeBtn.TabIndex = 8
        Me.OtasukeBtn.Text = "一気にPGM作成"
        Me.OtasukeBtn.UseVisualStyleBackColor = True
        '
        'ExcelName
        '
        Me.ExcelName.Enabled = False
        Me.ExcelName.Location = New System.Drawing.Point(69, 192)
        Me.ExcelName.Name = "ExcelName"
        Me.ExcelName.ReadOnly = True
        Me.ExcelName.Size = New System.Drawing.Size(625, 97)
        Me.ExcelName.TabIndex = 9
        Me.ExcelName.Text = ""
        '
        'ExcelNameBtn
        '
        Me.ExcelNameBtn.Location = New System.Drawing.Point(729, 229)
        Me.ExcelNameBtn.Name = "ExcelNameBtn"
        Me.ExcelNameBtn.Size = New System.Drawing.Size(98, 37)
        Me.ExcelNameBtn.TabIndex = 10
        Me.ExcelNameBtn.Text = "ファイル検索"
        Me.ExcelNameBtn.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Yu Gothic UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(29, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(820, 84)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "ファイル検索ボタン押下し、「Flutter_javaSpringテーブル項目一覧などの定義.xlsx」を指定してから、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "各ボタンを押下してください。①②は、エクセルを開いて、直" & _
    "接内容を書き換えます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "エラーや内容変更メッセージが表示された場合、エラー修正や変更確認後再度ボタンを押下してください。"
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(29, 166)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(832, 149)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "「Flutter_javaSpringテーブル項目一覧などの定義.xlsx」指定"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.SheetNameCmb)
        Me.GroupBox2.Controls.Add(Me.TableChkBtn)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.CodeListUpdBtn)
        Me.GroupBox2.Location = New System.Drawing.Point(29, 321)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(832, 293)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ボタンを押下すると、エクセルが処理されます。PC性能によりますが、各々１分ぐらいがかかります。"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(19, 223)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 20)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "③"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(19, 126)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(24, 20)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "②"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(19, 47)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 20)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "①"
        '
        'SheetNameCmb
        '
        Me.SheetNameCmb.Enabled = False
        Me.SheetNameCmb.FormattingEnabled = True
        Me.SheetNameCmb.Location = New System.Drawing.Point(319, 158)
        Me.SheetNameCmb.Name = "SheetNameCmb"
        Me.SheetNameCmb.Size = New System.Drawing.Size(257, 28)
        Me.SheetNameCmb.TabIndex = 15
        '
        'resultBtn
        '
        Me.resultBtn.Enabled = False
        Me.resultBtn.Font = New System.Drawing.Font("Yu Gothic UI", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.resultBtn.Location = New System.Drawing.Point(719, 120)
        Me.resultBtn.Name = "resultBtn"
        Me.resultBtn.Size = New System.Drawing.Size(142, 43)
        Me.resultBtn.TabIndex = 14
        Me.resultBtn.Text = "「チェック及び実行結果" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "メッセージ.txt」の場所"
        Me.resultBtn.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Yu Gothic UI", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(161, 120)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(552, 23)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "エラーや内容変更メッセージは「チェック及び実行結果メッセージ.txt」に書かれます。"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(890, 654)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.resultBtn)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ExcelNameBtn)
        Me.Controls.Add(Me.ExcelName)
        Me.Controls.Add(Me.OtasukeBtn)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Name = "Form1"
        Me.Text = "Flutter_javaSpringプログラム作成EXE"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CodeListUpdBtn As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents TableChkBtn As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents OtasukeBtn As Button
    Friend WithEvents ExcelName As RichTextBox
    Friend WithEvents ExcelNameBtn As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents SheetNameCmb As ComboBox
    Friend WithEvents resultBtn As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
End Class
