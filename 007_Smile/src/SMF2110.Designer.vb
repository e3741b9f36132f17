<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMF2110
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SMF2110))
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblMode = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblRowId = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtIoDate = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbIoDiv = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtItemCD = New System.Windows.Forms.TextBox()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtLocation = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtIoQty = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtSlipNo = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtMemo = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.BackColor = System.Drawing.Color.White
        Me.lblTitle.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Navy
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Padding = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.lblTitle.Size = New System.Drawing.Size(484, 32)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "受払修正"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMode
        '
        Me.lblMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMode.BackColor = System.Drawing.Color.PaleGreen
        Me.lblMode.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMode.Location = New System.Drawing.Point(395, 0)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(89, 32)
        Me.lblMode.TabIndex = 1
        Me.lblMode.Text = "更新モード"
        Me.lblMode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.LightCyan
        Me.Label1.Location = New System.Drawing.Point(12, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 27)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "処理通番"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRowId
        '
        Me.lblRowId.BackColor = System.Drawing.Color.LightYellow
        Me.lblRowId.Location = New System.Drawing.Point(109, 43)
        Me.lblRowId.Name = "lblRowId"
        Me.lblRowId.Size = New System.Drawing.Size(101, 27)
        Me.lblRowId.TabIndex = 3
        Me.lblRowId.Text = "1234"
        Me.lblRowId.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.LightCyan
        Me.Label3.Location = New System.Drawing.Point(12, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 27)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "処理日時"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtIoDate
        '
        Me.txtIoDate.Location = New System.Drawing.Point(109, 76)
        Me.txtIoDate.MaxLength = 19
        Me.txtIoDate.Name = "txtIoDate"
        Me.txtIoDate.Size = New System.Drawing.Size(170, 27)
        Me.txtIoDate.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.LightCyan
        Me.Label4.Location = New System.Drawing.Point(12, 109)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(91, 27)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "種別"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbIoDiv
        '
        Me.cmbIoDiv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIoDiv.FormattingEnabled = True
        Me.cmbIoDiv.Location = New System.Drawing.Point(109, 109)
        Me.cmbIoDiv.Name = "cmbIoDiv"
        Me.cmbIoDiv.Size = New System.Drawing.Size(170, 28)
        Me.cmbIoDiv.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.LightCyan
        Me.Label5.Location = New System.Drawing.Point(12, 142)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 27)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "アイテムNO"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemCD
        '
        Me.txtItemCD.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtItemCD.Location = New System.Drawing.Point(109, 142)
        Me.txtItemCD.MaxLength = 20
        Me.txtItemCD.Name = "txtItemCD"
        Me.txtItemCD.Size = New System.Drawing.Size(101, 27)
        Me.txtItemCD.TabIndex = 9
        '
        'lblItemName
        '
        Me.lblItemName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblItemName.BackColor = System.Drawing.Color.LightYellow
        Me.lblItemName.Location = New System.Drawing.Point(216, 142)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(256, 27)
        Me.lblItemName.TabIndex = 10
        Me.lblItemName.Text = "アイテム名"
        Me.lblItemName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.LightCyan
        Me.Label6.Location = New System.Drawing.Point(12, 175)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(91, 27)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "ロケ"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLocation
        '
        Me.txtLocation.Location = New System.Drawing.Point(109, 175)
        Me.txtLocation.MaxLength = 20
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(101, 27)
        Me.txtLocation.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.LightCyan
        Me.Label7.Location = New System.Drawing.Point(12, 208)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 27)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "数量"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtIoQty
        '
        Me.txtIoQty.Location = New System.Drawing.Point(109, 208)
        Me.txtIoQty.MaxLength = 10
        Me.txtIoQty.Name = "txtIoQty"
        Me.txtIoQty.Size = New System.Drawing.Size(101, 27)
        Me.txtIoQty.TabIndex = 14
        Me.txtIoQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.LightCyan
        Me.Label8.Location = New System.Drawing.Point(12, 241)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(91, 27)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "伝票番号"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSlipNo
        '
        Me.txtSlipNo.Location = New System.Drawing.Point(109, 241)
        Me.txtSlipNo.MaxLength = 20
        Me.txtSlipNo.Name = "txtSlipNo"
        Me.txtSlipNo.Size = New System.Drawing.Size(170, 27)
        Me.txtSlipNo.TabIndex = 16
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.LightCyan
        Me.Label9.Location = New System.Drawing.Point(12, 274)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(91, 27)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "適用"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMemo
        '
        Me.txtMemo.Location = New System.Drawing.Point(109, 274)
        Me.txtMemo.MaxLength = 50
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(363, 27)
        Me.txtMemo.TabIndex = 18
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(312, 318)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnSave.Size = New System.Drawing.Size(77, 30)
        Me.btnSave.TabIndex = 19
        Me.btnSave.Text = "保存"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnQuit
        '
        Me.btnQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnQuit.Image = CType(resources.GetObject("btnQuit.Image"), System.Drawing.Image)
        Me.btnQuit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnQuit.Location = New System.Drawing.Point(395, 318)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnQuit.Size = New System.Drawing.Size(77, 30)
        Me.btnQuit.TabIndex = 20
        Me.btnQuit.Text = "戻る"
        Me.btnQuit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'SMF2110
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 360)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtMemo)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtSlipNo)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtIoQty)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtLocation)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblItemName)
        Me.Controls.Add(Me.txtItemCD)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmbIoDiv)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtIoDate)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblRowId)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblMode)
        Me.Controls.Add(Me.lblTitle)
        Me.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimumSize = New System.Drawing.Size(500, 400)
        Me.Name = "SMF2110"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMF2110"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblTitle As Label
    Friend WithEvents lblMode As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents lblRowId As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtIoDate As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents cmbIoDiv As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtItemCD As TextBox
    Friend WithEvents lblItemName As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents txtLocation As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtIoQty As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtSlipNo As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtMemo As TextBox
    Friend WithEvents btnSave As Button
    Friend WithEvents btnQuit As Button
End Class
