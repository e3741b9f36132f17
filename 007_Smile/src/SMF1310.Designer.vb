<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMF1310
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SMF1310))
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtItemCD = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.txtRackAddr = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtOrderQty = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSupQty = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.lblMode = New System.Windows.Forms.Label()
        Me.lblPickNo = New System.Windows.Forms.Label()
        Me.lblRowId = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtSupOrderUser = New System.Windows.Forms.TextBox()
        Me.txtSupOrderDate = New System.Windows.Forms.TextBox()
        Me.txtSupResultDate = New System.Windows.Forms.TextBox()
        Me.txtSupResultUser = New System.Windows.Forms.TextBox()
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
        Me.lblTitle.Size = New System.Drawing.Size(484, 32)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "補充データ詳細"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.LightCyan
        Me.Label11.Location = New System.Drawing.Point(12, 43)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(91, 27)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "ピックNO"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemCD
        '
        Me.txtItemCD.Location = New System.Drawing.Point(109, 76)
        Me.txtItemCD.MaxLength = 100
        Me.txtItemCD.Name = "txtItemCD"
        Me.txtItemCD.Size = New System.Drawing.Size(101, 27)
        Me.txtItemCD.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.LightCyan
        Me.Label1.Location = New System.Drawing.Point(12, 76)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 27)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "アイテムNO"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemName
        '
        Me.lblItemName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblItemName.BackColor = System.Drawing.Color.LightYellow
        Me.lblItemName.Location = New System.Drawing.Point(216, 76)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(256, 27)
        Me.lblItemName.TabIndex = 8
        Me.lblItemName.Text = "アイテムNO"
        Me.lblItemName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRackAddr
        '
        Me.txtRackAddr.Location = New System.Drawing.Point(109, 109)
        Me.txtRackAddr.MaxLength = 100
        Me.txtRackAddr.Name = "txtRackAddr"
        Me.txtRackAddr.Size = New System.Drawing.Size(101, 27)
        Me.txtRackAddr.TabIndex = 10
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.LightCyan
        Me.Label2.Location = New System.Drawing.Point(12, 109)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 27)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "棚番地"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtOrderQty
        '
        Me.txtOrderQty.Location = New System.Drawing.Point(109, 142)
        Me.txtOrderQty.MaxLength = 7
        Me.txtOrderQty.Name = "txtOrderQty"
        Me.txtOrderQty.Size = New System.Drawing.Size(101, 27)
        Me.txtOrderQty.TabIndex = 12
        Me.txtOrderQty.Text = "1234567"
        Me.txtOrderQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.LightCyan
        Me.Label3.Location = New System.Drawing.Point(12, 142)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 27)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "指示数"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSupQty
        '
        Me.txtSupQty.Location = New System.Drawing.Point(109, 175)
        Me.txtSupQty.MaxLength = 100
        Me.txtSupQty.Name = "txtSupQty"
        Me.txtSupQty.Size = New System.Drawing.Size(101, 27)
        Me.txtSupQty.TabIndex = 16
        Me.txtSupQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.LightCyan
        Me.Label5.Location = New System.Drawing.Point(12, 175)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 27)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "補充数"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.Location = New System.Drawing.Point(229, 219)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnDelete.Size = New System.Drawing.Size(77, 30)
        Me.btnDelete.TabIndex = 19
        Me.btnDelete.Text = "削除"
        Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(312, 219)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnSave.Size = New System.Drawing.Size(77, 30)
        Me.btnSave.TabIndex = 20
        Me.btnSave.Text = "保存"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnQuit
        '
        Me.btnQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnQuit.Image = CType(resources.GetObject("btnQuit.Image"), System.Drawing.Image)
        Me.btnQuit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnQuit.Location = New System.Drawing.Point(395, 219)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnQuit.Size = New System.Drawing.Size(77, 30)
        Me.btnQuit.TabIndex = 21
        Me.btnQuit.Text = "戻る"
        Me.btnQuit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'lblMode
        '
        Me.lblMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMode.BackColor = System.Drawing.Color.PaleTurquoise
        Me.lblMode.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMode.Location = New System.Drawing.Point(395, 0)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(89, 32)
        Me.lblMode.TabIndex = 1
        Me.lblMode.Text = "新規モード"
        Me.lblMode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPickNo
        '
        Me.lblPickNo.BackColor = System.Drawing.Color.LightYellow
        Me.lblPickNo.Location = New System.Drawing.Point(109, 43)
        Me.lblPickNo.Name = "lblPickNo"
        Me.lblPickNo.Size = New System.Drawing.Size(101, 27)
        Me.lblPickNo.TabIndex = 3
        Me.lblPickNo.Text = "1234"
        Me.lblPickNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRowId
        '
        Me.lblRowId.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRowId.BackColor = System.Drawing.Color.LightYellow
        Me.lblRowId.Location = New System.Drawing.Point(371, 43)
        Me.lblRowId.Name = "lblRowId"
        Me.lblRowId.Size = New System.Drawing.Size(101, 27)
        Me.lblRowId.TabIndex = 5
        Me.lblRowId.Text = "1234"
        Me.lblRowId.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BackColor = System.Drawing.Color.LightCyan
        Me.Label6.Location = New System.Drawing.Point(274, 43)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(91, 27)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "行ID"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSupOrderUser
        '
        Me.txtSupOrderUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSupOrderUser.Location = New System.Drawing.Point(371, 142)
        Me.txtSupOrderUser.MaxLength = 20
        Me.txtSupOrderUser.Name = "txtSupOrderUser"
        Me.txtSupOrderUser.Size = New System.Drawing.Size(101, 27)
        Me.txtSupOrderUser.TabIndex = 14
        Me.txtSupOrderUser.Text = "12345678901234567890"
        '
        'txtSupOrderDate
        '
        Me.txtSupOrderDate.Location = New System.Drawing.Point(216, 142)
        Me.txtSupOrderDate.MaxLength = 20
        Me.txtSupOrderDate.Name = "txtSupOrderDate"
        Me.txtSupOrderDate.Size = New System.Drawing.Size(149, 27)
        Me.txtSupOrderDate.TabIndex = 13
        Me.txtSupOrderDate.Text = "2022/10/10 10:10:10"
        '
        'txtSupResultDate
        '
        Me.txtSupResultDate.Location = New System.Drawing.Point(216, 175)
        Me.txtSupResultDate.MaxLength = 20
        Me.txtSupResultDate.Name = "txtSupResultDate"
        Me.txtSupResultDate.Size = New System.Drawing.Size(149, 27)
        Me.txtSupResultDate.TabIndex = 17
        Me.txtSupResultDate.Text = "2022/10/10 10:10:10"
        '
        'txtSupResultUser
        '
        Me.txtSupResultUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSupResultUser.Location = New System.Drawing.Point(371, 175)
        Me.txtSupResultUser.MaxLength = 20
        Me.txtSupResultUser.Name = "txtSupResultUser"
        Me.txtSupResultUser.Size = New System.Drawing.Size(101, 27)
        Me.txtSupResultUser.TabIndex = 18
        Me.txtSupResultUser.Text = "12345678901234567890"
        '
        'SMF1310
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 261)
        Me.Controls.Add(Me.txtSupResultDate)
        Me.Controls.Add(Me.txtSupResultUser)
        Me.Controls.Add(Me.txtSupOrderDate)
        Me.Controls.Add(Me.txtSupOrderUser)
        Me.Controls.Add(Me.lblRowId)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblPickNo)
        Me.Controls.Add(Me.lblMode)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtSupQty)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtOrderQty)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtRackAddr)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblItemName)
        Me.Controls.Add(Me.txtItemCD)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.lblTitle)
        Me.Font = New System.Drawing.Font("メイリオ", 9.75!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MinimumSize = New System.Drawing.Size(500, 300)
        Me.Name = "SMF1310"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMF1310"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents txtItemCD As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lblItemName As Label
    Friend WithEvents txtRackAddr As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtOrderQty As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtSupQty As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents btnDelete As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents btnQuit As Button
    Friend WithEvents lblMode As Label
    Friend WithEvents lblPickNo As Label
    Friend WithEvents lblRowId As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents txtSupOrderUser As TextBox
    Friend WithEvents txtSupOrderDate As TextBox
    Friend WithEvents txtSupResultDate As TextBox
    Friend WithEvents txtSupResultUser As TextBox
End Class
