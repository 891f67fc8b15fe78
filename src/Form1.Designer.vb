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

    'Windowsフォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.lbltmp = New System.Windows.Forms.Label()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.SuspendLayout()
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(12, 12)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(140, 19)
        Me.DateTimePicker2.TabIndex = 0
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(165, 14)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.TabIndex = 1
        Me.CheckBox1.Text = "当月"
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(225, 14)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.TabIndex = 2
        Me.CheckBox2.Text = "日付"
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(285, 14)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.TabIndex = 3
        Me.CheckBox3.Text = "ID"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(330, 12)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(120, 19)
        Me.TextBox6.TabIndex = 4
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(465, 14)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.TabIndex = 5
        Me.CheckBox4.Text = "患者名"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(535, 12)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(150, 19)
        Me.TextBox7.TabIndex = 6
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(700, 9)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 25)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "検索"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(790, 9)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(80, 25)
        Me.Button3.TabIndex = 8
        Me.Button3.Text = "表示"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(880, 9)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(35, 25)
        Me.Button2.TabIndex = 9
        Me.Button2.Text = "H"
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(12, 40)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(1240, 121)
        Me.ListView1.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 178)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "検査日"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(100, 175)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(160, 19)
        Me.DateTimePicker1.TabIndex = 12
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(320, 178)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "読影日"
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.Location = New System.Drawing.Point(380, 175)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(160, 19)
        Me.DateTimePicker3.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 208)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "患者ID"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(100, 205)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(140, 19)
        Me.TextBox1.TabIndex = 16
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(250, 202)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(90, 25)
        Me.Button4.TabIndex = 17
        Me.Button4.Text = "患者検索"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 238)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "患者名カナ"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(100, 235)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(200, 19)
        Me.TextBox2.TabIndex = 19
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(320, 238)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "患者名"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(380, 235)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(200, 19)
        Me.TextBox3.TabIndex = 21
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 268)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "生年月日"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(100, 265)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(110, 19)
        Me.TextBox4.TabIndex = 23
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(225, 268)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "年令"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(265, 265)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ReadOnly = True
        Me.TextBox5.Size = New System.Drawing.Size(45, 19)
        Me.TextBox5.TabIndex = 25
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(320, 268)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "性別"
        '
        'ComboBox1
        '
        Me.ComboBox1.Location = New System.Drawing.Point(380, 265)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(60, 20)
        Me.ComboBox1.TabIndex = 27
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 298)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "読影医師"
        '
        'ComboBox3
        '
        Me.ComboBox3.Location = New System.Drawing.Point(100, 295)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(200, 20)
        Me.ComboBox3.TabIndex = 29
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(320, 298)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 30
        Me.Label10.Text = "コース"
        '
        'ComboBox4
        '
        Me.ComboBox4.Location = New System.Drawing.Point(380, 295)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(120, 20)
        Me.ComboBox4.TabIndex = 31
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 333)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 32
        Me.Label11.Text = "臨床所見"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(100, 330)
        Me.TextBox8.Multiline = True
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox8.Size = New System.Drawing.Size(520, 80)
        Me.TextBox8.TabIndex = 33
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 423)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 34
        Me.Label12.Text = "所見"
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(100, 420)
        Me.TextBox9.Multiline = True
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox9.Size = New System.Drawing.Size(520, 100)
        Me.TextBox9.TabIndex = 35
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 533)
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 36
        Me.Label13.Text = "エコー所見"
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(100, 530)
        Me.TextBox18.Multiline = True
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox18.Size = New System.Drawing.Size(520, 80)
        Me.TextBox18.TabIndex = 37
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 623)
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 38
        Me.Label14.Text = "画像診断と" & vbCrLf & "今後の方針"
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(100, 620)
        Me.TextBox10.Multiline = True
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox10.Size = New System.Drawing.Size(520, 90)
        Me.TextBox10.TabIndex = 39
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 723)
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 40
        Me.Label15.Text = "フォロー"
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(100, 720)
        Me.TextBox17.Multiline = True
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox17.Size = New System.Drawing.Size(520, 60)
        Me.TextBox17.TabIndex = 41
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(12, 793)
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 42
        Me.Label16.Text = "部数"
        '
        'ComboBox2
        '
        Me.ComboBox2.Location = New System.Drawing.Point(100, 790)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(60, 20)
        Me.ComboBox2.TabIndex = 43
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(180, 793)
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 44
        Me.Label17.Text = "No"
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(210, 790)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.ReadOnly = True
        Me.TextBox16.Size = New System.Drawing.Size(150, 19)
        Me.TextBox16.TabIndex = 45
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(100, 822)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(95, 30)
        Me.Button9.TabIndex = 46
        Me.Button9.Text = "保存"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(205, 822)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(95, 30)
        Me.Button5.TabIndex = 47
        Me.Button5.Text = "クリア"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(310, 822)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(95, 30)
        Me.Button6.TabIndex = 48
        Me.Button6.Text = "印刷"
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(415, 822)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(95, 30)
        Me.Button19.TabIndex = 49
        Me.Button19.Text = "所見入力"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(520, 822)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(95, 30)
        Me.Button7.TabIndex = 50
        Me.Button7.Text = "終了"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(12, 870)
        Me.Label19.Name = "Label19"
        Me.Label19.TabIndex = 51
        Me.Label19.Text = "MACアドレス"
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(100, 867)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.ReadOnly = True
        Me.TextBox19.Size = New System.Drawing.Size(150, 19)
        Me.TextBox19.TabIndex = 52
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(260, 864)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(90, 25)
        Me.Button20.TabIndex = 53
        Me.Button20.Text = "コピー"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(12, 900)
        Me.Label20.Name = "Label20"
        Me.Label20.TabIndex = 54
        Me.Label20.Text = "ライセンス"
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(100, 897)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(250, 19)
        Me.TextBox20.TabIndex = 55
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(360, 894)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(90, 25)
        Me.Button21.TabIndex = 56
        Me.Button21.Text = "登録"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(100, 925)
        Me.Label21.Name = "Label21"
        Me.Label21.TabIndex = 57
        Me.Label21.Text = "MACアドレスをお知らせ頂き、発行されたライセンスを登録して下さい。"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(640, 175)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(200, 150)
        Me.PictureBox1.TabIndex = 58
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(640, 330)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(160, 19)
        Me.TextBox11.TabIndex = 59
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(805, 328)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(35, 23)
        Me.Button10.TabIndex = 60
        Me.Button10.Text = "消"
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(850, 175)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(200, 150)
        Me.PictureBox2.TabIndex = 61
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(850, 330)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(160, 19)
        Me.TextBox12.TabIndex = 62
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(1015, 328)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(35, 23)
        Me.Button11.TabIndex = 63
        Me.Button11.Text = "消"
        '
        'PictureBox3
        '
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox3.Location = New System.Drawing.Point(1060, 175)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(200, 150)
        Me.PictureBox3.TabIndex = 64
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(1060, 330)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(160, 19)
        Me.TextBox13.TabIndex = 65
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(1225, 328)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(35, 23)
        Me.Button12.TabIndex = 66
        Me.Button12.Text = "消"
        '
        'PictureBox4
        '
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox4.Location = New System.Drawing.Point(640, 370)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(200, 150)
        Me.PictureBox4.TabIndex = 67
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(640, 525)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(160, 19)
        Me.TextBox14.TabIndex = 68
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(805, 523)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(35, 23)
        Me.Button13.TabIndex = 69
        Me.Button13.Text = "消"
        '
        'PictureBox5
        '
        Me.PictureBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox5.Location = New System.Drawing.Point(850, 370)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(200, 150)
        Me.PictureBox5.TabIndex = 70
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(850, 525)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(160, 19)
        Me.TextBox15.TabIndex = 71
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(1015, 523)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(35, 23)
        Me.Button14.TabIndex = 72
        Me.Button14.Text = "消"
        '
        'PictureBox6
        '
        Me.PictureBox6.Location = New System.Drawing.Point(1300, 0)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(10, 10)
        Me.PictureBox6.TabIndex = 73
        '
        'PictureBox7
        '
        Me.PictureBox7.Location = New System.Drawing.Point(1300, 0)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(10, 10)
        Me.PictureBox7.TabIndex = 74
        '
        'PictureBox8
        '
        Me.PictureBox8.Location = New System.Drawing.Point(1300, 0)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(10, 10)
        Me.PictureBox8.TabIndex = 75
        '
        'PictureBox9
        '
        Me.PictureBox9.Location = New System.Drawing.Point(1300, 0)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(10, 10)
        Me.PictureBox9.TabIndex = 76
        '
        'PictureBox10
        '
        Me.PictureBox10.Location = New System.Drawing.Point(1300, 0)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(10, 10)
        Me.PictureBox10.TabIndex = 77
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(1060, 370)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(110, 30)
        Me.Button8.TabIndex = 78
        Me.Button8.Text = "画像取込"
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(1060, 405)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(110, 30)
        Me.Button16.TabIndex = 79
        Me.Button16.Text = "画像表示"
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(1060, 440)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(110, 30)
        Me.Button17.TabIndex = 80
        Me.Button17.Text = "画像保存"
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(1060, 475)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(110, 30)
        Me.Button18.TabIndex = 81
        Me.Button18.Text = "画像復元"
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(1060, 510)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(110, 30)
        Me.Button15.TabIndex = 82
        Me.Button15.Text = "画像編集"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(640, 565)
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 83
        Me.Label18.Text = "キー画像: 画像編集で選んだ画像を枠をクリックして割り当てます。"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Location = New System.Drawing.Point(640, 590)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(612, 360)
        Me.TabControl1.TabIndex = 84
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.ListView2)
        Me.TabPage7.Controls.Add(Me.Button25)
        Me.TabPage7.Controls.Add(Me.PictureBox11)
        Me.TabPage7.Controls.Add(Me.Button24)
        Me.TabPage7.Controls.Add(Me.Button23)
        Me.TabPage7.Controls.Add(Me.TextBox21)
        Me.TabPage7.Controls.Add(Me.TextBox22)
        Me.TabPage7.Controls.Add(Me.Button22)
        Me.TabPage7.Controls.Add(Me.TextBox23)
        Me.TabPage7.Controls.Add(Me.lbltmp)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(604, 334)
        Me.TabPage7.TabIndex = 85
        Me.TabPage7.Text = "帳票・クリップボード"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'ListView2
        '
        Me.ListView2.Location = New System.Drawing.Point(6, 6)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(590, 180)
        Me.ListView2.TabIndex = 86
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(6, 192)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(90, 25)
        Me.Button25.TabIndex = 87
        Me.Button25.Text = "帳票読込"
        '
        'PictureBox11
        '
        Me.PictureBox11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox11.Location = New System.Drawing.Point(110, 192)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(160, 120)
        Me.PictureBox11.TabIndex = 88
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(6, 222)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(90, 25)
        Me.Button24.TabIndex = 89
        Me.Button24.Text = "貼付け"
        '
        'Button23
        '
        Me.Button23.Location = New System.Drawing.Point(290, 192)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(90, 25)
        Me.Button23.TabIndex = 90
        Me.Button23.Text = "パスワード"
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(390, 195)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(200, 19)
        Me.TextBox21.TabIndex = 91
        Me.TextBox21.Visible = False
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(290, 225)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(150, 19)
        Me.TextBox22.TabIndex = 92
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(450, 222)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(90, 25)
        Me.Button22.TabIndex = 93
        Me.Button22.Text = "保守"
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(290, 255)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(300, 19)
        Me.TextBox23.TabIndex = 94
        '
        'lbltmp
        '
        Me.lbltmp.AutoSize = True
        Me.lbltmp.Location = New System.Drawing.Point(290, 290)
        Me.lbltmp.Name = "lbltmp"
        Me.lbltmp.TabIndex = 95
        Me.lbltmp.Text = "lbltmp"
        Me.lbltmp.Visible = False
        '
        'PrintDocument1
        '
        '
        'PrintDocument2
        '
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1264, 960)
        Me.Controls.Add(Me.DateTimePicker2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DateTimePicker3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.ComboBox4)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.TextBox18)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.TextBox10)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.TextBox17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.TextBox16)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button19)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.TextBox19)
        Me.Controls.Add(Me.Button20)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.TextBox20)
        Me.Controls.Add(Me.Button21)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TextBox11)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.TextBox12)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.TextBox13)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.TextBox14)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.TextBox15)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.PictureBox7)
        Me.Controls.Add(Me.PictureBox8)
        Me.Controls.Add(Me.PictureBox9)
        Me.Controls.Add(Me.PictureBox10)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button16)
        Me.Controls.Add(Me.Button17)
        Me.Controls.Add(Me.Button18)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Text = "脳ドック報告書"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
End Class
