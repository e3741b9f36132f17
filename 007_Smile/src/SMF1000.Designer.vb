<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMF1000
    Inherits System.Windows.Forms.Form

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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SMF1000))
        Me.TabMain = New System.Windows.Forms.TabControl()
        Me.tab1000 = New System.Windows.Forms.TabPage()
        Me.btn1700 = New System.Windows.Forms.Button()
        Me.btn1500 = New System.Windows.Forms.Button()
        Me.btn1300 = New System.Windows.Forms.Button()
        Me.btn1600 = New System.Windows.Forms.Button()
        Me.btn1400 = New System.Windows.Forms.Button()
        Me.btn1200 = New System.Windows.Forms.Button()
        Me.btn1100 = New System.Windows.Forms.Button()
        Me.btn1800 = New System.Windows.Forms.Button()
        Me.tab2000 = New System.Windows.Forms.TabPage()
        Me.btn2700 = New System.Windows.Forms.Button()
        Me.btn2500 = New System.Windows.Forms.Button()
        Me.btn2300 = New System.Windows.Forms.Button()
        Me.btn2200 = New System.Windows.Forms.Button()
        Me.btn2600 = New System.Windows.Forms.Button()
        Me.btn2400 = New System.Windows.Forms.Button()
        Me.btn2100 = New System.Windows.Forms.Button()
        Me.btn2800 = New System.Windows.Forms.Button()
        Me.tab3000 = New System.Windows.Forms.TabPage()
        Me.btn3700 = New System.Windows.Forms.Button()
        Me.btn3600 = New System.Windows.Forms.Button()
        Me.btn3400 = New System.Windows.Forms.Button()
        Me.btn3800 = New System.Windows.Forms.Button()
        Me.btn3500 = New System.Windows.Forms.Button()
        Me.btn3300 = New System.Windows.Forms.Button()
        Me.btn3200 = New System.Windows.Forms.Button()
        Me.btn3100 = New System.Windows.Forms.Button()
        Me.imgListTab = New System.Windows.Forms.ImageList(Me.components)
        Me.lblVerCap = New System.Windows.Forms.Label()
        Me.lblVer = New System.Windows.Forms.Label()
        Me.lblLoginCap = New System.Windows.Forms.Label()
        Me.lblLogin = New System.Windows.Forms.Label()
        Me.lblPlaceCap = New System.Windows.Forms.Label()
        Me.lblPlace = New System.Windows.Forms.Label()
        Me.lblTermID = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.picTitle = New System.Windows.Forms.PictureBox()
        Me.TabMain.SuspendLayout()
        Me.tab1000.SuspendLayout()
        Me.tab2000.SuspendLayout()
        Me.tab3000.SuspendLayout()
        CType(Me.picTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabMain
        '
        Me.TabMain.Controls.Add(Me.tab1000)
        Me.TabMain.Controls.Add(Me.tab2000)
        Me.TabMain.Controls.Add(Me.tab3000)
        Me.TabMain.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabMain.ImageList = Me.imgListTab
        Me.TabMain.ItemSize = New System.Drawing.Size(220, 48)
        Me.TabMain.Location = New System.Drawing.Point(0, 120)
        Me.TabMain.Name = "TabMain"
        Me.TabMain.SelectedIndex = 0
        Me.TabMain.Size = New System.Drawing.Size(663, 400)
        Me.TabMain.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabMain.TabIndex = 1
        '
        'tab1000
        '
        Me.tab1000.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tab1000.Controls.Add(Me.btn1700)
        Me.tab1000.Controls.Add(Me.btn1500)
        Me.tab1000.Controls.Add(Me.btn1300)
        Me.tab1000.Controls.Add(Me.btn1600)
        Me.tab1000.Controls.Add(Me.btn1400)
        Me.tab1000.Controls.Add(Me.btn1200)
        Me.tab1000.Controls.Add(Me.btn1100)
        Me.tab1000.Controls.Add(Me.btn1800)
        Me.tab1000.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tab1000.ImageIndex = 0
        Me.tab1000.Location = New System.Drawing.Point(4, 52)
        Me.tab1000.Name = "tab1000"
        Me.tab1000.Padding = New System.Windows.Forms.Padding(3)
        Me.tab1000.Size = New System.Drawing.Size(655, 344)
        Me.tab1000.TabIndex = 0
        Me.tab1000.Text = "　業務メニュー"
        '
        'btn1700
        '
        Me.btn1700.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn1700.Image = CType(resources.GetObject("btn1700.Image"), System.Drawing.Image)
        Me.btn1700.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn1700.Location = New System.Drawing.Point(353, 183)
        Me.btn1700.Name = "btn1700"
        Me.btn1700.Padding = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.btn1700.Size = New System.Drawing.Size(253, 50)
        Me.btn1700.TabIndex = 6
        Me.btn1700.Text = "入出荷実績出力"
        Me.btn1700.UseVisualStyleBackColor = True
        '
        'btn1500
        '
        Me.btn1500.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn1500.Image = CType(resources.GetObject("btn1500.Image"), System.Drawing.Image)
        Me.btn1500.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn1500.Location = New System.Drawing.Point(353, 39)
        Me.btn1500.Name = "btn1500"
        Me.btn1500.Padding = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.btn1500.Size = New System.Drawing.Size(253, 50)
        Me.btn1500.TabIndex = 4
        Me.btn1500.Text = "　　在庫照会（品目別）"
        Me.btn1500.UseVisualStyleBackColor = True
        '
        'btn1300
        '
        Me.btn1300.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn1300.Image = CType(resources.GetObject("btn1300.Image"), System.Drawing.Image)
        Me.btn1300.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn1300.Location = New System.Drawing.Point(49, 183)
        Me.btn1300.Name = "btn1300"
        Me.btn1300.Padding = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.btn1300.Size = New System.Drawing.Size(253, 50)
        Me.btn1300.TabIndex = 2
        Me.btn1300.Text = "払出状況照会"
        Me.btn1300.UseVisualStyleBackColor = True
        Me.btn1300.Visible = False
        '
        'btn1600
        '
        Me.btn1600.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn1600.Image = CType(resources.GetObject("btn1600.Image"), System.Drawing.Image)
        Me.btn1600.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn1600.Location = New System.Drawing.Point(353, 111)
        Me.btn1600.Name = "btn1600"
        Me.btn1600.Padding = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.btn1600.Size = New System.Drawing.Size(253, 50)
        Me.btn1600.TabIndex = 5
        Me.btn1600.Text = "　　在庫照会（ロケ別）"
        Me.btn1600.UseVisualStyleBackColor = True
        '
        'btn1400
        '
        Me.btn1400.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn1400.Image = CType(resources.GetObject("btn1400.Image"), System.Drawing.Image)
        Me.btn1400.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn1400.Location = New System.Drawing.Point(49, 255)
        Me.btn1400.Name = "btn1400"
        Me.btn1400.Padding = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.btn1400.Size = New System.Drawing.Size(253, 50)
        Me.btn1400.TabIndex = 3
        Me.btn1400.Text = "　　入出荷データ取込"
        Me.btn1400.UseVisualStyleBackColor = True
        '
        'btn1200
        '
        Me.btn1200.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn1200.Image = CType(resources.GetObject("btn1200.Image"), System.Drawing.Image)
        Me.btn1200.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn1200.Location = New System.Drawing.Point(49, 111)
        Me.btn1200.Name = "btn1200"
        Me.btn1200.Padding = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.btn1200.Size = New System.Drawing.Size(253, 50)
        Me.btn1200.TabIndex = 1
        Me.btn1200.Text = "出荷状況照会"
        Me.btn1200.UseVisualStyleBackColor = True
        '
        'btn1100
        '
        Me.btn1100.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn1100.Image = CType(resources.GetObject("btn1100.Image"), System.Drawing.Image)
        Me.btn1100.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn1100.Location = New System.Drawing.Point(49, 39)
        Me.btn1100.Name = "btn1100"
        Me.btn1100.Padding = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.btn1100.Size = New System.Drawing.Size(253, 50)
        Me.btn1100.TabIndex = 0
        Me.btn1100.Text = "入荷状況照会"
        Me.btn1100.UseVisualStyleBackColor = True
        '
        'btn1800
        '
        Me.btn1800.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn1800.Image = CType(resources.GetObject("btn1800.Image"), System.Drawing.Image)
        Me.btn1800.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn1800.Location = New System.Drawing.Point(353, 255)
        Me.btn1800.Name = "btn1800"
        Me.btn1800.Padding = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.btn1800.Size = New System.Drawing.Size(253, 50)
        Me.btn1800.TabIndex = 7
        Me.btn1800.Text = "システム終了"
        Me.btn1800.UseVisualStyleBackColor = True
        '
        'tab2000
        '
        Me.tab2000.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tab2000.Controls.Add(Me.btn2700)
        Me.tab2000.Controls.Add(Me.btn2500)
        Me.tab2000.Controls.Add(Me.btn2300)
        Me.tab2000.Controls.Add(Me.btn2200)
        Me.tab2000.Controls.Add(Me.btn2600)
        Me.tab2000.Controls.Add(Me.btn2400)
        Me.tab2000.Controls.Add(Me.btn2100)
        Me.tab2000.Controls.Add(Me.btn2800)
        Me.tab2000.ImageIndex = 1
        Me.tab2000.Location = New System.Drawing.Point(4, 52)
        Me.tab2000.Name = "tab2000"
        Me.tab2000.Padding = New System.Windows.Forms.Padding(3)
        Me.tab2000.Size = New System.Drawing.Size(655, 344)
        Me.tab2000.TabIndex = 1
        Me.tab2000.Text = "　管理メニュー"
        '
        'btn2700
        '
        Me.btn2700.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn2700.Image = CType(resources.GetObject("btn2700.Image"), System.Drawing.Image)
        Me.btn2700.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn2700.Location = New System.Drawing.Point(353, 183)
        Me.btn2700.Name = "btn2700"
        Me.btn2700.Padding = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.btn2700.Size = New System.Drawing.Size(253, 50)
        Me.btn2700.TabIndex = 6
        Me.btn2700.Text = "棚卸状況照会"
        Me.btn2700.UseVisualStyleBackColor = True
        '
        'btn2500
        '
        Me.btn2500.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn2500.Image = CType(resources.GetObject("btn2500.Image"), System.Drawing.Image)
        Me.btn2500.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn2500.Location = New System.Drawing.Point(353, 39)
        Me.btn2500.Name = "btn2500"
        Me.btn2500.Padding = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.btn2500.Size = New System.Drawing.Size(253, 50)
        Me.btn2500.TabIndex = 4
        Me.btn2500.Text = "棚卸月度設定"
        Me.btn2500.UseVisualStyleBackColor = True
        '
        'btn2300
        '
        Me.btn2300.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn2300.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn2300.Location = New System.Drawing.Point(49, 183)
        Me.btn2300.Name = "btn2300"
        Me.btn2300.Padding = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.btn2300.Size = New System.Drawing.Size(253, 50)
        Me.btn2300.TabIndex = 2
        Me.btn2300.UseVisualStyleBackColor = True
        '
        'btn2200
        '
        Me.btn2200.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn2200.Image = CType(resources.GetObject("btn2200.Image"), System.Drawing.Image)
        Me.btn2200.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn2200.Location = New System.Drawing.Point(49, 111)
        Me.btn2200.Name = "btn2200"
        Me.btn2200.Padding = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.btn2200.Size = New System.Drawing.Size(253, 50)
        Me.btn2200.TabIndex = 1
        Me.btn2200.Text = "　 月別確定在庫履歴"
        Me.btn2200.UseVisualStyleBackColor = True
        '
        'btn2600
        '
        Me.btn2600.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn2600.Image = CType(resources.GetObject("btn2600.Image"), System.Drawing.Image)
        Me.btn2600.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn2600.Location = New System.Drawing.Point(353, 111)
        Me.btn2600.Name = "btn2600"
        Me.btn2600.Padding = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.btn2600.Size = New System.Drawing.Size(253, 50)
        Me.btn2600.TabIndex = 5
        Me.btn2600.Text = "棚卸対象設定"
        Me.btn2600.UseVisualStyleBackColor = True
        '
        'btn2400
        '
        Me.btn2400.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn2400.Image = CType(resources.GetObject("btn2400.Image"), System.Drawing.Image)
        Me.btn2400.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn2400.Location = New System.Drawing.Point(49, 255)
        Me.btn2400.Name = "btn2400"
        Me.btn2400.Padding = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.btn2400.Size = New System.Drawing.Size(253, 50)
        Me.btn2400.TabIndex = 3
        Me.btn2400.Text = "ログ表示"
        Me.btn2400.UseVisualStyleBackColor = True
        '
        'btn2100
        '
        Me.btn2100.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn2100.Image = CType(resources.GetObject("btn2100.Image"), System.Drawing.Image)
        Me.btn2100.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn2100.Location = New System.Drawing.Point(49, 39)
        Me.btn2100.Name = "btn2100"
        Me.btn2100.Padding = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.btn2100.Size = New System.Drawing.Size(253, 50)
        Me.btn2100.TabIndex = 0
        Me.btn2100.Text = "受払履歴照会"
        Me.btn2100.UseVisualStyleBackColor = True
        '
        'btn2800
        '
        Me.btn2800.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn2800.Image = CType(resources.GetObject("btn2800.Image"), System.Drawing.Image)
        Me.btn2800.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn2800.Location = New System.Drawing.Point(353, 255)
        Me.btn2800.Name = "btn2800"
        Me.btn2800.Padding = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.btn2800.Size = New System.Drawing.Size(253, 50)
        Me.btn2800.TabIndex = 7
        Me.btn2800.Text = "システム設定"
        Me.btn2800.UseVisualStyleBackColor = True
        '
        'tab3000
        '
        Me.tab3000.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tab3000.Controls.Add(Me.btn3700)
        Me.tab3000.Controls.Add(Me.btn3600)
        Me.tab3000.Controls.Add(Me.btn3400)
        Me.tab3000.Controls.Add(Me.btn3800)
        Me.tab3000.Controls.Add(Me.btn3500)
        Me.tab3000.Controls.Add(Me.btn3300)
        Me.tab3000.Controls.Add(Me.btn3200)
        Me.tab3000.Controls.Add(Me.btn3100)
        Me.tab3000.ImageIndex = 2
        Me.tab3000.Location = New System.Drawing.Point(4, 52)
        Me.tab3000.Name = "tab3000"
        Me.tab3000.Size = New System.Drawing.Size(655, 344)
        Me.tab3000.TabIndex = 2
        Me.tab3000.Text = "　マスタメンテ"
        '
        'btn3700
        '
        Me.btn3700.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn3700.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn3700.Location = New System.Drawing.Point(353, 183)
        Me.btn3700.Name = "btn3700"
        Me.btn3700.Padding = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.btn3700.Size = New System.Drawing.Size(253, 50)
        Me.btn3700.TabIndex = 6
        Me.btn3700.UseVisualStyleBackColor = True
        '
        'btn3600
        '
        Me.btn3600.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn3600.Image = CType(resources.GetObject("btn3600.Image"), System.Drawing.Image)
        Me.btn3600.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn3600.Location = New System.Drawing.Point(353, 111)
        Me.btn3600.Name = "btn3600"
        Me.btn3600.Padding = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.btn3600.Size = New System.Drawing.Size(253, 50)
        Me.btn3600.TabIndex = 5
        Me.btn3600.Text = "配膳マスタ"
        Me.btn3600.UseVisualStyleBackColor = True
        '
        'btn3400
        '
        Me.btn3400.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn3400.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn3400.Location = New System.Drawing.Point(49, 255)
        Me.btn3400.Name = "btn3400"
        Me.btn3400.Padding = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.btn3400.Size = New System.Drawing.Size(253, 50)
        Me.btn3400.TabIndex = 3
        Me.btn3400.UseVisualStyleBackColor = True
        '
        'btn3800
        '
        Me.btn3800.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn3800.Image = CType(resources.GetObject("btn3800.Image"), System.Drawing.Image)
        Me.btn3800.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn3800.Location = New System.Drawing.Point(353, 255)
        Me.btn3800.Name = "btn3800"
        Me.btn3800.Padding = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.btn3800.Size = New System.Drawing.Size(253, 50)
        Me.btn3800.TabIndex = 7
        Me.btn3800.Text = "　　在庫データ一括取込"
        Me.btn3800.UseVisualStyleBackColor = True
        '
        'btn3500
        '
        Me.btn3500.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn3500.Image = CType(resources.GetObject("btn3500.Image"), System.Drawing.Image)
        Me.btn3500.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn3500.Location = New System.Drawing.Point(353, 39)
        Me.btn3500.Name = "btn3500"
        Me.btn3500.Padding = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.btn3500.Size = New System.Drawing.Size(253, 50)
        Me.btn3500.TabIndex = 4
        Me.btn3500.Text = "拠点マスタ"
        Me.btn3500.UseVisualStyleBackColor = True
        '
        'btn3300
        '
        Me.btn3300.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn3300.Image = CType(resources.GetObject("btn3300.Image"), System.Drawing.Image)
        Me.btn3300.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn3300.Location = New System.Drawing.Point(49, 183)
        Me.btn3300.Name = "btn3300"
        Me.btn3300.Padding = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.btn3300.Size = New System.Drawing.Size(253, 50)
        Me.btn3300.TabIndex = 2
        Me.btn3300.Text = "ユーザーマスタ"
        Me.btn3300.UseVisualStyleBackColor = True
        '
        'btn3200
        '
        Me.btn3200.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn3200.Image = CType(resources.GetObject("btn3200.Image"), System.Drawing.Image)
        Me.btn3200.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn3200.Location = New System.Drawing.Point(49, 111)
        Me.btn3200.Name = "btn3200"
        Me.btn3200.Padding = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.btn3200.Size = New System.Drawing.Size(253, 50)
        Me.btn3200.TabIndex = 1
        Me.btn3200.Text = "棚番地マスタ"
        Me.btn3200.UseVisualStyleBackColor = True
        '
        'btn3100
        '
        Me.btn3100.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn3100.Image = CType(resources.GetObject("btn3100.Image"), System.Drawing.Image)
        Me.btn3100.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn3100.Location = New System.Drawing.Point(49, 39)
        Me.btn3100.Name = "btn3100"
        Me.btn3100.Padding = New System.Windows.Forms.Padding(16, 0, 16, 0)
        Me.btn3100.Size = New System.Drawing.Size(253, 50)
        Me.btn3100.TabIndex = 0
        Me.btn3100.Text = "品目マスタ"
        Me.btn3100.UseVisualStyleBackColor = True
        '
        'imgListTab
        '
        Me.imgListTab.ImageStream = CType(resources.GetObject("imgListTab.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgListTab.TransparentColor = System.Drawing.Color.Transparent
        Me.imgListTab.Images.SetKeyName(0, "LineMoniter24.png")
        Me.imgListTab.Images.SetKeyName(1, "LineTool24.png")
        Me.imgListTab.Images.SetKeyName(2, "LineMente24.png")
        '
        'lblVerCap
        '
        Me.lblVerCap.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblVerCap.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblVerCap.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVerCap.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblVerCap.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVerCap.Location = New System.Drawing.Point(0, 519)
        Me.lblVerCap.Name = "lblVerCap"
        Me.lblVerCap.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblVerCap.Size = New System.Drawing.Size(69, 25)
        Me.lblVerCap.TabIndex = 2
        Me.lblVerCap.Text = "Version"
        Me.lblVerCap.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVer
        '
        Me.lblVer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblVer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblVer.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVer.Location = New System.Drawing.Point(69, 519)
        Me.lblVer.Name = "lblVer"
        Me.lblVer.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblVer.Size = New System.Drawing.Size(50, 25)
        Me.lblVer.TabIndex = 3
        Me.lblVer.Text = "1.00"
        Me.lblVer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLoginCap
        '
        Me.lblLoginCap.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLoginCap.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblLoginCap.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLoginCap.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLoginCap.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblLoginCap.Location = New System.Drawing.Point(119, 519)
        Me.lblLoginCap.Name = "lblLoginCap"
        Me.lblLoginCap.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblLoginCap.Size = New System.Drawing.Size(89, 25)
        Me.lblLoginCap.TabIndex = 4
        Me.lblLoginCap.Text = "ログイン者"
        Me.lblLoginCap.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLogin
        '
        Me.lblLogin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLogin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLogin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLogin.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblLogin.Location = New System.Drawing.Point(208, 519)
        Me.lblLogin.Name = "lblLogin"
        Me.lblLogin.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblLogin.Size = New System.Drawing.Size(215, 25)
        Me.lblLogin.TabIndex = 5
        Me.lblLogin.Text = "000:山田　太郎"
        Me.lblLogin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPlaceCap
        '
        Me.lblPlaceCap.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPlaceCap.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblPlaceCap.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlaceCap.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPlaceCap.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPlaceCap.Location = New System.Drawing.Point(423, 519)
        Me.lblPlaceCap.Name = "lblPlaceCap"
        Me.lblPlaceCap.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblPlaceCap.Size = New System.Drawing.Size(58, 25)
        Me.lblPlaceCap.TabIndex = 6
        Me.lblPlaceCap.Text = "自拠点"
        Me.lblPlaceCap.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPlace
        '
        Me.lblPlace.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPlace.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPlace.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPlace.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPlace.Location = New System.Drawing.Point(481, 519)
        Me.lblPlace.Name = "lblPlace"
        Me.lblPlace.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblPlace.Size = New System.Drawing.Size(82, 25)
        Me.lblPlace.TabIndex = 7
        Me.lblPlace.Text = "作業者"
        Me.lblPlace.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTermID
        '
        Me.lblTermID.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTermID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTermID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTermID.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTermID.Location = New System.Drawing.Point(611, 519)
        Me.lblTermID.Name = "lblTermID"
        Me.lblTermID.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblTermID.Size = New System.Drawing.Size(50, 25)
        Me.lblTermID.TabIndex = 9
        Me.lblTermID.Text = "10"
        Me.lblTermID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(563, 519)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Label2.Size = New System.Drawing.Size(48, 25)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "端末"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picTitle
        '
        Me.picTitle.Image = CType(resources.GetObject("picTitle.Image"), System.Drawing.Image)
        Me.picTitle.Location = New System.Drawing.Point(1, 0)
        Me.picTitle.Name = "picTitle"
        Me.picTitle.Size = New System.Drawing.Size(660, 120)
        Me.picTitle.TabIndex = 10
        Me.picTitle.TabStop = False
        '
        'SMF1000
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(662, 544)
        Me.Controls.Add(Me.picTitle)
        Me.Controls.Add(Me.lblTermID)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblPlace)
        Me.Controls.Add(Me.lblPlaceCap)
        Me.Controls.Add(Me.lblLogin)
        Me.Controls.Add(Me.lblLoginCap)
        Me.Controls.Add(Me.lblVer)
        Me.Controls.Add(Me.lblVerCap)
        Me.Controls.Add(Me.TabMain)
        Me.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.Name = "SMF1000"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMF1000"
        Me.TabMain.ResumeLayout(False)
        Me.tab1000.ResumeLayout(False)
        Me.tab2000.ResumeLayout(False)
        Me.tab3000.ResumeLayout(False)
        CType(Me.picTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabMain As System.Windows.Forms.TabControl
    Friend WithEvents tab1000 As System.Windows.Forms.TabPage
    Friend WithEvents tab2000 As System.Windows.Forms.TabPage
    Friend WithEvents tab3000 As System.Windows.Forms.TabPage
    Friend WithEvents lblVerCap As System.Windows.Forms.Label
    Friend WithEvents lblVer As System.Windows.Forms.Label
    Friend WithEvents lblLoginCap As System.Windows.Forms.Label
    Friend WithEvents lblLogin As System.Windows.Forms.Label
    Friend WithEvents lblPlaceCap As System.Windows.Forms.Label
    Friend WithEvents lblPlace As System.Windows.Forms.Label
    Friend WithEvents btn1700 As System.Windows.Forms.Button
    Friend WithEvents btn1500 As System.Windows.Forms.Button
    Friend WithEvents btn1300 As System.Windows.Forms.Button
    Friend WithEvents btn1600 As System.Windows.Forms.Button
    Friend WithEvents btn1400 As System.Windows.Forms.Button
    Friend WithEvents btn1200 As System.Windows.Forms.Button
    Friend WithEvents btn1100 As System.Windows.Forms.Button
    Friend WithEvents btn1800 As System.Windows.Forms.Button
    Friend WithEvents btn2700 As System.Windows.Forms.Button
    Friend WithEvents btn2500 As System.Windows.Forms.Button
    Friend WithEvents btn2300 As System.Windows.Forms.Button
    Friend WithEvents btn2600 As System.Windows.Forms.Button
    Friend WithEvents btn2400 As System.Windows.Forms.Button
    Friend WithEvents btn2200 As System.Windows.Forms.Button
    Friend WithEvents btn2100 As System.Windows.Forms.Button
    Friend WithEvents btn2800 As System.Windows.Forms.Button
    Friend WithEvents btn3700 As System.Windows.Forms.Button
    Friend WithEvents btn3500 As System.Windows.Forms.Button
    Friend WithEvents btn3300 As System.Windows.Forms.Button
    Friend WithEvents btn3600 As System.Windows.Forms.Button
    Friend WithEvents btn3400 As System.Windows.Forms.Button
    Friend WithEvents btn3200 As System.Windows.Forms.Button
    Friend WithEvents btn3100 As System.Windows.Forms.Button
    Friend WithEvents btn3800 As System.Windows.Forms.Button
    Friend WithEvents lblTermID As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents imgListTab As System.Windows.Forms.ImageList
    Friend WithEvents picTitle As System.Windows.Forms.PictureBox

End Class
