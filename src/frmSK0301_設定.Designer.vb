<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSK0301_設定
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CntFP = New cntFkeyPanel86.cntFkeyPanel86
        Me.CntHP = New cntHaedPanel86.cntHeadPanel86
        Me.lbl区分 = New System.Windows.Forms.Label
        Me.lbl印刷 = New System.Windows.Forms.Label
        Me.lbl委託 = New System.Windows.Forms.Label
        Me.lbl店舗 = New System.Windows.Forms.Label
        Me.lbl仕入先 = New System.Windows.Forms.Label
        Me.lbl担当者 = New System.Windows.Forms.Label
        Me.lbl備考 = New System.Windows.Forms.Label
        Me.lbl処理日付 = New System.Windows.Forms.Label
        Me.lbl伝票日付 = New System.Windows.Forms.Label
        Me.lbl伝票番号 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.cmbUse1 = New System.Windows.Forms.ComboBox
        Me.cmbUse2 = New System.Windows.Forms.ComboBox
        Me.cmbUse3 = New System.Windows.Forms.ComboBox
        Me.cmbUse4 = New System.Windows.Forms.ComboBox
        Me.cmbUse5 = New System.Windows.Forms.ComboBox
        Me.cmbUse6 = New System.Windows.Forms.ComboBox
        Me.cmbUse7 = New System.Windows.Forms.ComboBox
        Me.cmbUse8 = New System.Windows.Forms.ComboBox
        Me.cmbUse9 = New System.Windows.Forms.ComboBox
        Me.cmbInit1 = New System.Windows.Forms.ComboBox
        Me.cmbInit2 = New System.Windows.Forms.ComboBox
        Me.cmbInit3 = New System.Windows.Forms.ComboBox
        Me.cmbInit4 = New System.Windows.Forms.ComboBox
        Me.cmbInit5 = New System.Windows.Forms.ComboBox
        Me.cmbInit6 = New System.Windows.Forms.ComboBox
        Me.cmbInit7 = New System.Windows.Forms.ComboBox
        Me.cmbInit8 = New System.Windows.Forms.ComboBox
        Me.cmbInit9 = New System.Windows.Forms.ComboBox
        Me.txtValue1 = New NnsTextBox.NnsTextBox
        Me.txtValue2 = New NnsTextBox.NnsTextBox
        Me.txtValue3 = New NnsTextBox.NnsTextBox
        Me.txtValue4 = New NnsTextBox.NnsTextBox
        Me.txtValue5 = New NnsTextBox.NnsTextBox
        Me.txtValue6 = New NnsTextBox.NnsTextBox
        Me.txtValue7 = New NnsTextBox.NnsTextBox
        Me.txtValue8 = New NnsTextBox.NnsTextBox
        Me.txtValue9 = New NnsTextBox.NnsTextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rbn10 = New System.Windows.Forms.RadioButton
        Me.rbn9 = New System.Windows.Forms.RadioButton
        Me.rbn8 = New System.Windows.Forms.RadioButton
        Me.rbn7 = New System.Windows.Forms.RadioButton
        Me.rbn6 = New System.Windows.Forms.RadioButton
        Me.rbn5 = New System.Windows.Forms.RadioButton
        Me.rbn4 = New System.Windows.Forms.RadioButton
        Me.rbn3 = New System.Windows.Forms.RadioButton
        Me.rbn2 = New System.Windows.Forms.RadioButton
        Me.rbn1 = New System.Windows.Forms.RadioButton
        Me.txtValue10 = New NnsTextBox.NnsTextBox
        Me.cmbInit10 = New System.Windows.Forms.ComboBox
        Me.cmbUse10 = New System.Windows.Forms.ComboBox
        Me.lblLine = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtValue11 = New NnsTextBox.NnsTextBox
        Me.cmbInit11 = New System.Windows.Forms.ComboBox
        Me.cmbUse11 = New System.Windows.Forms.ComboBox
        Me.lbl発注伝番 = New System.Windows.Forms.Label
        Me.rbn11 = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CntFP
        '
        Me.CntFP.Location = New System.Drawing.Point(0, 480)
        Me.CntFP.Name = "CntFP"
        Me.CntFP.Size = New System.Drawing.Size(800, 99)
        Me.CntFP.TabIndex = 0
        '
        'CntHP
        '
        Me.CntHP.Location = New System.Drawing.Point(0, 0)
        Me.CntHP.Name = "CntHP"
        Me.CntHP.Size = New System.Drawing.Size(804, 80)
        Me.CntHP.TabIndex = 1
        '
        'lbl区分
        '
        Me.lbl区分.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl区分.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl区分.Location = New System.Drawing.Point(32, 128)
        Me.lbl区分.Name = "lbl区分"
        Me.lbl区分.Size = New System.Drawing.Size(128, 21)
        Me.lbl区分.TabIndex = 51
        Me.lbl区分.Text = "区分:"
        Me.lbl区分.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl区分.Visible = False
        '
        'lbl印刷
        '
        Me.lbl印刷.Enabled = False
        Me.lbl印刷.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl印刷.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl印刷.Location = New System.Drawing.Point(32, 192)
        Me.lbl印刷.Name = "lbl印刷"
        Me.lbl印刷.Size = New System.Drawing.Size(128, 21)
        Me.lbl印刷.TabIndex = 53
        Me.lbl印刷.Text = "伝票印刷:"
        Me.lbl印刷.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl印刷.Visible = False
        '
        'lbl委託
        '
        Me.lbl委託.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl委託.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl委託.Location = New System.Drawing.Point(32, 160)
        Me.lbl委託.Name = "lbl委託"
        Me.lbl委託.Size = New System.Drawing.Size(128, 21)
        Me.lbl委託.TabIndex = 52
        Me.lbl委託.Text = "委託仕入:"
        Me.lbl委託.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl委託.Visible = False
        '
        'lbl店舗
        '
        Me.lbl店舗.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl店舗.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl店舗.Location = New System.Drawing.Point(32, 224)
        Me.lbl店舗.Name = "lbl店舗"
        Me.lbl店舗.Size = New System.Drawing.Size(128, 21)
        Me.lbl店舗.TabIndex = 54
        Me.lbl店舗.Text = "店舗:"
        Me.lbl店舗.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl仕入先
        '
        Me.lbl仕入先.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl仕入先.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl仕入先.Location = New System.Drawing.Point(32, 256)
        Me.lbl仕入先.Name = "lbl仕入先"
        Me.lbl仕入先.Size = New System.Drawing.Size(128, 21)
        Me.lbl仕入先.TabIndex = 55
        Me.lbl仕入先.Text = "仕入先:"
        Me.lbl仕入先.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl担当者
        '
        Me.lbl担当者.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl担当者.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl担当者.Location = New System.Drawing.Point(32, 288)
        Me.lbl担当者.Name = "lbl担当者"
        Me.lbl担当者.Size = New System.Drawing.Size(128, 21)
        Me.lbl担当者.TabIndex = 56
        Me.lbl担当者.Text = "担当者:"
        Me.lbl担当者.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl備考
        '
        Me.lbl備考.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl備考.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl備考.Location = New System.Drawing.Point(32, 320)
        Me.lbl備考.Name = "lbl備考"
        Me.lbl備考.Size = New System.Drawing.Size(128, 21)
        Me.lbl備考.TabIndex = 57
        Me.lbl備考.Text = "備考:"
        Me.lbl備考.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl処理日付
        '
        Me.lbl処理日付.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl処理日付.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl処理日付.Location = New System.Drawing.Point(32, 352)
        Me.lbl処理日付.Name = "lbl処理日付"
        Me.lbl処理日付.Size = New System.Drawing.Size(128, 21)
        Me.lbl処理日付.TabIndex = 58
        Me.lbl処理日付.Text = "処理日付:"
        Me.lbl処理日付.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl伝票日付
        '
        Me.lbl伝票日付.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl伝票日付.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl伝票日付.Location = New System.Drawing.Point(32, 384)
        Me.lbl伝票日付.Name = "lbl伝票日付"
        Me.lbl伝票日付.Size = New System.Drawing.Size(128, 21)
        Me.lbl伝票日付.TabIndex = 59
        Me.lbl伝票日付.Text = "伝票日付:"
        Me.lbl伝票日付.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl伝票番号
        '
        Me.lbl伝票番号.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl伝票番号.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl伝票番号.Location = New System.Drawing.Point(32, 416)
        Me.lbl伝票番号.Name = "lbl伝票番号"
        Me.lbl伝票番号.Size = New System.Drawing.Size(128, 21)
        Me.lbl伝票番号.TabIndex = 60
        Me.lbl伝票番号.Text = "伝票番号:"
        Me.lbl伝票番号.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label10.Location = New System.Drawing.Point(248, 100)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 21)
        Me.Label10.TabIndex = 62
        Me.Label10.Text = "使用"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label11.Location = New System.Drawing.Point(328, 84)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(68, 37)
        Me.Label11.TabIndex = 63
        Me.Label11.Text = "実行後の初期化"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label15.Location = New System.Drawing.Point(160, 88)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 33)
        Me.Label15.TabIndex = 61
        Me.Label15.Text = "実行後の　フォーカス"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label16.Location = New System.Drawing.Point(416, 100)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(60, 21)
        Me.Label16.TabIndex = 66
        Me.Label16.Text = "初期値"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbUse1
        '
        Me.cmbUse1.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cmbUse1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUse1.Enabled = False
        Me.cmbUse1.FormattingEnabled = True
        Me.cmbUse1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbUse1.Items.AddRange(New Object() {"する", "しない"})
        Me.cmbUse1.Location = New System.Drawing.Point(248, 132)
        Me.cmbUse1.Name = "cmbUse1"
        Me.cmbUse1.Size = New System.Drawing.Size(72, 20)
        Me.cmbUse1.TabIndex = 0
        Me.cmbUse1.Tag = "1"
        Me.cmbUse1.Visible = False
        '
        'cmbUse2
        '
        Me.cmbUse2.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cmbUse2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUse2.FormattingEnabled = True
        Me.cmbUse2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbUse2.Items.AddRange(New Object() {"する", "しない"})
        Me.cmbUse2.Location = New System.Drawing.Point(248, 164)
        Me.cmbUse2.Name = "cmbUse2"
        Me.cmbUse2.Size = New System.Drawing.Size(72, 20)
        Me.cmbUse2.TabIndex = 1
        Me.cmbUse2.Tag = "1"
        Me.cmbUse2.Visible = False
        '
        'cmbUse3
        '
        Me.cmbUse3.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cmbUse3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUse3.Enabled = False
        Me.cmbUse3.FormattingEnabled = True
        Me.cmbUse3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbUse3.Items.AddRange(New Object() {"する", "しない"})
        Me.cmbUse3.Location = New System.Drawing.Point(248, 196)
        Me.cmbUse3.Name = "cmbUse3"
        Me.cmbUse3.Size = New System.Drawing.Size(72, 20)
        Me.cmbUse3.TabIndex = 2
        Me.cmbUse3.Tag = "1"
        Me.cmbUse3.Visible = False
        '
        'cmbUse4
        '
        Me.cmbUse4.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cmbUse4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUse4.Enabled = False
        Me.cmbUse4.FormattingEnabled = True
        Me.cmbUse4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbUse4.Items.AddRange(New Object() {"する", "しない"})
        Me.cmbUse4.Location = New System.Drawing.Point(248, 228)
        Me.cmbUse4.Name = "cmbUse4"
        Me.cmbUse4.Size = New System.Drawing.Size(72, 20)
        Me.cmbUse4.TabIndex = 3
        Me.cmbUse4.Tag = "1"
        '
        'cmbUse5
        '
        Me.cmbUse5.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cmbUse5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUse5.Enabled = False
        Me.cmbUse5.FormattingEnabled = True
        Me.cmbUse5.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbUse5.Items.AddRange(New Object() {"する", "しない"})
        Me.cmbUse5.Location = New System.Drawing.Point(248, 260)
        Me.cmbUse5.Name = "cmbUse5"
        Me.cmbUse5.Size = New System.Drawing.Size(72, 20)
        Me.cmbUse5.TabIndex = 4
        Me.cmbUse5.Tag = "1"
        '
        'cmbUse6
        '
        Me.cmbUse6.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cmbUse6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUse6.Enabled = False
        Me.cmbUse6.FormattingEnabled = True
        Me.cmbUse6.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbUse6.Items.AddRange(New Object() {"する", "しない"})
        Me.cmbUse6.Location = New System.Drawing.Point(248, 292)
        Me.cmbUse6.Name = "cmbUse6"
        Me.cmbUse6.Size = New System.Drawing.Size(72, 20)
        Me.cmbUse6.TabIndex = 5
        Me.cmbUse6.Tag = "1"
        '
        'cmbUse7
        '
        Me.cmbUse7.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cmbUse7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUse7.Enabled = False
        Me.cmbUse7.FormattingEnabled = True
        Me.cmbUse7.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbUse7.Items.AddRange(New Object() {"する", "しない"})
        Me.cmbUse7.Location = New System.Drawing.Point(248, 324)
        Me.cmbUse7.Name = "cmbUse7"
        Me.cmbUse7.Size = New System.Drawing.Size(72, 20)
        Me.cmbUse7.TabIndex = 6
        Me.cmbUse7.Tag = "1"
        '
        'cmbUse8
        '
        Me.cmbUse8.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cmbUse8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUse8.Enabled = False
        Me.cmbUse8.FormattingEnabled = True
        Me.cmbUse8.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbUse8.Items.AddRange(New Object() {"する", "しない"})
        Me.cmbUse8.Location = New System.Drawing.Point(248, 356)
        Me.cmbUse8.Name = "cmbUse8"
        Me.cmbUse8.Size = New System.Drawing.Size(72, 20)
        Me.cmbUse8.TabIndex = 7
        Me.cmbUse8.Tag = "1"
        '
        'cmbUse9
        '
        Me.cmbUse9.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cmbUse9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUse9.Enabled = False
        Me.cmbUse9.FormattingEnabled = True
        Me.cmbUse9.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbUse9.Items.AddRange(New Object() {"する", "しない"})
        Me.cmbUse9.Location = New System.Drawing.Point(248, 388)
        Me.cmbUse9.Name = "cmbUse9"
        Me.cmbUse9.Size = New System.Drawing.Size(72, 20)
        Me.cmbUse9.TabIndex = 8
        Me.cmbUse9.Tag = "1"
        '
        'cmbInit1
        '
        Me.cmbInit1.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cmbInit1.BackColor = System.Drawing.Color.White
        Me.cmbInit1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInit1.FormattingEnabled = True
        Me.cmbInit1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbInit1.Items.AddRange(New Object() {"する", "しない"})
        Me.cmbInit1.Location = New System.Drawing.Point(328, 132)
        Me.cmbInit1.Name = "cmbInit1"
        Me.cmbInit1.Size = New System.Drawing.Size(72, 20)
        Me.cmbInit1.TabIndex = 10
        Me.cmbInit1.Tag = "1"
        Me.cmbInit1.Visible = False
        '
        'cmbInit2
        '
        Me.cmbInit2.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cmbInit2.BackColor = System.Drawing.Color.White
        Me.cmbInit2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInit2.FormattingEnabled = True
        Me.cmbInit2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbInit2.Items.AddRange(New Object() {"する", "しない"})
        Me.cmbInit2.Location = New System.Drawing.Point(328, 164)
        Me.cmbInit2.Name = "cmbInit2"
        Me.cmbInit2.Size = New System.Drawing.Size(72, 20)
        Me.cmbInit2.TabIndex = 11
        Me.cmbInit2.Tag = "1"
        Me.cmbInit2.Visible = False
        '
        'cmbInit3
        '
        Me.cmbInit3.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cmbInit3.BackColor = System.Drawing.Color.White
        Me.cmbInit3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInit3.Enabled = False
        Me.cmbInit3.FormattingEnabled = True
        Me.cmbInit3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbInit3.Items.AddRange(New Object() {"する", "しない"})
        Me.cmbInit3.Location = New System.Drawing.Point(328, 196)
        Me.cmbInit3.Name = "cmbInit3"
        Me.cmbInit3.Size = New System.Drawing.Size(72, 20)
        Me.cmbInit3.TabIndex = 12
        Me.cmbInit3.Tag = "1"
        Me.cmbInit3.Visible = False
        '
        'cmbInit4
        '
        Me.cmbInit4.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cmbInit4.BackColor = System.Drawing.Color.White
        Me.cmbInit4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInit4.FormattingEnabled = True
        Me.cmbInit4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbInit4.Items.AddRange(New Object() {"する", "しない"})
        Me.cmbInit4.Location = New System.Drawing.Point(328, 228)
        Me.cmbInit4.Name = "cmbInit4"
        Me.cmbInit4.Size = New System.Drawing.Size(72, 20)
        Me.cmbInit4.TabIndex = 13
        Me.cmbInit4.Tag = "1"
        '
        'cmbInit5
        '
        Me.cmbInit5.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cmbInit5.BackColor = System.Drawing.Color.White
        Me.cmbInit5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInit5.FormattingEnabled = True
        Me.cmbInit5.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbInit5.Items.AddRange(New Object() {"する", "しない"})
        Me.cmbInit5.Location = New System.Drawing.Point(328, 260)
        Me.cmbInit5.Name = "cmbInit5"
        Me.cmbInit5.Size = New System.Drawing.Size(72, 20)
        Me.cmbInit5.TabIndex = 14
        Me.cmbInit5.Tag = "1"
        '
        'cmbInit6
        '
        Me.cmbInit6.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cmbInit6.BackColor = System.Drawing.Color.White
        Me.cmbInit6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInit6.FormattingEnabled = True
        Me.cmbInit6.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbInit6.Items.AddRange(New Object() {"する", "しない"})
        Me.cmbInit6.Location = New System.Drawing.Point(328, 292)
        Me.cmbInit6.Name = "cmbInit6"
        Me.cmbInit6.Size = New System.Drawing.Size(72, 20)
        Me.cmbInit6.TabIndex = 15
        Me.cmbInit6.Tag = "1"
        '
        'cmbInit7
        '
        Me.cmbInit7.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cmbInit7.BackColor = System.Drawing.Color.White
        Me.cmbInit7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInit7.FormattingEnabled = True
        Me.cmbInit7.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbInit7.Items.AddRange(New Object() {"する", "しない"})
        Me.cmbInit7.Location = New System.Drawing.Point(328, 324)
        Me.cmbInit7.Name = "cmbInit7"
        Me.cmbInit7.Size = New System.Drawing.Size(72, 20)
        Me.cmbInit7.TabIndex = 16
        Me.cmbInit7.Tag = "1"
        '
        'cmbInit8
        '
        Me.cmbInit8.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cmbInit8.BackColor = System.Drawing.Color.White
        Me.cmbInit8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInit8.FormattingEnabled = True
        Me.cmbInit8.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbInit8.Items.AddRange(New Object() {"する", "しない"})
        Me.cmbInit8.Location = New System.Drawing.Point(328, 356)
        Me.cmbInit8.Name = "cmbInit8"
        Me.cmbInit8.Size = New System.Drawing.Size(72, 20)
        Me.cmbInit8.TabIndex = 17
        Me.cmbInit8.Tag = "1"
        '
        'cmbInit9
        '
        Me.cmbInit9.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cmbInit9.BackColor = System.Drawing.Color.White
        Me.cmbInit9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInit9.FormattingEnabled = True
        Me.cmbInit9.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbInit9.Items.AddRange(New Object() {"する", "しない"})
        Me.cmbInit9.Location = New System.Drawing.Point(328, 388)
        Me.cmbInit9.Name = "cmbInit9"
        Me.cmbInit9.Size = New System.Drawing.Size(72, 20)
        Me.cmbInit9.TabIndex = 18
        Me.cmbInit9.Tag = "1"
        '
        'txtValue1
        '
        Me.txtValue1.BackColor = System.Drawing.Color.White
        Me.txtValue1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtValue1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtValue1.Location = New System.Drawing.Point(412, 132)
        Me.txtValue1.MaxLength = 1
        Me.txtValue1.Name = "txtValue1"
        Me.txtValue1.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.nnsNumeric
        Me.txtValue1.NnsDecimal = 0
        Me.txtValue1.NnsDefault = "0"
        Me.txtValue1.NnsErrValue = False
        Me.txtValue1.NnsExitCheck = True
        Me.txtValue1.NnsFormat = "0"
        Me.txtValue1.NnsMaxByte = 32767
        Me.txtValue1.NnsMaxValue = New Decimal(New Integer() {4, 0, 0, 0})
        Me.txtValue1.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtValue1.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.nnsModeUpper Or NnsTextBox.NnsTextBox.USE_MODE.nnsModeHalf
        Me.txtValue1.NnsMsg = "入力の値が正しくありません"
        Me.txtValue1.NnsNextFocus = True
        Me.txtValue1.NnsOnlyChar = "01234"
        Me.txtValue1.NnsSelAll = True
        Me.txtValue1.Nnsﾏｲﾅｽ = False
        Me.txtValue1.Size = New System.Drawing.Size(28, 22)
        Me.txtValue1.TabIndex = 40
        Me.txtValue1.Tag = "4"
        Me.txtValue1.Text = "1"
        Me.txtValue1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtValue1.Visible = False
        '
        'txtValue2
        '
        Me.txtValue2.BackColor = System.Drawing.Color.White
        Me.txtValue2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtValue2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtValue2.Location = New System.Drawing.Point(412, 164)
        Me.txtValue2.MaxLength = 1
        Me.txtValue2.Name = "txtValue2"
        Me.txtValue2.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.nnsNumeric
        Me.txtValue2.NnsDecimal = 0
        Me.txtValue2.NnsDefault = "0"
        Me.txtValue2.NnsErrValue = False
        Me.txtValue2.NnsExitCheck = True
        Me.txtValue2.NnsFormat = "0"
        Me.txtValue2.NnsMaxByte = 32767
        Me.txtValue2.NnsMaxValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtValue2.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtValue2.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.nnsModeUpper Or NnsTextBox.NnsTextBox.USE_MODE.nnsModeHalf
        Me.txtValue2.NnsMsg = "入力の値が正しくありません"
        Me.txtValue2.NnsNextFocus = True
        Me.txtValue2.NnsOnlyChar = "01"
        Me.txtValue2.NnsSelAll = True
        Me.txtValue2.Nnsﾏｲﾅｽ = False
        Me.txtValue2.Size = New System.Drawing.Size(28, 22)
        Me.txtValue2.TabIndex = 41
        Me.txtValue2.Tag = "4"
        Me.txtValue2.Text = "1"
        Me.txtValue2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtValue2.Visible = False
        '
        'txtValue3
        '
        Me.txtValue3.BackColor = System.Drawing.Color.White
        Me.txtValue3.Enabled = False
        Me.txtValue3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtValue3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtValue3.Location = New System.Drawing.Point(412, 196)
        Me.txtValue3.MaxLength = 1
        Me.txtValue3.Name = "txtValue3"
        Me.txtValue3.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.nnsNumeric
        Me.txtValue3.NnsDecimal = 0
        Me.txtValue3.NnsDefault = "0"
        Me.txtValue3.NnsErrValue = False
        Me.txtValue3.NnsExitCheck = True
        Me.txtValue3.NnsFormat = "0"
        Me.txtValue3.NnsMaxByte = 32767
        Me.txtValue3.NnsMaxValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtValue3.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtValue3.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.nnsModeUpper Or NnsTextBox.NnsTextBox.USE_MODE.nnsModeHalf
        Me.txtValue3.NnsMsg = "入力の値が正しくありません"
        Me.txtValue3.NnsNextFocus = True
        Me.txtValue3.NnsOnlyChar = "01"
        Me.txtValue3.NnsSelAll = True
        Me.txtValue3.Nnsﾏｲﾅｽ = False
        Me.txtValue3.Size = New System.Drawing.Size(28, 22)
        Me.txtValue3.TabIndex = 42
        Me.txtValue3.Tag = "4"
        Me.txtValue3.Text = "1"
        Me.txtValue3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtValue3.Visible = False
        '
        'txtValue4
        '
        Me.txtValue4.BackColor = System.Drawing.Color.White
        Me.txtValue4.Enabled = False
        Me.txtValue4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtValue4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtValue4.Location = New System.Drawing.Point(412, 228)
        Me.txtValue4.MaxLength = 5
        Me.txtValue4.Name = "txtValue4"
        Me.txtValue4.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.nnsNumeric
        Me.txtValue4.NnsDecimal = 0
        Me.txtValue4.NnsDefault = ""
        Me.txtValue4.NnsErrValue = False
        Me.txtValue4.NnsExitCheck = True
        Me.txtValue4.NnsFormat = "0"
        Me.txtValue4.NnsMaxByte = 32767
        Me.txtValue4.NnsMaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtValue4.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtValue4.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.nnsModeUpper Or NnsTextBox.NnsTextBox.USE_MODE.nnsModeHalf
        Me.txtValue4.NnsMsg = "入力の値が正しくありません"
        Me.txtValue4.NnsNextFocus = True
        Me.txtValue4.NnsOnlyChar = ""
        Me.txtValue4.NnsSelAll = True
        Me.txtValue4.Nnsﾏｲﾅｽ = False
        Me.txtValue4.Size = New System.Drawing.Size(72, 22)
        Me.txtValue4.TabIndex = 43
        Me.txtValue4.Tag = "4"
        Me.txtValue4.Text = "12345"
        Me.txtValue4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValue5
        '
        Me.txtValue5.BackColor = System.Drawing.Color.White
        Me.txtValue5.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtValue5.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtValue5.Location = New System.Drawing.Point(412, 260)
        Me.txtValue5.MaxLength = 6
        Me.txtValue5.Name = "txtValue5"
        Me.txtValue5.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.nnsNumeric
        Me.txtValue5.NnsDecimal = 0
        Me.txtValue5.NnsDefault = ""
        Me.txtValue5.NnsErrValue = False
        Me.txtValue5.NnsExitCheck = True
        Me.txtValue5.NnsFormat = "0"
        Me.txtValue5.NnsMaxByte = 32767
        Me.txtValue5.NnsMaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtValue5.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtValue5.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.nnsModeUpper Or NnsTextBox.NnsTextBox.USE_MODE.nnsModeHalf
        Me.txtValue5.NnsMsg = "入力の値が正しくありません"
        Me.txtValue5.NnsNextFocus = True
        Me.txtValue5.NnsOnlyChar = ""
        Me.txtValue5.NnsSelAll = True
        Me.txtValue5.Nnsﾏｲﾅｽ = False
        Me.txtValue5.Size = New System.Drawing.Size(72, 22)
        Me.txtValue5.TabIndex = 44
        Me.txtValue5.Tag = "4"
        Me.txtValue5.Text = "123456"
        Me.txtValue5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValue6
        '
        Me.txtValue6.BackColor = System.Drawing.Color.White
        Me.txtValue6.Enabled = False
        Me.txtValue6.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtValue6.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtValue6.Location = New System.Drawing.Point(412, 292)
        Me.txtValue6.MaxLength = 5
        Me.txtValue6.Name = "txtValue6"
        Me.txtValue6.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.nnsNumeric
        Me.txtValue6.NnsDecimal = 0
        Me.txtValue6.NnsDefault = ""
        Me.txtValue6.NnsErrValue = False
        Me.txtValue6.NnsExitCheck = True
        Me.txtValue6.NnsFormat = "0"
        Me.txtValue6.NnsMaxByte = 32767
        Me.txtValue6.NnsMaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtValue6.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtValue6.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.nnsModeUpper Or NnsTextBox.NnsTextBox.USE_MODE.nnsModeHalf
        Me.txtValue6.NnsMsg = "入力の値が正しくありません"
        Me.txtValue6.NnsNextFocus = True
        Me.txtValue6.NnsOnlyChar = ""
        Me.txtValue6.NnsSelAll = True
        Me.txtValue6.Nnsﾏｲﾅｽ = False
        Me.txtValue6.Size = New System.Drawing.Size(72, 22)
        Me.txtValue6.TabIndex = 45
        Me.txtValue6.Tag = "4"
        Me.txtValue6.Text = "12345"
        Me.txtValue6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValue7
        '
        Me.txtValue7.BackColor = System.Drawing.Color.White
        Me.txtValue7.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtValue7.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtValue7.Location = New System.Drawing.Point(412, 324)
        Me.txtValue7.MaxLength = 0
        Me.txtValue7.Name = "txtValue7"
        Me.txtValue7.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.nnsNumeric
        Me.txtValue7.NnsDecimal = 0
        Me.txtValue7.NnsDefault = "0"
        Me.txtValue7.NnsErrValue = False
        Me.txtValue7.NnsExitCheck = True
        Me.txtValue7.NnsFormat = ""
        Me.txtValue7.NnsMaxByte = 32767
        Me.txtValue7.NnsMaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtValue7.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtValue7.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.nnsModeNormal
        Me.txtValue7.NnsMsg = ""
        Me.txtValue7.NnsNextFocus = True
        Me.txtValue7.NnsOnlyChar = ""
        Me.txtValue7.NnsSelAll = True
        Me.txtValue7.Nnsﾏｲﾅｽ = False
        Me.txtValue7.Size = New System.Drawing.Size(192, 22)
        Me.txtValue7.TabIndex = 46
        Me.txtValue7.Tag = "4"
        Me.txtValue7.Text = "-----"
        '
        'txtValue8
        '
        Me.txtValue8.BackColor = System.Drawing.Color.White
        Me.txtValue8.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtValue8.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtValue8.Location = New System.Drawing.Point(412, 356)
        Me.txtValue8.MaxLength = 1
        Me.txtValue8.Name = "txtValue8"
        Me.txtValue8.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.nnsNumeric
        Me.txtValue8.NnsDecimal = 0
        Me.txtValue8.NnsDefault = ""
        Me.txtValue8.NnsErrValue = False
        Me.txtValue8.NnsExitCheck = True
        Me.txtValue8.NnsFormat = "0"
        Me.txtValue8.NnsMaxByte = 32767
        Me.txtValue8.NnsMaxValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtValue8.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtValue8.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.nnsModeUpper Or NnsTextBox.NnsTextBox.USE_MODE.nnsModeHalf
        Me.txtValue8.NnsMsg = "入力の値が正しくありません"
        Me.txtValue8.NnsNextFocus = True
        Me.txtValue8.NnsOnlyChar = "01"
        Me.txtValue8.NnsSelAll = True
        Me.txtValue8.Nnsﾏｲﾅｽ = False
        Me.txtValue8.Size = New System.Drawing.Size(28, 22)
        Me.txtValue8.TabIndex = 47
        Me.txtValue8.Tag = "4"
        Me.txtValue8.Text = "1"
        Me.txtValue8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtValue9
        '
        Me.txtValue9.BackColor = System.Drawing.Color.White
        Me.txtValue9.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtValue9.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtValue9.Location = New System.Drawing.Point(412, 388)
        Me.txtValue9.MaxLength = 1
        Me.txtValue9.Name = "txtValue9"
        Me.txtValue9.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.nnsNumeric
        Me.txtValue9.NnsDecimal = 0
        Me.txtValue9.NnsDefault = ""
        Me.txtValue9.NnsErrValue = False
        Me.txtValue9.NnsExitCheck = True
        Me.txtValue9.NnsFormat = "0"
        Me.txtValue9.NnsMaxByte = 32767
        Me.txtValue9.NnsMaxValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtValue9.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtValue9.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.nnsModeUpper Or NnsTextBox.NnsTextBox.USE_MODE.nnsModeHalf
        Me.txtValue9.NnsMsg = "入力の値が正しくありません"
        Me.txtValue9.NnsNextFocus = True
        Me.txtValue9.NnsOnlyChar = "01"
        Me.txtValue9.NnsSelAll = True
        Me.txtValue9.Nnsﾏｲﾅｽ = False
        Me.txtValue9.Size = New System.Drawing.Size(28, 22)
        Me.txtValue9.TabIndex = 48
        Me.txtValue9.Tag = "4"
        Me.txtValue9.Text = "1"
        Me.txtValue9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbn10)
        Me.GroupBox1.Controls.Add(Me.rbn9)
        Me.GroupBox1.Controls.Add(Me.rbn8)
        Me.GroupBox1.Controls.Add(Me.rbn7)
        Me.GroupBox1.Controls.Add(Me.rbn6)
        Me.GroupBox1.Controls.Add(Me.rbn5)
        Me.GroupBox1.Controls.Add(Me.rbn4)
        Me.GroupBox1.Controls.Add(Me.rbn3)
        Me.GroupBox1.Controls.Add(Me.rbn2)
        Me.GroupBox1.Controls.Add(Me.rbn1)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Location = New System.Drawing.Point(172, 120)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(52, 356)
        Me.GroupBox1.TabIndex = 50
        Me.GroupBox1.TabStop = False
        '
        'rbn10
        '
        Me.rbn10.AutoSize = True
        Me.rbn10.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbn10.Location = New System.Drawing.Point(20, 300)
        Me.rbn10.Name = "rbn10"
        Me.rbn10.Size = New System.Drawing.Size(14, 13)
        Me.rbn10.TabIndex = 9
        Me.rbn10.TabStop = True
        Me.rbn10.UseVisualStyleBackColor = True
        '
        'rbn9
        '
        Me.rbn9.AutoSize = True
        Me.rbn9.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbn9.Location = New System.Drawing.Point(20, 268)
        Me.rbn9.Name = "rbn9"
        Me.rbn9.Size = New System.Drawing.Size(14, 13)
        Me.rbn9.TabIndex = 8
        Me.rbn9.TabStop = True
        Me.rbn9.UseVisualStyleBackColor = True
        '
        'rbn8
        '
        Me.rbn8.AutoSize = True
        Me.rbn8.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbn8.Location = New System.Drawing.Point(20, 236)
        Me.rbn8.Name = "rbn8"
        Me.rbn8.Size = New System.Drawing.Size(14, 13)
        Me.rbn8.TabIndex = 7
        Me.rbn8.TabStop = True
        Me.rbn8.UseVisualStyleBackColor = True
        '
        'rbn7
        '
        Me.rbn7.AutoSize = True
        Me.rbn7.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbn7.Location = New System.Drawing.Point(20, 204)
        Me.rbn7.Name = "rbn7"
        Me.rbn7.Size = New System.Drawing.Size(14, 13)
        Me.rbn7.TabIndex = 6
        Me.rbn7.TabStop = True
        Me.rbn7.UseVisualStyleBackColor = True
        '
        'rbn6
        '
        Me.rbn6.AutoSize = True
        Me.rbn6.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbn6.Location = New System.Drawing.Point(20, 172)
        Me.rbn6.Name = "rbn6"
        Me.rbn6.Size = New System.Drawing.Size(14, 13)
        Me.rbn6.TabIndex = 5
        Me.rbn6.TabStop = True
        Me.rbn6.UseVisualStyleBackColor = True
        '
        'rbn5
        '
        Me.rbn5.AutoSize = True
        Me.rbn5.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbn5.Location = New System.Drawing.Point(20, 140)
        Me.rbn5.Name = "rbn5"
        Me.rbn5.Size = New System.Drawing.Size(14, 13)
        Me.rbn5.TabIndex = 4
        Me.rbn5.TabStop = True
        Me.rbn5.UseVisualStyleBackColor = True
        '
        'rbn4
        '
        Me.rbn4.AutoSize = True
        Me.rbn4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbn4.Location = New System.Drawing.Point(20, 108)
        Me.rbn4.Name = "rbn4"
        Me.rbn4.Size = New System.Drawing.Size(14, 13)
        Me.rbn4.TabIndex = 3
        Me.rbn4.TabStop = True
        Me.rbn4.UseVisualStyleBackColor = True
        '
        'rbn3
        '
        Me.rbn3.AutoSize = True
        Me.rbn3.Enabled = False
        Me.rbn3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbn3.Location = New System.Drawing.Point(20, 76)
        Me.rbn3.Name = "rbn3"
        Me.rbn3.Size = New System.Drawing.Size(14, 13)
        Me.rbn3.TabIndex = 2
        Me.rbn3.TabStop = True
        Me.rbn3.UseVisualStyleBackColor = True
        Me.rbn3.Visible = False
        '
        'rbn2
        '
        Me.rbn2.AutoSize = True
        Me.rbn2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbn2.Location = New System.Drawing.Point(20, 44)
        Me.rbn2.Name = "rbn2"
        Me.rbn2.Size = New System.Drawing.Size(14, 13)
        Me.rbn2.TabIndex = 1
        Me.rbn2.TabStop = True
        Me.rbn2.UseVisualStyleBackColor = True
        Me.rbn2.Visible = False
        '
        'rbn1
        '
        Me.rbn1.AutoSize = True
        Me.rbn1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbn1.Location = New System.Drawing.Point(20, 12)
        Me.rbn1.Name = "rbn1"
        Me.rbn1.Size = New System.Drawing.Size(14, 13)
        Me.rbn1.TabIndex = 0
        Me.rbn1.TabStop = True
        Me.rbn1.UseVisualStyleBackColor = True
        Me.rbn1.Visible = False
        '
        'txtValue10
        '
        Me.txtValue10.BackColor = System.Drawing.Color.White
        Me.txtValue10.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtValue10.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtValue10.Location = New System.Drawing.Point(412, 420)
        Me.txtValue10.MaxLength = 5
        Me.txtValue10.Name = "txtValue10"
        Me.txtValue10.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.nnsNumeric
        Me.txtValue10.NnsDecimal = 0
        Me.txtValue10.NnsDefault = ""
        Me.txtValue10.NnsErrValue = False
        Me.txtValue10.NnsExitCheck = True
        Me.txtValue10.NnsFormat = "0"
        Me.txtValue10.NnsMaxByte = 32767
        Me.txtValue10.NnsMaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtValue10.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtValue10.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.nnsModeUpper Or NnsTextBox.NnsTextBox.USE_MODE.nnsModeHalf
        Me.txtValue10.NnsMsg = "入力の値が正しくありません"
        Me.txtValue10.NnsNextFocus = True
        Me.txtValue10.NnsOnlyChar = ""
        Me.txtValue10.NnsSelAll = True
        Me.txtValue10.Nnsﾏｲﾅｽ = False
        Me.txtValue10.Size = New System.Drawing.Size(72, 22)
        Me.txtValue10.TabIndex = 49
        Me.txtValue10.Tag = "4"
        Me.txtValue10.Text = "12345"
        Me.txtValue10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbInit10
        '
        Me.cmbInit10.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cmbInit10.BackColor = System.Drawing.Color.White
        Me.cmbInit10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInit10.FormattingEnabled = True
        Me.cmbInit10.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbInit10.Items.AddRange(New Object() {"する", "しない"})
        Me.cmbInit10.Location = New System.Drawing.Point(328, 420)
        Me.cmbInit10.Name = "cmbInit10"
        Me.cmbInit10.Size = New System.Drawing.Size(72, 20)
        Me.cmbInit10.TabIndex = 19
        Me.cmbInit10.Tag = "1"
        '
        'cmbUse10
        '
        Me.cmbUse10.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cmbUse10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUse10.Enabled = False
        Me.cmbUse10.FormattingEnabled = True
        Me.cmbUse10.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbUse10.Items.AddRange(New Object() {"する", "しない"})
        Me.cmbUse10.Location = New System.Drawing.Point(248, 420)
        Me.cmbUse10.Name = "cmbUse10"
        Me.cmbUse10.Size = New System.Drawing.Size(72, 20)
        Me.cmbUse10.TabIndex = 9
        Me.cmbUse10.Tag = "1"
        '
        'lblLine
        '
        Me.lblLine.BackColor = System.Drawing.Color.Black
        Me.lblLine.Location = New System.Drawing.Point(58, 120)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(660, 2)
        Me.lblLine.TabIndex = 70
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label14.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label14.Location = New System.Drawing.Point(452, 164)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(264, 21)
        Me.Label14.TabIndex = 68
        Me.Label14.Text = " 0:ﾁｪｯｸなし　1:ﾁｪｯｸあり"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label14.Visible = False
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Enabled = False
        Me.Label17.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label17.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label17.Location = New System.Drawing.Point(452, 196)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(264, 21)
        Me.Label17.TabIndex = 69
        Me.Label17.Text = " 0:ﾁｪｯｸなし　1:ﾁｪｯｸあり"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label17.Visible = False
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label18.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label18.Location = New System.Drawing.Point(452, 132)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(264, 21)
        Me.Label18.TabIndex = 67
        Me.Label18.Text = " 0:仕入～4:現金返品"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label18.Visible = False
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Blue
        Me.Label19.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label19.Location = New System.Drawing.Point(452, 356)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(264, 21)
        Me.Label19.TabIndex = 86
        Me.Label19.Text = " 0:初期値なし  1: 本日を初期値とします"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label12.Location = New System.Drawing.Point(452, 388)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(264, 21)
        Me.Label12.TabIndex = 87
        Me.Label12.Text = " 0:初期値なし  1: 本日を初期値とします"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtValue11
        '
        Me.txtValue11.BackColor = System.Drawing.Color.White
        Me.txtValue11.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtValue11.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtValue11.Location = New System.Drawing.Point(412, 452)
        Me.txtValue11.MaxLength = 5
        Me.txtValue11.Name = "txtValue11"
        Me.txtValue11.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.nnsNumeric
        Me.txtValue11.NnsDecimal = 0
        Me.txtValue11.NnsDefault = ""
        Me.txtValue11.NnsErrValue = False
        Me.txtValue11.NnsExitCheck = True
        Me.txtValue11.NnsFormat = "0"
        Me.txtValue11.NnsMaxByte = 32767
        Me.txtValue11.NnsMaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.txtValue11.NnsMinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtValue11.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.nnsModeUpper Or NnsTextBox.NnsTextBox.USE_MODE.nnsModeHalf
        Me.txtValue11.NnsMsg = "入力の値が正しくありません"
        Me.txtValue11.NnsNextFocus = True
        Me.txtValue11.NnsOnlyChar = ""
        Me.txtValue11.NnsSelAll = True
        Me.txtValue11.Nnsﾏｲﾅｽ = False
        Me.txtValue11.Size = New System.Drawing.Size(72, 22)
        Me.txtValue11.TabIndex = 91
        Me.txtValue11.Tag = "4"
        Me.txtValue11.Text = "12345"
        Me.txtValue11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbInit11
        '
        Me.cmbInit11.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cmbInit11.BackColor = System.Drawing.Color.White
        Me.cmbInit11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInit11.FormattingEnabled = True
        Me.cmbInit11.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbInit11.Items.AddRange(New Object() {"する", "しない"})
        Me.cmbInit11.Location = New System.Drawing.Point(328, 452)
        Me.cmbInit11.Name = "cmbInit11"
        Me.cmbInit11.Size = New System.Drawing.Size(72, 20)
        Me.cmbInit11.TabIndex = 90
        Me.cmbInit11.Tag = "1"
        '
        'cmbUse11
        '
        Me.cmbUse11.AutoCompleteCustomSource.AddRange(New String() {"01(仕入)", "02(返品)", "03(値引)", "04(現金仕入)", "05(現金返品)"})
        Me.cmbUse11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUse11.Enabled = False
        Me.cmbUse11.FormattingEnabled = True
        Me.cmbUse11.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbUse11.Items.AddRange(New Object() {"する", "しない"})
        Me.cmbUse11.Location = New System.Drawing.Point(248, 452)
        Me.cmbUse11.Name = "cmbUse11"
        Me.cmbUse11.Size = New System.Drawing.Size(72, 20)
        Me.cmbUse11.TabIndex = 88
        Me.cmbUse11.Tag = "1"
        '
        'lbl発注伝番
        '
        Me.lbl発注伝番.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl発注伝番.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl発注伝番.Location = New System.Drawing.Point(32, 448)
        Me.lbl発注伝番.Name = "lbl発注伝番"
        Me.lbl発注伝番.Size = New System.Drawing.Size(128, 21)
        Me.lbl発注伝番.TabIndex = 92
        Me.lbl発注伝番.Text = "伝票番号:"
        Me.lbl発注伝番.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rbn11
        '
        Me.rbn11.AutoSize = True
        Me.rbn11.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbn11.Location = New System.Drawing.Point(20, 332)
        Me.rbn11.Name = "rbn11"
        Me.rbn11.Size = New System.Drawing.Size(14, 13)
        Me.rbn11.TabIndex = 89
        Me.rbn11.TabStop = True
        Me.rbn11.UseVisualStyleBackColor = True
        '
        'frmSK0301_設定
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(796, 573)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtValue11)
        Me.Controls.Add(Me.cmbInit11)
        Me.Controls.Add(Me.cmbUse11)
        Me.Controls.Add(Me.lbl発注伝番)
        Me.GroupBox1.Controls.Add(Me.rbn11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.lblLine)
        Me.Controls.Add(Me.txtValue10)
        Me.Controls.Add(Me.cmbInit10)
        Me.Controls.Add(Me.cmbUse10)
        Me.Controls.Add(Me.txtValue9)
        Me.Controls.Add(Me.txtValue8)
        Me.Controls.Add(Me.txtValue7)
        Me.Controls.Add(Me.txtValue6)
        Me.Controls.Add(Me.txtValue5)
        Me.Controls.Add(Me.txtValue4)
        Me.Controls.Add(Me.txtValue3)
        Me.Controls.Add(Me.txtValue2)
        Me.Controls.Add(Me.txtValue1)
        Me.Controls.Add(Me.cmbInit9)
        Me.Controls.Add(Me.cmbInit8)
        Me.Controls.Add(Me.cmbInit7)
        Me.Controls.Add(Me.cmbInit6)
        Me.Controls.Add(Me.cmbInit5)
        Me.Controls.Add(Me.cmbInit4)
        Me.Controls.Add(Me.cmbInit3)
        Me.Controls.Add(Me.cmbInit2)
        Me.Controls.Add(Me.cmbInit1)
        Me.Controls.Add(Me.cmbUse9)
        Me.Controls.Add(Me.cmbUse8)
        Me.Controls.Add(Me.cmbUse7)
        Me.Controls.Add(Me.cmbUse6)
        Me.Controls.Add(Me.cmbUse5)
        Me.Controls.Add(Me.cmbUse4)
        Me.Controls.Add(Me.cmbUse3)
        Me.Controls.Add(Me.cmbUse2)
        Me.Controls.Add(Me.cmbUse1)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lbl伝票番号)
        Me.Controls.Add(Me.lbl伝票日付)
        Me.Controls.Add(Me.lbl処理日付)
        Me.Controls.Add(Me.lbl備考)
        Me.Controls.Add(Me.lbl担当者)
        Me.Controls.Add(Me.lbl仕入先)
        Me.Controls.Add(Me.lbl店舗)
        Me.Controls.Add(Me.lbl委託)
        Me.Controls.Add(Me.lbl印刷)
        Me.Controls.Add(Me.lbl区分)
        Me.Controls.Add(Me.CntHP)
        Me.Controls.Add(Me.CntFP)
        Me.Controls.Add(Me.GroupBox1)
        Me.KeyPreview = True
        Me.Name = "frmSK0301_設定"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "運用設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CntFP As cntFkeyPanel86.cntFkeyPanel86
    Friend WithEvents CntHP As cntHaedPanel86.cntHeadPanel86
    Friend WithEvents lbl区分 As System.Windows.Forms.Label
    Friend WithEvents lbl印刷 As System.Windows.Forms.Label
    Friend WithEvents lbl委託 As System.Windows.Forms.Label
    Friend WithEvents lbl店舗 As System.Windows.Forms.Label
    Friend WithEvents lbl仕入先 As System.Windows.Forms.Label
    Friend WithEvents lbl担当者 As System.Windows.Forms.Label
    Friend WithEvents lbl備考 As System.Windows.Forms.Label
    Friend WithEvents lbl処理日付 As System.Windows.Forms.Label
    Friend WithEvents lbl伝票日付 As System.Windows.Forms.Label
    Friend WithEvents lbl伝票番号 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbUse1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUse2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUse3 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUse4 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUse5 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUse6 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUse7 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUse8 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUse9 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbInit1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbInit2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbInit3 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbInit4 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbInit5 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbInit6 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbInit7 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbInit8 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbInit9 As System.Windows.Forms.ComboBox
    Friend WithEvents txtValue1 As NnsTextBox.NnsTextBox
    Friend WithEvents txtValue2 As NnsTextBox.NnsTextBox
    Friend WithEvents txtValue3 As NnsTextBox.NnsTextBox
    Friend WithEvents txtValue4 As NnsTextBox.NnsTextBox
    Friend WithEvents txtValue5 As NnsTextBox.NnsTextBox
    Friend WithEvents txtValue6 As NnsTextBox.NnsTextBox
    Friend WithEvents txtValue7 As NnsTextBox.NnsTextBox
    Friend WithEvents txtValue8 As NnsTextBox.NnsTextBox
    Friend WithEvents txtValue9 As NnsTextBox.NnsTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbn1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbn5 As System.Windows.Forms.RadioButton
    Friend WithEvents rbn4 As System.Windows.Forms.RadioButton
    Friend WithEvents rbn3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbn2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbn9 As System.Windows.Forms.RadioButton
    Friend WithEvents rbn8 As System.Windows.Forms.RadioButton
    Friend WithEvents rbn7 As System.Windows.Forms.RadioButton
    Friend WithEvents rbn6 As System.Windows.Forms.RadioButton
    Friend WithEvents txtValue10 As NnsTextBox.NnsTextBox
    Friend WithEvents cmbInit10 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUse10 As System.Windows.Forms.ComboBox
    Friend WithEvents rbn10 As System.Windows.Forms.RadioButton
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtValue11 As NnsTextBox.NnsTextBox
    Friend WithEvents cmbInit11 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUse11 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl発注伝番 As System.Windows.Forms.Label
    Friend WithEvents rbn11 As System.Windows.Forms.RadioButton
End Class
