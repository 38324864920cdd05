Partial Class Form1
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBox28 = New System.Windows.Forms.CheckBox()
        Me.RadioButton42 = New System.Windows.Forms.RadioButton()
        Me.RadioButton37 = New System.Windows.Forms.RadioButton()
        Me.RadioButton26 = New System.Windows.Forms.RadioButton()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.CheckBox20 = New System.Windows.Forms.CheckBox()
        Me.CheckBox18 = New System.Windows.Forms.CheckBox()
        Me.CheckBox19 = New System.Windows.Forms.CheckBox()
        Me.CheckBox17 = New System.Windows.Forms.CheckBox()
        Me.RadioButton31 = New System.Windows.Forms.RadioButton()
        Me.RadioButton30 = New System.Windows.Forms.RadioButton()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.CheckBox16 = New System.Windows.Forms.CheckBox()
        Me.RadioButton22 = New System.Windows.Forms.RadioButton()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.RadioButton14 = New System.Windows.Forms.RadioButton()
        Me.RadioButton13 = New System.Windows.Forms.RadioButton()
        Me.RadioButton12 = New System.Windows.Forms.RadioButton()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RadioButton11 = New System.Windows.Forms.RadioButton()
        Me.RadioButton10 = New System.Windows.Forms.RadioButton()
        Me.RadioButton9 = New System.Windows.Forms.RadioButton()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CheckBox22 = New System.Windows.Forms.CheckBox()
        Me.CheckBox21 = New System.Windows.Forms.CheckBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.RadioButton17 = New System.Windows.Forms.RadioButton()
        Me.RadioButton16 = New System.Windows.Forms.RadioButton()
        Me.RadioButton21 = New System.Windows.Forms.RadioButton()
        Me.RadioButton20 = New System.Windows.Forms.RadioButton()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.RadioButton19 = New System.Windows.Forms.RadioButton()
        Me.RadioButton18 = New System.Windows.Forms.RadioButton()
        Me.RadioButton15 = New System.Windows.Forms.RadioButton()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.RadioButton23 = New System.Windows.Forms.RadioButton()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.RadioButton25 = New System.Windows.Forms.RadioButton()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.RadioButton27 = New System.Windows.Forms.RadioButton()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.RadioButton24 = New System.Windows.Forms.RadioButton()
        Me.RadioButton28 = New System.Windows.Forms.RadioButton()
        Me.RadioButton29 = New System.Windows.Forms.RadioButton()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.RadioButton32 = New System.Windows.Forms.RadioButton()
        Me.RadioButton33 = New System.Windows.Forms.RadioButton()
        Me.RadioButton34 = New System.Windows.Forms.RadioButton()
        Me.RadioButton35 = New System.Windows.Forms.RadioButton()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.RadioButton36 = New System.Windows.Forms.RadioButton()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.RadioButton38 = New System.Windows.Forms.RadioButton()
        Me.RadioButton39 = New System.Windows.Forms.RadioButton()
        Me.RadioButton40 = New System.Windows.Forms.RadioButton()
        Me.RadioButton41 = New System.Windows.Forms.RadioButton()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.TextBox39 = New System.Windows.Forms.TextBox()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.TextBox29 = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.CheckBox27 = New System.Windows.Forms.CheckBox()
        Me.CheckBox26 = New System.Windows.Forms.CheckBox()
        Me.RadioButton43 = New System.Windows.Forms.RadioButton()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Process1 = New System.Diagnostics.Process()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ファイルFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.開くOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.名前を付けて保存AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.終了XToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ツールTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.線黒色ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ヘルプHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.内容CToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.バージョン情報AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BelroLiaCoLtdToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.CheckBox25 = New System.Windows.Forms.CheckBox()
        Me.CheckBox24 = New System.Windows.Forms.CheckBox()
        Me.CheckBox23 = New System.Windows.Forms.CheckBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(13, 298)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(201, 119)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(220, 298)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(201, 119)
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(591, 61)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(68, 25)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "計算表示"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(189, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "FFT計算範囲  2^"
        Me.ToolTip1.SetToolTip(Me.Label1, "FFT計算の周期数＝画面全体の周期" & vbCrLf & "即ちPRFです。" & vbCrLf & "前後に余白を設けて計算精度を上げます" & vbCrLf & "2の累乗の設定です。")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(220, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "波数  λo*"
        Me.ToolTip1.SetToolTip(Me.Label2, "元関数を計算する範囲です。" & vbCrLf & "バースト等では波数相当です。")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBox28)
        Me.GroupBox1.Controls.Add(Me.RadioButton42)
        Me.GroupBox1.Controls.Add(Me.RadioButton37)
        Me.GroupBox1.Controls.Add(Me.RadioButton26)
        Me.GroupBox1.Controls.Add(Me.TextBox21)
        Me.GroupBox1.Controls.Add(Me.CheckBox14)
        Me.GroupBox1.Controls.Add(Me.TextBox20)
        Me.GroupBox1.Controls.Add(Me.TextBox19)
        Me.GroupBox1.Controls.Add(Me.TextBox18)
        Me.GroupBox1.Controls.Add(Me.TextBox17)
        Me.GroupBox1.Controls.Add(Me.CheckBox20)
        Me.GroupBox1.Controls.Add(Me.CheckBox18)
        Me.GroupBox1.Controls.Add(Me.CheckBox19)
        Me.GroupBox1.Controls.Add(Me.CheckBox17)
        Me.GroupBox1.Controls.Add(Me.RadioButton31)
        Me.GroupBox1.Controls.Add(Me.RadioButton30)
        Me.GroupBox1.Controls.Add(Me.TextBox14)
        Me.GroupBox1.Controls.Add(Me.CheckBox16)
        Me.GroupBox1.Controls.Add(Me.RadioButton22)
        Me.GroupBox1.Controls.Add(Me.CheckBox8)
        Me.GroupBox1.Controls.Add(Me.TextBox10)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.CheckBox5)
        Me.GroupBox1.Controls.Add(Me.RadioButton14)
        Me.GroupBox1.Controls.Add(Me.RadioButton13)
        Me.GroupBox1.Controls.Add(Me.RadioButton12)
        Me.GroupBox1.Controls.Add(Me.TextBox6)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.TextBox5)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.RadioButton8)
        Me.GroupBox1.Controls.Add(Me.RadioButton7)
        Me.GroupBox1.Controls.Add(Me.RadioButton6)
        Me.GroupBox1.Controls.Add(Me.RadioButton5)
        Me.GroupBox1.Controls.Add(Me.RadioButton4)
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 126)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(323, 114)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "元波形関数"
        Me.ToolTip1.SetToolTip(Me.GroupBox1, "テキストボックスはマウスの" & vbCrLf & "ホイールで数値変更できます。")
        '
        'CheckBox28
        '
        Me.CheckBox28.AutoSize = True
        Me.CheckBox28.ForeColor = System.Drawing.Color.Coral
        Me.CheckBox28.Location = New System.Drawing.Point(138, 11)
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox28.Size = New System.Drawing.Size(37, 16)
        Me.CheckBox28.TabIndex = 55
        Me.CheckBox28.Text = "P2"
        Me.ToolTip1.SetToolTip(Me.CheckBox28, "一波長毎に減衰させる")
        Me.CheckBox28.UseVisualStyleBackColor = True
        '
        'RadioButton42
        '
        Me.RadioButton42.AutoSize = True
        Me.RadioButton42.Location = New System.Drawing.Point(41, 62)
        Me.RadioButton42.Name = "RadioButton42"
        Me.RadioButton42.Size = New System.Drawing.Size(31, 16)
        Me.RadioButton42.TabIndex = 54
        Me.RadioButton42.Text = "H"
        Me.ToolTip1.SetToolTip(Me.RadioButton42, "ハイパボリックCOSバースト")
        Me.RadioButton42.UseVisualStyleBackColor = True
        '
        'RadioButton37
        '
        Me.RadioButton37.AutoSize = True
        Me.RadioButton37.Location = New System.Drawing.Point(217, 62)
        Me.RadioButton37.Name = "RadioButton37"
        Me.RadioButton37.Size = New System.Drawing.Size(35, 16)
        Me.RadioButton37.TabIndex = 53
        Me.RadioButton37.Text = "△"
        Me.ToolTip1.SetToolTip(Me.RadioButton37, "三角波")
        Me.RadioButton37.UseVisualStyleBackColor = True
        '
        'RadioButton26
        '
        Me.RadioButton26.AutoSize = True
        Me.RadioButton26.Location = New System.Drawing.Point(168, 62)
        Me.RadioButton26.Name = "RadioButton26"
        Me.RadioButton26.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton26.TabIndex = 52
        Me.RadioButton26.Text = "SINs"
        Me.ToolTip1.SetToolTip(Me.RadioButton26, "SINバースト" & vbCrLf & "位相を設定ください。")
        Me.RadioButton26.UseVisualStyleBackColor = True
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(290, 9)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(32, 19)
        Me.TextBox21.TabIndex = 50
        Me.TextBox21.Text = "0.5"
        Me.ToolTip1.SetToolTip(Me.TextBox21, "積分係数：基本周期で正規化" & vbCrLf)
        '
        'CheckBox14
        '
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.Location = New System.Drawing.Point(247, 11)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(40, 16)
        Me.CheckBox14.TabIndex = 49
        Me.CheckBox14.Text = "RC"
        Me.ToolTip1.SetToolTip(Me.CheckBox14, "ノイズ加算前に元波形を積分します" & vbCrLf & "圧電センサーの振動子は一種のコンデンサーです" & vbCrLf & "また同軸ケーブルも波長より短ければコンデンサーです" & vbCrLf & "駆動回路の出力インピーダンスとこのコンデンサー間で一種の積分生じます" & vbCrLf & "駆動インピーダンスが十分低ければ積分係数は0.1以下でよいでしょう。" & vbCrLf & "大きな振動子の場合は係数を大きくする必要あります" & vbCrLf)
        Me.CheckBox14.UseVisualStyleBackColor = True
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(290, 90)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(32, 19)
        Me.TextBox20.TabIndex = 48
        Me.TextBox20.Text = "0.5"
        Me.ToolTip1.SetToolTip(Me.TextBox20, "積分係数：基本周期で正規化" & vbCrLf & "この数値相当の量子時間の間のデータを加算計算します")
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(291, 49)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(32, 19)
        Me.TextBox19.TabIndex = 47
        Me.TextBox19.Text = "0.5"
        Me.ToolTip1.SetToolTip(Me.TextBox19, "積分係数：基本周期で正規化" & vbCrLf & "この数値相当の量子時間の間のデータを加算計算します ")
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(290, 72)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(32, 19)
        Me.TextBox18.TabIndex = 46
        Me.TextBox18.Text = "0.2"
        Me.ToolTip1.SetToolTip(Me.TextBox18, "微分係数：基本周期で正規化" & vbCrLf & "この数値相当の量子時間のデータとの差を計算します ")
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(291, 32)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(32, 19)
        Me.TextBox17.TabIndex = 45
        Me.TextBox17.Text = "0.1"
        Me.ToolTip1.SetToolTip(Me.TextBox17, "微分係数：基本周期で正規化" & vbCrLf & "この数値相当の量子時間のデータとの差を計算します ")
        '
        'CheckBox20
        '
        Me.CheckBox20.AutoSize = True
        Me.CheckBox20.Location = New System.Drawing.Point(246, 92)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox20.TabIndex = 44
        Me.CheckBox20.Text = "積分"
        Me.ToolTip1.SetToolTip(Me.CheckBox20, "ノイズ加算後に元波形を積分します" & vbCrLf & "圧電素子の厚は、一種の積分器です" & vbCrLf & "厚さ内に伝搬した音の平均音圧を電荷(電圧)として出力します")
        Me.CheckBox20.UseVisualStyleBackColor = True
        '
        'CheckBox18
        '
        Me.CheckBox18.AutoSize = True
        Me.CheckBox18.Location = New System.Drawing.Point(246, 74)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox18.TabIndex = 43
        Me.CheckBox18.Text = "微分"
        Me.ToolTip1.SetToolTip(Me.CheckBox18, "ノイズ加算後に元波形を微分します" & vbCrLf & "圧電素子よりインピーダンスの低いアンプに繋ぐと" & vbCrLf & "微分的効果があります")
        Me.CheckBox18.UseVisualStyleBackColor = True
        '
        'CheckBox19
        '
        Me.CheckBox19.AutoSize = True
        Me.CheckBox19.Location = New System.Drawing.Point(246, 51)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox19.TabIndex = 42
        Me.CheckBox19.Text = "積分"
        Me.ToolTip1.SetToolTip(Me.CheckBox19, "ノイズ加算前に元波形を積分します" & vbCrLf & "圧電素子の各粒子で発生した音圧は、その深さ位置相当遅れて表面から出ます" & vbCrLf & "一種の積分です")
        Me.CheckBox19.UseVisualStyleBackColor = True
        '
        'CheckBox17
        '
        Me.CheckBox17.AutoSize = True
        Me.CheckBox17.Location = New System.Drawing.Point(246, 34)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox17.TabIndex = 41
        Me.CheckBox17.Text = "微分"
        Me.ToolTip1.SetToolTip(Me.CheckBox17, "ノイズ加算前に元波形を微分します" & vbCrLf & "圧電素子はその各粒子が印加電圧の微分相相当の音圧を作ります")
        Me.CheckBox17.UseVisualStyleBackColor = True
        '
        'RadioButton31
        '
        Me.RadioButton31.AutoSize = True
        Me.RadioButton31.ForeColor = System.Drawing.Color.Red
        Me.RadioButton31.Location = New System.Drawing.Point(75, 80)
        Me.RadioButton31.Name = "RadioButton31"
        Me.RadioButton31.Size = New System.Drawing.Size(69, 16)
        Me.RadioButton31.TabIndex = 39
        Me.RadioButton31.Text = "Sqr.Chirp"
        Me.ToolTip1.SetToolTip(Me.RadioButton31, "単純バースト" & vbCrLf & "位相を設定できます")
        Me.RadioButton31.UseVisualStyleBackColor = True
        '
        'RadioButton30
        '
        Me.RadioButton30.AutoSize = True
        Me.RadioButton30.ForeColor = System.Drawing.Color.Red
        Me.RadioButton30.Location = New System.Drawing.Point(2, 80)
        Me.RadioButton30.Name = "RadioButton30"
        Me.RadioButton30.Size = New System.Drawing.Size(68, 16)
        Me.RadioButton30.TabIndex = 38
        Me.RadioButton30.Text = "Sin.Chirp"
        Me.ToolTip1.SetToolTip(Me.RadioButton30, "単純バースト" & vbCrLf & "位相を設定できます")
        Me.RadioButton30.UseVisualStyleBackColor = True
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(205, 78)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(30, 19)
        Me.TextBox14.TabIndex = 37
        Me.TextBox14.Text = "0.5"
        Me.ToolTip1.SetToolTip(Me.TextBox14, "リミッターの値" & vbCrLf & "正の場合はそれ以上" & vbCrLf & "負の場合はそれ以下" & vbCrLf & "をリミットする")
        '
        'CheckBox16
        '
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.Location = New System.Drawing.Point(144, 81)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(63, 16)
        Me.CheckBox16.TabIndex = 36
        Me.CheckBox16.Text = "リミッター"
        Me.ToolTip1.SetToolTip(Me.CheckBox16, "歪波の発生")
        Me.CheckBox16.UseVisualStyleBackColor = True
        '
        'RadioButton22
        '
        Me.RadioButton22.AutoSize = True
        Me.RadioButton22.Enabled = False
        Me.RadioButton22.Location = New System.Drawing.Point(127, 27)
        Me.RadioButton22.Name = "RadioButton22"
        Me.RadioButton22.Size = New System.Drawing.Size(42, 16)
        Me.RadioButton22.TabIndex = 24
        Me.RadioButton22.Text = "Ext."
        Me.ToolTip1.SetToolTip(Me.RadioButton22, "外部波形を使います" & vbCrLf & "最初にCSVファイルを開きます。")
        Me.RadioButton22.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(77, 97)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(77, 16)
        Me.CheckBox8.TabIndex = 23
        Me.CheckBox8.Text = "ピンクノイズ"
        Me.ToolTip1.SetToolTip(Me.CheckBox8, "信号にピンクを加算します。")
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(206, 94)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(29, 19)
        Me.TextBox10.TabIndex = 22
        Me.TextBox10.Text = "-6"
        Me.ToolTip1.SetToolTip(Me.TextBox10, "ノイズのレベル")
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(160, 98)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 12)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "強度dB"
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(2, 97)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(75, 16)
        Me.CheckBox5.TabIndex = 20
        Me.CheckBox5.Text = "ノイズ加算"
        Me.ToolTip1.SetToolTip(Me.CheckBox5, "信号にノイズを加算します。")
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'RadioButton14
        '
        Me.RadioButton14.AutoSize = True
        Me.RadioButton14.Location = New System.Drawing.Point(144, 45)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Size = New System.Drawing.Size(97, 16)
        Me.RadioButton14.TabIndex = 18
        Me.RadioButton14.Text = "Pink Noize 1/f"
        Me.ToolTip1.SetToolTip(Me.RadioButton14, "1/f1ノイズを発生")
        Me.RadioButton14.UseVisualStyleBackColor = True
        '
        'RadioButton13
        '
        Me.RadioButton13.AutoSize = True
        Me.RadioButton13.Location = New System.Drawing.Point(59, 45)
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.Size = New System.Drawing.Size(83, 16)
        Me.RadioButton13.TabIndex = 17
        Me.RadioButton13.Text = "White Noize"
        Me.ToolTip1.SetToolTip(Me.RadioButton13, "1/f0ノイズを発生")
        Me.RadioButton13.UseVisualStyleBackColor = True
        '
        'RadioButton12
        '
        Me.RadioButton12.AutoSize = True
        Me.RadioButton12.Location = New System.Drawing.Point(76, 62)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(43, 16)
        Me.RadioButton12.TabIndex = 16
        Me.RadioButton12.Text = "Cos"
        Me.ToolTip1.SetToolTip(Me.RadioButton12, "COSバースト" & vbCrLf & "位相を設定ください。")
        Me.RadioButton12.UseVisualStyleBackColor = True
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(220, 29)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(22, 19)
        Me.TextBox6.TabIndex = 15
        Me.TextBox6.Text = "0"
        Me.ToolTip1.SetToolTip(Me.TextBox6, "基本波の倍数" & vbCrLf & "1で2π" & vbCrLf & "0.5でπ")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(166, 29)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "位相2π*"
        Me.ToolTip1.SetToolTip(Me.Label6, "先頭の位相1＝2π")
        '
        'TextBox5
        '
        Me.TextBox5.ForeColor = System.Drawing.Color.Red
        Me.TextBox5.Location = New System.Drawing.Point(211, 9)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(30, 19)
        Me.TextBox5.TabIndex = 13
        Me.TextBox5.Text = "1"
        Me.ToolTip1.SetToolTip(Me.TextBox5, "基本波の倍数")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(172, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "減衰率"
        Me.ToolTip1.SetToolTip(Me.Label5, "減衰定数を入力")
        '
        'RadioButton8
        '
        Me.RadioButton8.AutoSize = True
        Me.RadioButton8.Location = New System.Drawing.Point(2, 62)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(41, 16)
        Me.RadioButton8.TabIndex = 7
        Me.RadioButton8.Text = "+/-"
        Me.ToolTip1.SetToolTip(Me.RadioButton8, "正負のバースト")
        Me.RadioButton8.UseVisualStyleBackColor = True
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.ForeColor = System.Drawing.Color.Red
        Me.RadioButton7.Location = New System.Drawing.Point(59, 28)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(73, 16)
        Me.RadioButton7.TabIndex = 6
        Me.RadioButton7.Text = "Gauss.Sin"
        Me.ToolTip1.SetToolTip(Me.RadioButton7, "ガウシアンSIN" & vbCrLf & "時定数、位相を設定ください。")
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.ForeColor = System.Drawing.Color.Red
        Me.RadioButton6.Location = New System.Drawing.Point(85, 12)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(58, 16)
        Me.RadioButton6.TabIndex = 5
        Me.RadioButton6.Text = "ExpSin"
        Me.ToolTip1.SetToolTip(Me.RadioButton6, "指数減衰SIN" & vbCrLf & "時定数、位相を設定ください。")
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.ForeColor = System.Drawing.Color.Red
        Me.RadioButton5.Location = New System.Drawing.Point(47, 12)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(44, 16)
        Me.RadioButton5.TabIndex = 4
        Me.RadioButton5.Text = "Exp."
        Me.ToolTip1.SetToolTip(Me.RadioButton5, "指数減衰関数" & vbCrLf & "時定数を設定ください。")
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(2, 45)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(51, 16)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.Text = "Burst"
        Me.ToolTip1.SetToolTip(Me.RadioButton4, "単純バースト" & vbCrLf & "位相を設定できます")
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(2, 28)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(58, 16)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "Square"
        Me.ToolTip1.SetToolTip(Me.RadioButton3, "半周期分1、" & vbCrLf & "位相を設定できます")
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(2, 12)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(46, 16)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "Step"
        Me.ToolTip1.SetToolTip(Me.RadioButton2, "ステップ関数")
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(127, 62)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(39, 16)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Sin"
        Me.ToolTip1.SetToolTip(Me.RadioButton1, "SINバースト" & vbCrLf & "位相を設定ください。")
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(287, 69)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(30, 19)
        Me.TextBox1.TabIndex = 6
        Me.TextBox1.Text = "5"
        Me.ToolTip1.SetToolTip(Me.TextBox1, "FFT計算の周期数＝画面全体の周期" & vbCrLf & "即ちPRFです。" & vbCrLf & "前後に余白を設けて計算精度を上げます" & vbCrLf & "2の累乗の設定です。")
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(288, 50)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(30, 19)
        Me.TextBox2.TabIndex = 7
        Me.TextBox2.Text = "3"
        Me.ToolTip1.SetToolTip(Me.TextBox2, "元関数を計算する範囲です。" & vbCrLf & "バースト等では波数相当です。")
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(288, 29)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(30, 19)
        Me.TextBox3.TabIndex = 9
        Me.TextBox3.Text = "6"
        Me.ToolTip1.SetToolTip(Me.TextBox3, "１周期内の分割数" & vbCrLf & "FFT計算分解能です。" & vbCrLf & "＝最大周波数" & vbCrLf & "2の累乗で設定します")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(194, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 12)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "1周期の点数  2^"
        Me.ToolTip1.SetToolTip(Me.Label3, "１周期内の分割数" & vbCrLf & "FFT計算分解能です。" & vbCrLf & "＝最大周波数" & vbCrLf & "2の累乗で設定します")
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(288, 90)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(30, 19)
        Me.TextBox4.TabIndex = 11
        Me.TextBox4.Text = "4"
        Me.ToolTip1.SetToolTip(Me.TextBox4, "FFTグラフ画面の幅です。" & vbCrLf & "基本波の倍数で指定" & vbCrLf)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(184, 92)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(97, 12)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "表示周波数幅 fo*"
        Me.ToolTip1.SetToolTip(Me.Label4, "FFTグラフ画面の幅です。" & vbCrLf & "基本波の倍数で指定")
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(68, 64)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(57, 16)
        Me.CheckBox1.TabIndex = 17
        Me.CheckBox1.Text = "上書き"
        Me.ToolTip1.SetToolTip(Me.CheckBox1, "図の上書きをします。" & vbCrLf & "描画毎にクリアしません。")
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Checked = True
        Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2.Location = New System.Drawing.Point(3, 64)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(60, 16)
        Me.CheckBox2.TabIndex = 18
        Me.CheckBox2.Text = "包絡線"
        Me.ToolTip1.SetToolTip(Me.CheckBox2, "棒グラフに包絡線を" & vbCrLf & "追加します")
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioButton11)
        Me.GroupBox2.Controls.Add(Me.RadioButton10)
        Me.GroupBox2.Controls.Add(Me.RadioButton9)
        Me.GroupBox2.Location = New System.Drawing.Point(326, 29)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(80, 72)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "窓関数"
        Me.ToolTip1.SetToolTip(Me.GroupBox2, "窓関数はFFT領域全体にかけています。" & vbCrLf & "関数の範囲ではありません。" & vbCrLf & "変化を比べるにはFFT計算範囲と関数計算範囲を" & vbCrLf & "近づけてください。")
        '
        'RadioButton11
        '
        Me.RadioButton11.AutoSize = True
        Me.RadioButton11.Checked = True
        Me.RadioButton11.Location = New System.Drawing.Point(6, 51)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton11.TabIndex = 10
        Me.RadioButton11.TabStop = True
        Me.RadioButton11.Text = "NON"
        Me.RadioButton11.UseVisualStyleBackColor = True
        '
        'RadioButton10
        '
        Me.RadioButton10.AutoSize = True
        Me.RadioButton10.Location = New System.Drawing.Point(6, 32)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(70, 16)
        Me.RadioButton10.TabIndex = 9
        Me.RadioButton10.Text = "Hamming"
        Me.ToolTip1.SetToolTip(Me.RadioButton10, "ハミング窓関数を試せます。")
        Me.RadioButton10.UseVisualStyleBackColor = True
        '
        'RadioButton9
        '
        Me.RadioButton9.AutoSize = True
        Me.RadioButton9.Location = New System.Drawing.Point(6, 16)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(64, 16)
        Me.RadioButton9.TabIndex = 8
        Me.RadioButton9.Text = "Hanning"
        Me.ToolTip1.SetToolTip(Me.RadioButton9, "ハニング窓関数を試せます。")
        Me.RadioButton9.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Checked = True
        Me.CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3.Location = New System.Drawing.Point(3, 104)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(207, 16)
        Me.CheckBox3.TabIndex = 19
        Me.CheckBox3.Text = "計算域全体表示/関数付近のみ表示"
        Me.ToolTip1.SetToolTip(Me.CheckBox3, "FFT計算する領域全体を表示" & vbCrLf & "或いは" & vbCrLf & "関数計算した範囲のみ")
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(3, 45)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(92, 16)
        Me.CheckBox4.TabIndex = 20
        Me.CheckBox4.Text = "縦軸Log/ﾘﾆｱ"
        Me.ToolTip1.SetToolTip(Me.CheckBox4, "縦軸をLIN又はLOGにします" & vbCrLf & "LOGでは" & vbCrLf & "20dB毎にスケールが現れます。" & vbCrLf & "LOGでは、高分解能で計算しても3本以下は" & vbCrLf & "計算誤差の可能性あります。")
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(591, 31)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(68, 25)
        Me.Button4.TabIndex = 23
        Me.Button4.Text = "電卓"
        Me.ToolTip1.SetToolTip(Me.Button4, "電卓を起動します")
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(592, 90)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(68, 25)
        Me.Button5.TabIndex = 24
        Me.Button5.Text = "ﾃｽﾄ印刷"
        Me.ToolTip1.SetToolTip(Me.Button5, "電卓を起動します")
        Me.Button5.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.CheckBox22)
        Me.GroupBox3.Controls.Add(Me.CheckBox21)
        Me.GroupBox3.Controls.Add(Me.TextBox7)
        Me.GroupBox3.Controls.Add(Me.CheckBox10)
        Me.GroupBox3.Controls.Add(Me.CheckBox9)
        Me.GroupBox3.Controls.Add(Me.RadioButton17)
        Me.GroupBox3.Controls.Add(Me.RadioButton16)
        Me.GroupBox3.Controls.Add(Me.RadioButton21)
        Me.GroupBox3.Controls.Add(Me.RadioButton20)
        Me.GroupBox3.Controls.Add(Me.TextBox9)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.TextBox8)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.RadioButton19)
        Me.GroupBox3.Controls.Add(Me.RadioButton18)
        Me.GroupBox3.Controls.Add(Me.RadioButton15)
        Me.GroupBox3.Location = New System.Drawing.Point(326, 126)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(197, 112)
        Me.GroupBox3.TabIndex = 27
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "FFTに対するフィルター関数"
        Me.ToolTip1.SetToolTip(Me.GroupBox3, "FFT後のデータにフィルターを掛け産ます" & vbCrLf & "フィルター後、RFFTで波形再生します。")
        '
        'CheckBox22
        '
        Me.CheckBox22.AutoSize = True
        Me.CheckBox22.ForeColor = System.Drawing.Color.FromArgb(255, 128, 0)
        Me.CheckBox22.Location = New System.Drawing.Point(154, 55)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox22.TabIndex = 33
        Me.CheckBox22.Text = "追加"
        Me.ToolTip1.SetToolTip(Me.CheckBox22, "RCフィルター追加表示")
        Me.CheckBox22.UseVisualStyleBackColor = True
        '
        'CheckBox21
        '
        Me.CheckBox21.AutoSize = True
        Me.CheckBox21.ForeColor = System.Drawing.Color.Silver
        Me.CheckBox21.Location = New System.Drawing.Point(83, 38)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Size = New System.Drawing.Size(94, 16)
        Me.CheckBox21.TabIndex = 32
        Me.CheckBox21.Text = "元波形の追加"
        Me.ToolTip1.SetToolTip(Me.CheckBox21, "単なるRCフィルターを" & vbCrLf & "通した場合を追加表示" & vbCrLf & "ハードのRCフィルターとの" & vbCrLf & "値がいが判ります。")
        Me.CheckBox21.UseVisualStyleBackColor = True
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(161, 69)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(30, 19)
        Me.TextBox7.TabIndex = 31
        Me.TextBox7.Text = "1"
        Me.ToolTip1.SetToolTip(Me.TextBox7, "伝搬遅延量を指定します")
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.ForeColor = System.Drawing.Color.FromArgb(0, 192, 192)
        Me.CheckBox10.Location = New System.Drawing.Point(82, 54)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(74, 16)
        Me.CheckBox10.TabIndex = 30
        Me.CheckBox10.Text = "CRﾌｨﾙﾀｰ"
        Me.ToolTip1.SetToolTip(Me.CheckBox10, "ハイパス：CR微分フィルター" & vbCrLf & "又は一定の位相遅れのある" & vbCrLf & "疑似直線位相フィルターを" & vbCrLf & "指定できます")
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.ForeColor = System.Drawing.Color.FromArgb(255, 128, 0)
        Me.CheckBox9.Location = New System.Drawing.Point(82, 70)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(74, 16)
        Me.CheckBox9.TabIndex = 29
        Me.CheckBox9.Text = "RCﾌｨﾙﾀｰ"
        Me.ToolTip1.SetToolTip(Me.CheckBox9, "単なるRCローパス・フィルター")
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'RadioButton17
        '
        Me.RadioButton17.AutoSize = True
        Me.RadioButton17.Location = New System.Drawing.Point(84, 84)
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton17.Size = New System.Drawing.Size(79, 16)
        Me.RadioButton17.TabIndex = 21
        Me.RadioButton17.Text = "Gauss形状"
        Me.ToolTip1.SetToolTip(Me.RadioButton17, "ガウス型フィルターとします")
        Me.RadioButton17.UseVisualStyleBackColor = True
        '
        'RadioButton16
        '
        Me.RadioButton16.AutoSize = True
        Me.RadioButton16.Checked = True
        Me.RadioButton16.Location = New System.Drawing.Point(6, 15)
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton16.Size = New System.Drawing.Size(43, 16)
        Me.RadioButton16.TabIndex = 20
        Me.RadioButton16.TabStop = True
        Me.RadioButton16.Text = "Non"
        Me.ToolTip1.SetToolTip(Me.RadioButton16, "フィルター無し")
        Me.RadioButton16.UseVisualStyleBackColor = True
        '
        'RadioButton21
        '
        Me.RadioButton21.AutoSize = True
        Me.RadioButton21.Location = New System.Drawing.Point(6, 84)
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton21.Size = New System.Drawing.Size(79, 16)
        Me.RadioButton21.TabIndex = 19
        Me.RadioButton21.Text = "-24dB/Oct"
        Me.ToolTip1.SetToolTip(Me.RadioButton21, "オクターブ24dBの時間対称フィルター")
        Me.RadioButton21.UseVisualStyleBackColor = True
        '
        'RadioButton20
        '
        Me.RadioButton20.AutoSize = True
        Me.RadioButton20.Location = New System.Drawing.Point(6, 66)
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton20.Size = New System.Drawing.Size(79, 16)
        Me.RadioButton20.TabIndex = 18
        Me.RadioButton20.Text = "-12dB/Oct"
        Me.ToolTip1.SetToolTip(Me.RadioButton20, "オクターブ12dBの時間対称フィルター")
        Me.RadioButton20.UseVisualStyleBackColor = True
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(161, 22)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(30, 19)
        Me.TextBox9.TabIndex = 17
        Me.TextBox9.Text = "1.5"
        Me.ToolTip1.SetToolTip(Me.TextBox9, "ローパスの周波数設定　基本波の倍数")
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(255, 128, 0)
        Me.Label9.Location = New System.Drawing.Point(120, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(38, 12)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "LP fo*"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(161, 6)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(30, 19)
        Me.TextBox8.TabIndex = 15
        Me.TextBox8.Text = "0.5"
        Me.ToolTip1.SetToolTip(Me.TextBox8, "ハイパスの周波数設定：基本波の倍数　0.01～100" & vbCrLf)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(0, 192, 192)
        Me.Label8.Location = New System.Drawing.Point(120, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 12)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "HP fo*"
        '
        'RadioButton19
        '
        Me.RadioButton19.AutoSize = True
        Me.RadioButton19.Location = New System.Drawing.Point(6, 49)
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton19.Size = New System.Drawing.Size(73, 16)
        Me.RadioButton19.TabIndex = 12
        Me.RadioButton19.Text = "-6dB/Oct"
        Me.ToolTip1.SetToolTip(Me.RadioButton19, "オクターブ6dBの時間対称フィルター")
        Me.RadioButton19.UseVisualStyleBackColor = True
        '
        'RadioButton18
        '
        Me.RadioButton18.AutoSize = True
        Me.RadioButton18.Location = New System.Drawing.Point(6, 32)
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton18.Size = New System.Drawing.Size(73, 16)
        Me.RadioButton18.TabIndex = 11
        Me.RadioButton18.Text = "-3dB/Oct"
        Me.ToolTip1.SetToolTip(Me.RadioButton18, "オクターブ3dBの時間対称フィルター")
        Me.RadioButton18.UseVisualStyleBackColor = True
        '
        'RadioButton15
        '
        Me.RadioButton15.AutoSize = True
        Me.RadioButton15.Location = New System.Drawing.Point(49, 15)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton15.TabIndex = 10
        Me.RadioButton15.Text = "方形"
        Me.ToolTip1.SetToolTip(Me.RadioButton15, "シャープなフィルターにします")
        Me.RadioButton15.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Checked = True
        Me.CheckBox6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox6.Location = New System.Drawing.Point(81, 86)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(77, 16)
        Me.CheckBox6.TabIndex = 28
        Me.CheckBox6.Text = "RFFT補正"
        Me.ToolTip1.SetToolTip(Me.CheckBox6, "RFFT後に感度補正をします。" & vbCrLf & "元波形との相対感度知りたい場合は" & vbCrLf & "チェックを外します。")
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Checked = True
        Me.CheckBox7.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox7.Location = New System.Drawing.Point(3, 86)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(72, 16)
        Me.CheckBox7.TabIndex = 29
        Me.CheckBox7.Text = "表示配置"
        Me.ToolTip1.SetToolTip(Me.CheckBox7, "4つの表の配置を変えます")
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'RadioButton23
        '
        Me.RadioButton23.AutoSize = True
        Me.RadioButton23.Location = New System.Drawing.Point(102, 43)
        Me.RadioButton23.Name = "RadioButton23"
        Me.RadioButton23.Size = New System.Drawing.Size(75, 16)
        Me.RadioButton23.TabIndex = 1
        Me.RadioButton23.Text = "連続サイン"
        Me.ToolTip1.SetToolTip(Me.RadioButton23, "参照波をSIN連続とする" & vbCrLf & "波長と位相を設定ください。")
        Me.RadioButton23.UseVisualStyleBackColor = True
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(66, 39)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(30, 19)
        Me.TextBox11.TabIndex = 17
        Me.TextBox11.Text = "1"
        Me.ToolTip1.SetToolTip(Me.TextBox11, "関数の波長を元関数の" & vbCrLf & "波長比で指定します。")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(57, 12)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "周波数fo*"
        Me.ToolTip1.SetToolTip(Me.Label7, "関数の周波数を元関数との" & vbCrLf & "比で指定します。")
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(66, 59)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(30, 19)
        Me.TextBox12.TabIndex = 19
        Me.TextBox12.Text = "0"
        Me.ToolTip1.SetToolTip(Me.TextBox12, "参照波の位相を指定")
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(7, 60)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 18
        Me.Label11.Text = "位相2π*"
        Me.ToolTip1.SetToolTip(Me.Label11, "参照波の位相を指定")
        '
        'RadioButton25
        '
        Me.RadioButton25.AutoSize = True
        Me.RadioButton25.Checked = True
        Me.RadioButton25.Location = New System.Drawing.Point(66, 9)
        Me.RadioButton25.Name = "RadioButton25"
        Me.RadioButton25.Size = New System.Drawing.Size(104, 16)
        Me.RadioButton25.TabIndex = 20
        Me.RadioButton25.TabStop = True
        Me.RadioButton25.Text = "自己相関+ノイズ"
        Me.ToolTip1.SetToolTip(Me.RadioButton25, "自己相関を計算します。" & vbCrLf & "元波形にのみノイズ加えます。")
        Me.RadioButton25.UseVisualStyleBackColor = True
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Location = New System.Drawing.Point(9, 14)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox12.TabIndex = 21
        Me.CheckBox12.Text = "検波"
        Me.ToolTip1.SetToolTip(Me.CheckBox12, "検波して表示します。")
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'RadioButton27
        '
        Me.RadioButton27.AutoSize = True
        Me.RadioButton27.Location = New System.Drawing.Point(102, 27)
        Me.RadioButton27.Name = "RadioButton27"
        Me.RadioButton27.Size = New System.Drawing.Size(71, 16)
        Me.RadioButton27.TabIndex = 22
        Me.RadioButton27.Text = "自己相関"
        Me.ToolTip1.SetToolTip(Me.RadioButton27, "自己相関を計算します。" & vbCrLf & "元、参照波形共にノイズ加えます。")
        Me.RadioButton27.UseVisualStyleBackColor = True
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Checked = True
        Me.CheckBox13.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox13.Location = New System.Drawing.Point(222, 109)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(137, 16)
        Me.CheckBox13.TabIndex = 32
        Me.CheckBox13.Text = "グラフ内ラベル文字表示"
        Me.ToolTip1.SetToolTip(Me.CheckBox13, "検波して表示します。")
        Me.CheckBox13.UseVisualStyleBackColor = True
        '
        'RadioButton24
        '
        Me.RadioButton24.AutoSize = True
        Me.RadioButton24.Location = New System.Drawing.Point(104, 61)
        Me.RadioButton24.Name = "RadioButton24"
        Me.RadioButton24.Size = New System.Drawing.Size(81, 16)
        Me.RadioButton24.TabIndex = 23
        Me.RadioButton24.Text = "gaussサイン"
        Me.ToolTip1.SetToolTip(Me.RadioButton24, "参照波をSIN連続とする" & vbCrLf & "波長と位相を設定ください。")
        Me.RadioButton24.UseVisualStyleBackColor = True
        '
        'RadioButton28
        '
        Me.RadioButton28.AutoSize = True
        Me.RadioButton28.Location = New System.Drawing.Point(6, 12)
        Me.RadioButton28.Name = "RadioButton28"
        Me.RadioButton28.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton28.TabIndex = 24
        Me.RadioButton28.Text = "矩形"
        Me.ToolTip1.SetToolTip(Me.RadioButton28, "遅延分布関数を矩形Squareとする")
        Me.RadioButton28.UseVisualStyleBackColor = True
        '
        'RadioButton29
        '
        Me.RadioButton29.AutoSize = True
        Me.RadioButton29.Checked = True
        Me.RadioButton29.Location = New System.Drawing.Point(6, 30)
        Me.RadioButton29.Name = "RadioButton29"
        Me.RadioButton29.Size = New System.Drawing.Size(71, 16)
        Me.RadioButton29.TabIndex = 25
        Me.RadioButton29.TabStop = True
        Me.RadioButton29.Text = "二項分布"
        Me.ToolTip1.SetToolTip(Me.RadioButton29, "遅延分布関数を二項Gaussとする")
        Me.RadioButton29.UseVisualStyleBackColor = True
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(158, 31)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(30, 19)
        Me.TextBox13.TabIndex = 27
        Me.TextBox13.TabStop = False
        Me.TextBox13.Text = "0.3"
        Me.ToolTip1.SetToolTip(Me.TextBox13, "１周期内の分割数" & vbCrLf & "FFT計算分解能です。" & vbCrLf & "＝最大周波数" & vbCrLf & "2の累乗で設定します")
        '
        'CheckBox15
        '
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.Location = New System.Drawing.Point(8, 90)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(42, 16)
        Me.CheckBox15.TabIndex = 28
        Me.CheckBox15.Text = "F.S."
        Me.ToolTip1.SetToolTip(Me.CheckBox15, "チェックすると　最大値をフルスケールにします。" & vbCrLf & "チェック無は　　分布の広がりを変えてもかわりません。" & vbCrLf & "相対振幅の確認に使えます。")
        Me.CheckBox15.UseVisualStyleBackColor = True
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(66, 80)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(30, 19)
        Me.TextBox15.TabIndex = 25
        Me.TextBox15.Text = "0"
        Me.ToolTip1.SetToolTip(Me.TextBox15, "参照波の位相を指定")
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(7, 83)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 12)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "減衰定数"
        Me.ToolTip1.SetToolTip(Me.Label13, "相関Gaussサイン関数の減衰率")
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Location = New System.Drawing.Point(46, 90)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(91, 16)
        Me.CheckBox11.TabIndex = 29
        Me.CheckBox11.Text = "Add Org FFT"
        Me.ToolTip1.SetToolTip(Me.CheckBox11, "チェックすると　元波形のFFTを加えます" & vbCrLf & "元波形を基準には相対感度が分かります" & vbCrLf & "なお、分解能を髙くしても60dB(3本)以下の" & vbCrLf & "レベルは計算誤差の可能性があります。")
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'RadioButton32
        '
        Me.RadioButton32.AutoSize = True
        Me.RadioButton32.Location = New System.Drawing.Point(111, 25)
        Me.RadioButton32.Name = "RadioButton32"
        Me.RadioButton32.Size = New System.Drawing.Size(101, 16)
        Me.RadioButton32.TabIndex = 35
        Me.RadioButton32.Text = "畳込/遅延減衰"
        Me.ToolTip1.SetToolTip(Me.RadioButton32, "畳み込み積分" & vbCrLf & "又は" & vbCrLf & "遅延減衰計算" & vbCrLf & "のモードにします")
        Me.RadioButton32.UseVisualStyleBackColor = True
        '
        'RadioButton33
        '
        Me.RadioButton33.AutoSize = True
        Me.RadioButton33.Location = New System.Drawing.Point(58, 25)
        Me.RadioButton33.Name = "RadioButton33"
        Me.RadioButton33.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton33.TabIndex = 36
        Me.RadioButton33.Text = "相関"
        Me.ToolTip1.SetToolTip(Me.RadioButton33, "相関モードにします")
        Me.RadioButton33.UseVisualStyleBackColor = True
        '
        'RadioButton34
        '
        Me.RadioButton34.AutoSize = True
        Me.RadioButton34.Checked = True
        Me.RadioButton34.Location = New System.Drawing.Point(5, 25)
        Me.RadioButton34.Name = "RadioButton34"
        Me.RadioButton34.Size = New System.Drawing.Size(44, 16)
        Me.RadioButton34.TabIndex = 37
        Me.RadioButton34.TabStop = True
        Me.RadioButton34.Text = "FFT"
        Me.ToolTip1.SetToolTip(Me.RadioButton34, "FFTモードにします")
        Me.RadioButton34.UseVisualStyleBackColor = True
        '
        'RadioButton35
        '
        Me.RadioButton35.AutoSize = True
        Me.RadioButton35.Location = New System.Drawing.Point(52, 12)
        Me.RadioButton35.Name = "RadioButton35"
        Me.RadioButton35.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton35.TabIndex = 30
        Me.RadioButton35.Text = "三角"
        Me.ToolTip1.SetToolTip(Me.RadioButton35, "遅延分布関数を三角形とする")
        Me.RadioButton35.UseVisualStyleBackColor = True
        '
        'TextBox16
        '
        Me.TextBox16.Enabled = False
        Me.TextBox16.Location = New System.Drawing.Point(101, 43)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(18, 19)
        Me.TextBox16.TabIndex = 38
        Me.TextBox16.Text = "4"
        Me.ToolTip1.SetToolTip(Me.TextBox16, "LOGの場合、表示範囲を指定できます。" & vbCrLf)
        '
        'RadioButton36
        '
        Me.RadioButton36.AutoSize = True
        Me.RadioButton36.Location = New System.Drawing.Point(6, 48)
        Me.RadioButton36.Name = "RadioButton36"
        Me.RadioButton36.Size = New System.Drawing.Size(53, 16)
        Me.RadioButton36.TabIndex = 31
        Me.RadioButton36.Text = "2分散"
        Me.ToolTip1.SetToolTip(Me.RadioButton36, "遅延分布関数を2点分散とする" & vbCrLf & "異なる分散とできます" & vbCrLf & "繊維のコンポジットでは似た現象が起きます")
        Me.RadioButton36.UseVisualStyleBackColor = True
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(158, 48)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(30, 19)
        Me.TextBox22.TabIndex = 33
        Me.TextBox22.Text = "0.1"
        Me.ToolTip1.SetToolTip(Me.TextBox22, "波形の最初の遅延をＧａｕｓｓ分布で近似します。")
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(67, 53)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(85, 12)
        Me.Label14.TabIndex = 32
        Me.Label14.Text = "先頭Gaussλo*"
        Me.ToolTip1.SetToolTip(Me.Label14, "遅延時間の分布を波長で指定")
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(158, 69)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(30, 19)
        Me.TextBox23.TabIndex = 35
        Me.TextBox23.Text = "0.5"
        Me.ToolTip1.SetToolTip(Me.TextBox23, "波形の後ろ側の遅延をＧａｕｓｓ分布で近似します。")
        '
        'TextBox24
        '
        Me.TextBox24.Location = New System.Drawing.Point(37, 66)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(30, 19)
        Me.TextBox24.TabIndex = 37
        Me.TextBox24.Text = "0.5"
        Me.ToolTip1.SetToolTip(Me.TextBox24, "先頭/後方の相対感度を指定します")
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 71)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(29, 12)
        Me.Label16.TabIndex = 36
        Me.Label16.Text = "感度"
        Me.ToolTip1.SetToolTip(Me.Label16, "遅延時間の分布を波長で指定")
        '
        'TextBox25
        '
        Me.TextBox25.Location = New System.Drawing.Point(Form1Space, 80)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(30, 19)
        Me.TextBox25.TabIndex = 27
        Me.TextBox25.Text = "0"
        Me.ToolTip1.SetToolTip(Me.TextBox25, "参照波位相を元波の倍数" & vbCrLf & "1で2π" & vbCrLf & "0.5でπ")
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(100, 83)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 12)
        Me.Label17.TabIndex = 26
        Me.Label17.Text = "位相2π*"
        Me.ToolTip1.SetToolTip(Me.Label17, "先頭の位相1＝2π")
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(659, 90)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(52, 25)
        Me.Button2.TabIndex = 40
        Me.Button2.Text = "comment"
        Me.ToolTip1.SetToolTip(Me.Button2, "電卓を起動します")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'RadioButton38
        '
        Me.RadioButton38.AutoSize = True
        Me.RadioButton38.Location = New System.Drawing.Point(125, 45)
        Me.RadioButton38.Name = "RadioButton38"
        Me.RadioButton38.Size = New System.Drawing.Size(79, 16)
        Me.RadioButton38.TabIndex = 41
        Me.RadioButton38.Text = "フーリェ合成"
        Me.ToolTip1.SetToolTip(Me.RadioButton38, "遅延減衰モードにします")
        Me.RadioButton38.UseVisualStyleBackColor = True
        '
        'RadioButton39
        '
        Me.RadioButton39.AutoSize = True
        Me.RadioButton39.Checked = True
        Me.RadioButton39.Location = New System.Drawing.Point(14, 22)
        Me.RadioButton39.Name = "RadioButton39"
        Me.RadioButton39.Size = New System.Drawing.Size(35, 16)
        Me.RadioButton39.TabIndex = 66
        Me.RadioButton39.TabStop = True
        Me.RadioButton39.Text = "鋸"
        Me.ToolTip1.SetToolTip(Me.RadioButton39, "ノコギリ波")
        Me.RadioButton39.UseVisualStyleBackColor = True
        '
        'RadioButton40
        '
        Me.RadioButton40.AutoSize = True
        Me.RadioButton40.Location = New System.Drawing.Point(13, 44)
        Me.RadioButton40.Name = "RadioButton40"
        Me.RadioButton40.Size = New System.Drawing.Size(35, 16)
        Me.RadioButton40.TabIndex = 67
        Me.RadioButton40.Text = "△"
        Me.ToolTip1.SetToolTip(Me.RadioButton40, "三角波")
        Me.RadioButton40.UseVisualStyleBackColor = True
        '
        'RadioButton41
        '
        Me.RadioButton41.AutoSize = True
        Me.RadioButton41.Location = New System.Drawing.Point(60, 23)
        Me.RadioButton41.Name = "RadioButton41"
        Me.RadioButton41.Size = New System.Drawing.Size(35, 16)
        Me.RadioButton41.TabIndex = 68
        Me.RadioButton41.Text = "□"
        Me.ToolTip1.SetToolTip(Me.RadioButton41, "矩形波")
        Me.RadioButton41.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(55, 76)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(46, 23)
        Me.Button3.TabIndex = 69
        Me.Button3.Text = "計算表示"
        Me.ToolTip1.SetToolTip(Me.Button3, "上記枠内で計算表示")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'TextBox39
        '
        Me.TextBox39.Location = New System.Drawing.Point(9, 77)
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.Size = New System.Drawing.Size(40, 19)
        Me.TextBox39.TabIndex = 70
        Me.TextBox39.Text = "30"
        Me.ToolTip1.SetToolTip(Me.TextBox39, "計算する高調波次数")
        '
        'TextBox27
        '
        Me.TextBox27.Location = New System.Drawing.Point(8, 101)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(40, 19)
        Me.TextBox27.TabIndex = 72
        Me.TextBox27.Text = "15"
        Me.ToolTip1.SetToolTip(Me.TextBox27, "計算する高調波次数")
        '
        'TextBox28
        '
        Me.TextBox28.Location = New System.Drawing.Point(9, 121)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(40, 19)
        Me.TextBox28.TabIndex = 74
        Me.TextBox28.Text = "3"
        Me.ToolTip1.SetToolTip(Me.TextBox28, "計算する高調波次数")
        '
        'TextBox29
        '
        Me.TextBox29.Location = New System.Drawing.Point(9, 140)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(40, 19)
        Me.TextBox29.TabIndex = 76
        Me.TextBox29.Text = "3"
        Me.ToolTip1.SetToolTip(Me.TextBox29, "計算する高調波次数")
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.CheckBox27)
        Me.GroupBox5.Controls.Add(Me.CheckBox26)
        Me.GroupBox5.Controls.Add(Me.RadioButton43)
        Me.GroupBox5.Controls.Add(Me.TextBox24)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Controls.Add(Me.TextBox23)
        Me.GroupBox5.Controls.Add(Me.Label15)
        Me.GroupBox5.Controls.Add(Me.TextBox22)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.RadioButton36)
        Me.GroupBox5.Controls.Add(Me.RadioButton35)
        Me.GroupBox5.Controls.Add(Me.CheckBox11)
        Me.GroupBox5.Controls.Add(Me.CheckBox15)
        Me.GroupBox5.Controls.Add(Me.TextBox13)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.RadioButton29)
        Me.GroupBox5.Controls.Add(Me.RadioButton28)
        Me.GroupBox5.Location = New System.Drawing.Point(523, 126)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(198, 114)
        Me.GroupBox5.TabIndex = 33
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "畳み込み積分/減衰遅延"
        Me.ToolTip1.SetToolTip(Me.GroupBox5, "音速分散による振幅が減ります。" & vbCrLf & "これが減衰現象の主要因です。" & vbCrLf & "速度分布関数と畳み込み積分する事により求まります。")
        '
        'CheckBox27
        '
        Me.CheckBox27.AutoSize = True
        Me.CheckBox27.Location = New System.Drawing.Point(136, 90)
        Me.CheckBox27.Name = "CheckBox27"
        Me.CheckBox27.Size = New System.Drawing.Size(47, 16)
        Me.CheckBox27.TabIndex = 40
        Me.CheckBox27.Text = "Nom"
        Me.ToolTip1.SetToolTip(Me.CheckBox27, "振動子の幅で正規化します")
        Me.CheckBox27.UseVisualStyleBackColor = True
        '
        'CheckBox26
        '
        Me.CheckBox26.AutoSize = True
        Me.CheckBox26.Location = New System.Drawing.Point(136, 12)
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox26.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox26.TabIndex = 39
        Me.CheckBox26.Text = "微分"
        Me.ToolTip1.SetToolTip(Me.CheckBox26, "元波形を微分します。" & vbCrLf & "振動子の強制電圧駆動の場合の広帯域探触子に流れる電流相当です")
        Me.CheckBox26.UseVisualStyleBackColor = True
        '
        'RadioButton43
        '
        Me.RadioButton43.AutoSize = True
        Me.RadioButton43.Location = New System.Drawing.Point(100, 12)
        Me.RadioButton43.Name = "RadioButton43"
        Me.RadioButton43.Size = New System.Drawing.Size(35, 16)
        Me.RadioButton43.TabIndex = 38
        Me.RadioButton43.Text = "凹"
        Me.ToolTip1.SetToolTip(Me.RadioButton43, "遅延分布関数を凹形とする")
        Me.RadioButton43.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(67, 72)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(85, 12)
        Me.Label15.TabIndex = 34
        Me.Label15.Text = "後方Gaussλo*"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(61, 34)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(97, 12)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "分布の広がり λo*"
        '
        'TextBox26
        '
        Me.TextBox26.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox26.Location = New System.Drawing.Point(357, 246)
        Me.TextBox26.Multiline = True
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox26.Size = New System.Drawing.Size(354, 246)
        Me.TextBox26.TabIndex = 39
        Me.TextBox26.Text = "comment"
        Me.ToolTip1.SetToolTip(Me.TextBox26, "墨をクリックするとその方向に移動" & vbCrLf & "ダブルクリックでコメントボックスを消せます")
        '
        'Process1
        '
        Me.Process1.StartInfo.Domain = ""
        Me.Process1.StartInfo.LoadUserProfile = False
        Me.Process1.StartInfo.Password = Nothing
        Me.Process1.StartInfo.StandardErrorEncoding = Nothing
        Me.Process1.StartInfo.StandardOutputEncoding = Nothing
        Me.Process1.StartInfo.UserName = ""
        Me.Process1.SynchronizingObject = Me
        '
        'PictureBox3
        '
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox3.Location = New System.Drawing.Point(13, 444)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(201, 119)
        Me.PictureBox3.TabIndex = 25
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox4.Location = New System.Drawing.Point(220, 444)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(201, 119)
        Me.PictureBox4.TabIndex = 26
        Me.PictureBox4.TabStop = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルFToolStripMenuItem, Me.ツールTToolStripMenuItem, Me.ヘルプHToolStripMenuItem, Me.BelroLiaCoLtdToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(957, 24)
        Me.MenuStrip1.TabIndex = 30
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ファイルFToolStripMenuItem
        '
        Me.ファイルFToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.開くOToolStripMenuItem, Me.名前を付けて保存AToolStripMenuItem, Me.toolStripSeparator1, Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.toolStripSeparator2, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.ToolStripSeparator3, Me.終了XToolStripMenuItem})
        Me.ファイルFToolStripMenuItem.Name = "ファイルFToolStripMenuItem"
        Me.ファイルFToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.ファイルFToolStripMenuItem.Text = "ファイル(&F)"
        '
        '開くOToolStripMenuItem
        '
        Me.開くOToolStripMenuItem.Image = CType(resources.GetObject("開くOToolStripMenuItem.Image"), System.Drawing.Image)
        Me.開くOToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.開くOToolStripMenuItem.Name = "開くOToolStripMenuItem"
        Me.開くOToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.開くOToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.開くOToolStripMenuItem.Text = "関数データを開く(&O)"
        '
        '名前を付けて保存AToolStripMenuItem
        '
        Me.名前を付けて保存AToolStripMenuItem.Name = "名前を付けて保存AToolStripMenuItem"
        Me.名前を付けて保存AToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.名前を付けて保存AToolStripMenuItem.Text = "関数データを保存(&A)"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(208, 6)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(211, 22)
        Me.ToolStripMenuItem1.Text = "FFT結果を保存(&F)"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(211, 22)
        Me.ToolStripMenuItem2.Text = "ﾌｨﾙﾀｰ後のFFTﾃﾞｰﾀ保存"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(211, 22)
        Me.ToolStripMenuItem3.Text = "RFFTの結果を保存"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(211, 22)
        Me.ToolStripMenuItem4.Text = "遅延減衰分散カーブの保存"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(211, 22)
        Me.ToolStripMenuItem5.Text = "遅延減衰結果の保存"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(208, 6)
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(211, 22)
        Me.ToolStripMenuItem6.Text = "設定を保存(&S)"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.ForeColor = System.Drawing.Color.Red
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(211, 22)
        Me.ToolStripMenuItem7.Text = "設定をロード(&L)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(208, 6)
        '
        '終了XToolStripMenuItem
        '
        Me.終了XToolStripMenuItem.Name = "終了XToolStripMenuItem"
        Me.終了XToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.終了XToolStripMenuItem.Text = "終了(&X)"
        '
        'ツールTToolStripMenuItem
        '
        Me.ツールTToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.線黒色ToolStripMenuItem})
        Me.ツールTToolStripMenuItem.Name = "ツールTToolStripMenuItem"
        Me.ツールTToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.ツールTToolStripMenuItem.Text = "ツール(&T)"
        '
        '線黒色ToolStripMenuItem
        '
        Me.線黒色ToolStripMenuItem.Name = "線黒色ToolStripMenuItem"
        Me.線黒色ToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.線黒色ToolStripMenuItem.Text = "線黒色"
        '
        'ヘルプHToolStripMenuItem
        '
        Me.ヘルプHToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.内容CToolStripMenuItem, Me.toolStripSeparator5, Me.バージョン情報AToolStripMenuItem})
        Me.ヘルプHToolStripMenuItem.Name = "ヘルプHToolStripMenuItem"
        Me.ヘルプHToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.ヘルプHToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        '内容CToolStripMenuItem
        '
        Me.内容CToolStripMenuItem.Name = "内容CToolStripMenuItem"
        Me.内容CToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.内容CToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        'toolStripSeparator5
        '
        Me.toolStripSeparator5.Name = "toolStripSeparator5"
        Me.toolStripSeparator5.Size = New System.Drawing.Size(164, 6)
        '
        'バージョン情報AToolStripMenuItem
        '
        Me.バージョン情報AToolStripMenuItem.Name = "バージョン情報AToolStripMenuItem"
        Me.バージョン情報AToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.バージョン情報AToolStripMenuItem.Text = "バージョン情報(&A)..."
        '
        'BelroLiaCoLtdToolStripMenuItem
        '
        Me.BelroLiaCoLtdToolStripMenuItem.Enabled = False
        Me.BelroLiaCoLtdToolStripMenuItem.Name = "BelroLiaCoLtdToolStripMenuItem"
        Me.BelroLiaCoLtdToolStripMenuItem.Size = New System.Drawing.Size(252, 20)
        Me.BelroLiaCoLtdToolStripMenuItem.Text = "(C) Sample Acoustics Works Co.,Ltd."
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TextBox25)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.TextBox15)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.RadioButton24)
        Me.GroupBox4.Controls.Add(Me.RadioButton27)
        Me.GroupBox4.Controls.Add(Me.CheckBox12)
        Me.GroupBox4.Controls.Add(Me.RadioButton25)
        Me.GroupBox4.Controls.Add(Me.TextBox12)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.TextBox11)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.RadioButton23)
        Me.GroupBox4.Location = New System.Drawing.Point(405, 26)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(180, 102)
        Me.GroupBox4.TabIndex = 31
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "相関"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.TextBox29)
        Me.GroupBox6.Controls.Add(Me.CheckBox25)
        Me.GroupBox6.Controls.Add(Me.TextBox28)
        Me.GroupBox6.Controls.Add(Me.CheckBox24)
        Me.GroupBox6.Controls.Add(Me.TextBox27)
        Me.GroupBox6.Controls.Add(Me.CheckBox23)
        Me.GroupBox6.Controls.Add(Me.TextBox39)
        Me.GroupBox6.Controls.Add(Me.Button3)
        Me.GroupBox6.Controls.Add(Me.RadioButton41)
        Me.GroupBox6.Controls.Add(Me.RadioButton40)
        Me.GroupBox6.Controls.Add(Me.RadioButton39)
        Me.GroupBox6.Location = New System.Drawing.Point(727, 37)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(106, 186)
        Me.GroupBox6.TabIndex = 42
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "GroupBox6"
        '
        'CheckBox25
        '
        Me.CheckBox25.AutoSize = True
        Me.CheckBox25.Location = New System.Drawing.Point(53, 144)
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox25.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox25.TabIndex = 75
        Me.CheckBox25.Text = "追加"
        Me.CheckBox25.UseVisualStyleBackColor = True
        '
        'CheckBox24
        '
        Me.CheckBox24.AutoSize = True
        Me.CheckBox24.Location = New System.Drawing.Point(53, 125)
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox24.TabIndex = 73
        Me.CheckBox24.Text = "追加"
        Me.CheckBox24.UseVisualStyleBackColor = True
        '
        'CheckBox23
        '
        Me.CheckBox23.AutoSize = True
        Me.CheckBox23.Location = New System.Drawing.Point(52, 105)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox23.TabIndex = 71
        Me.CheckBox23.Text = "追加"
        Me.CheckBox23.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(957, 749)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.RadioButton38)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TextBox26)
        Me.Controls.Add(Me.TextBox16)
        Me.Controls.Add(Me.RadioButton34)
        Me.Controls.Add(Me.RadioButton33)
        Me.Controls.Add(Me.RadioButton32)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.CheckBox13)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.CheckBox7)
        Me.Controls.Add(Me.CheckBox6)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "波形、FFT、相関、遅延減衰"
        Me.ToolTip1.SetToolTip(Me, "テキストボックスはマウスの" & vbCrLf & "ホイールで数値変更できます。")
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton11 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton10 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton12 As System.Windows.Forms.RadioButton
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents RadioButton13 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton14 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton19 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton18 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton15 As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton22 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents RadioButton29 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton28 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton25 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton27 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton24 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton23 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton17 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton16 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton21 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton20 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox16 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton30 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton31 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton33 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton32 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton34 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton35 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton36 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents RadioButton38 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton39 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton40 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton41 As System.Windows.Forms.RadioButton
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TextBox39 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox28 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox29 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton43 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox26 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox27 As System.Windows.Forms.CheckBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Process1 As System.Diagnostics.Process
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ファイルFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 開くOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 名前を付けて保存AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 終了XToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ツールTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 線黒色ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ヘルプHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 内容CToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents toolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents バージョン情報AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BelroLiaCoLtdToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBox18 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox19 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox17 As System.Windows.Forms.CheckBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox20 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox14 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton26 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton37 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton42 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents CheckBox22 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox21 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox23 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox25 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox24 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox28 As System.Windows.Forms.CheckBox

End Class
