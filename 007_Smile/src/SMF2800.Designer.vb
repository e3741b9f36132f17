<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SMF2800
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(SMF2800))
        Me.lblTitle = New Label()
        Me.txtDBServer = New TextBox()
        Me.txtDBInstance = New TextBox()
        Me.Label2 = New Label()
        Me.txtDBName = New TextBox()
        Me.Label3 = New Label()
        Me.Label6 = New Label()
        Me.GroupBox1 = New GroupBox()
        Me.Label15 = New Label()
        Me.txtCmdTimeout = New TextBox()
        Me.Label5 = New Label()
        Me.txtCnnTimeout = New TextBox()
        Me.Label7 = New Label()
        Me.txtPassword = New TextBox()
        Me.Label1 = New Label()
        Me.txtUserID = New TextBox()
        Me.Label4 = New Label()
        Me.GroupBox2 = New GroupBox()
        Me.lblTrgPlace = New Label()
        Me.mcbMyPlace = New DrabeNor.MulutiCombo()
        Me.Label9 = New Label()
        Me.txtTermID = New TextBox()
        Me.Label8 = New Label()
        Me.btnQuit = New Button()
        Me.btnSave = New Button()
        Me.GroupBox3 = New GroupBox()
        Me.Label10 = New Label()
        Me.chkPickListArrInclude = New CheckBox()
        Me.Label12 = New Label()
        Me.txtShipLoca = New TextBox()
        Me.Label11 = New Label()
        Me.Label13 = New Label()
        Me.txtArrLoca = New TextBox()
        Me.Label14 = New Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.BackColor = System.Drawing.Color.White
        Me.lblTitle.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Navy
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Padding = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.lblTitle.Size = New System.Drawing.Size(584, 32)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "システム設定"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDBServer
        '
        Me.txtDBServer.Location = New System.Drawing.Point(125, 29)
        Me.txtDBServer.MaxLength = 50
        Me.txtDBServer.Name = "txtDBServer"
        Me.txtDBServer.Size = New System.Drawing.Size(140, 27)
        Me.txtDBServer.TabIndex = 1
        '
        'txtDBInstance
        '
        Me.txtDBInstance.Location = New System.Drawing.Point(125, 62)
        Me.txtDBInstance.MaxLength = 50
        Me.txtDBInstance.Name = "txtDBInstance"
        Me.txtDBInstance.Size = New System.Drawing.Size(140, 27)
        Me.txtDBInstance.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.LightCyan
        Me.Label2.Location = New System.Drawing.Point(15, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 27)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "DB Instance"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDBName
        '
        Me.txtDBName.Location = New System.Drawing.Point(125, 95)
        Me.txtDBName.MaxLength = 50
        Me.txtDBName.Name = "txtDBName"
        Me.txtDBName.Size = New System.Drawing.Size(140, 27)
        Me.txtDBName.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.LightCyan
        Me.Label3.Location = New System.Drawing.Point(15, 95)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 27)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "DB Name"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.LightCyan
        Me.Label6.Location = New System.Drawing.Point(15, 29)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 27)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "DB Server"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtCmdTimeout)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtCnnTimeout)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtPassword)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtUserID)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtDBName)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtDBInstance)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtDBServer)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 39)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(563, 170)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "データベース接続設定"
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Location = New System.Drawing.Point(15, 126)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(276, 27)
        Me.Label15.TabIndex = 6
        Me.Label15.Text = "※DB設定はServer以外は基本変更しない"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCmdTimeout
        '
        Me.txtCmdTimeout.Location = New System.Drawing.Point(407, 126)
        Me.txtCmdTimeout.MaxLength = 5
        Me.txtCmdTimeout.Name = "txtCmdTimeout"
        Me.txtCmdTimeout.Size = New System.Drawing.Size(53, 27)
        Me.txtCmdTimeout.TabIndex = 13
        Me.txtCmdTimeout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.LightCyan
        Me.Label5.Location = New System.Drawing.Point(297, 126)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 27)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "実行 Timeout"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCnnTimeout
        '
        Me.txtCnnTimeout.Location = New System.Drawing.Point(407, 93)
        Me.txtCnnTimeout.MaxLength = 5
        Me.txtCnnTimeout.Name = "txtCnnTimeout"
        Me.txtCnnTimeout.Size = New System.Drawing.Size(53, 27)
        Me.txtCnnTimeout.TabIndex = 11
        Me.txtCnnTimeout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.LightCyan
        Me.Label7.Location = New System.Drawing.Point(297, 93)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(104, 27)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "接続 Timeout"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(407, 60)
        Me.txtPassword.MaxLength = 20
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(127, 27)
        Me.txtPassword.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.LightCyan
        Me.Label1.Location = New System.Drawing.Point(297, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 27)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Password"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUserID
        '
        Me.txtUserID.Location = New System.Drawing.Point(407, 27)
        Me.txtUserID.MaxLength = 20
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(127, 27)
        Me.txtUserID.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.LightCyan
        Me.Label4.Location = New System.Drawing.Point(297, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 27)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "User ID"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblTrgPlace)
        Me.GroupBox2.Controls.Add(Me.mcbMyPlace)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtTermID)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 219)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(563, 68)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "端末設定"
        '
        'lblTrgPlace
        '
        Me.lblTrgPlace.BackColor = System.Drawing.Color.LightYellow
        Me.lblTrgPlace.Location = New System.Drawing.Point(450, 25)
        Me.lblTrgPlace.Name = "lblTrgPlace"
        Me.lblTrgPlace.Size = New System.Drawing.Size(97, 27)
        Me.lblTrgPlace.TabIndex = 4
        Me.lblTrgPlace.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mcbMyPlace
        '
        Me.mcbMyPlace.DataColumnCount = 1
        Me.mcbMyPlace.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.mcbMyPlace.DropDownWidth = 300
        Me.mcbMyPlace.FormattingEnabled = True
        Me.mcbMyPlace.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.mcbMyPlace.ListWidth = 300
        Me.mcbMyPlace.Location = New System.Drawing.Point(407, 25)
        Me.mcbMyPlace.MaxLength = 2
        Me.mcbMyPlace.Name = "mcbMyPlace"
        Me.mcbMyPlace.ReadOnly = False
        Me.mcbMyPlace.Size = New System.Drawing.Size(37, 28)
        Me.mcbMyPlace.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.LightCyan
        Me.Label9.Location = New System.Drawing.Point(297, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(104, 27)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "自拠点CD"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTermID
        '
        Me.txtTermID.Location = New System.Drawing.Point(125, 26)
        Me.txtTermID.MaxLength = 5
        Me.txtTermID.Name = "txtTermID"
        Me.txtTermID.Size = New System.Drawing.Size(53, 27)
        Me.txtTermID.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.LightCyan
        Me.Label8.Location = New System.Drawing.Point(15, 26)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 27)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "端末ID"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnQuit
        '
        Me.btnQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnQuit.Image = CType(resources.GetObject("btnQuit.Image"), System.Drawing.Image)
        Me.btnQuit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnQuit.Location = New System.Drawing.Point(495, 439)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnQuit.Size = New System.Drawing.Size(77, 30)
        Me.btnQuit.TabIndex = 5
        Me.btnQuit.Text = "戻る"
        Me.btnQuit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(412, 439)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnSave.Size = New System.Drawing.Size(77, 30)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "保存"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.chkPickListArrInclude)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.txtShipLoca)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.txtArrLoca)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 298)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(563, 135)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "システム設定"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.LightCyan
        Me.Label10.Location = New System.Drawing.Point(15, 92)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(104, 27)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "ピック設定"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPickListArrInclude
        '
        Me.chkPickListArrInclude.Location = New System.Drawing.Point(125, 92)
        Me.chkPickListArrInclude.Name = "chkPickListArrInclude"
        Me.chkPickListArrInclude.Size = New System.Drawing.Size(432, 27)
        Me.chkPickListArrInclude.TabIndex = 6
        Me.chkPickListArrInclude.Text = "ピッキングリスト作成時に、入荷場もピック対象に含める"
        Me.chkPickListArrInclude.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Location = New System.Drawing.Point(226, 59)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(308, 27)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "※出庫～払出までの間の一時保管ロケ"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtShipLoca
        '
        Me.txtShipLoca.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtShipLoca.Location = New System.Drawing.Point(125, 59)
        Me.txtShipLoca.MaxLength = 10
        Me.txtShipLoca.Name = "txtShipLoca"
        Me.txtShipLoca.Size = New System.Drawing.Size(95, 27)
        Me.txtShipLoca.TabIndex = 4
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Location = New System.Drawing.Point(226, 26)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(308, 27)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "※受入～入庫までの間の一時保管ロケ"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.LightCyan
        Me.Label13.Location = New System.Drawing.Point(15, 59)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(104, 27)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "出荷場ロケ"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtArrLoca
        '
        Me.txtArrLoca.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtArrLoca.Location = New System.Drawing.Point(125, 26)
        Me.txtArrLoca.MaxLength = 10
        Me.txtArrLoca.Name = "txtArrLoca"
        Me.txtArrLoca.Size = New System.Drawing.Size(95, 27)
        Me.txtArrLoca.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.LightCyan
        Me.Label14.Location = New System.Drawing.Point(15, 26)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(104, 27)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "入荷場ロケ"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SMF2800
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 481)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lblTitle)
        Me.Font = New System.Drawing.Font("メイリオ", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SMF2800"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMF2800"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblTitle As Label
    Friend WithEvents txtDBServer As TextBox
    Friend WithEvents txtDBInstance As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtDBName As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents btnSave As Button
    Friend WithEvents btnQuit As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents txtCmdTimeout As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtCnnTimeout As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtPassword As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtUserID As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtTermID As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents lblTrgPlace As Label
    Friend WithEvents mcbMyPlace As DrabeNor.MulutiCombo
    Friend WithEvents Label15 As Label
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label12 As Label
    Friend WithEvents txtShipLoca As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents txtArrLoca As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents chkPickListArrInclude As CheckBox
End Class
