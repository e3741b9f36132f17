<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMF2700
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SMF2700))
        Me.dgvMain = New System.Windows.Forms.DataGridView()
        Me.lblRecCnt = New System.Windows.Forms.Label()
        Me.btnFillter = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtLocation = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtItemCD = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkUnMatch = New System.Windows.Forms.CheckBox()
        Me.chkMache = New System.Windows.Forms.CheckBox()
        Me.btnDecide = New System.Windows.Forms.Button()
        Me.btnAllSel = New System.Windows.Forms.Button()
        Me.chkDone = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkNone = New System.Windows.Forms.CheckBox()
        Me.lblMonth = New System.Windows.Forms.Label()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        CType(Me.dgvMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvMain
        '
        Me.dgvMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvMain.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvMain.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMain.Location = New System.Drawing.Point(12, 150)
        Me.dgvMain.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.dgvMain.Name = "dgvMain"
        Me.dgvMain.RowTemplate.Height = 21
        Me.dgvMain.Size = New System.Drawing.Size(759, 262)
        Me.dgvMain.TabIndex = 14
        '
        'lblRecCnt
        '
        Me.lblRecCnt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRecCnt.Location = New System.Drawing.Point(530, 118)
        Me.lblRecCnt.Name = "lblRecCnt"
        Me.lblRecCnt.Size = New System.Drawing.Size(165, 27)
        Me.lblRecCnt.TabIndex = 12
        Me.lblRecCnt.Text = "抽出件数：XX,XXX件"
        Me.lblRecCnt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnFillter
        '
        Me.btnFillter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFillter.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnFillter.Image = CType(resources.GetObject("btnFillter.Image"), System.Drawing.Image)
        Me.btnFillter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFillter.Location = New System.Drawing.Point(701, 116)
        Me.btnFillter.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnFillter.Name = "btnFillter"
        Me.btnFillter.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnFillter.Size = New System.Drawing.Size(71, 30)
        Me.btnFillter.TabIndex = 13
        Me.btnFillter.Text = "抽出"
        Me.btnFillter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnFillter.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label2.Size = New System.Drawing.Size(783, 32)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "棚卸照会"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnQuit
        '
        Me.btnQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnQuit.Image = CType(resources.GetObject("btnQuit.Image"), System.Drawing.Image)
        Me.btnQuit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnQuit.Location = New System.Drawing.Point(695, 419)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnQuit.Size = New System.Drawing.Size(77, 30)
        Me.btnQuit.TabIndex = 19
        Me.btnQuit.Text = "戻る"
        Me.btnQuit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.LightCyan
        Me.Label1.Location = New System.Drawing.Point(12, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 27)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "棚卸月度"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLocation
        '
        Me.txtLocation.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLocation.Location = New System.Drawing.Point(109, 76)
        Me.txtLocation.MaxLength = 20
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(134, 27)
        Me.txtLocation.TabIndex = 5
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.LightCyan
        Me.Label11.Location = New System.Drawing.Point(12, 76)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(91, 27)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "ロケーション"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemCD
        '
        Me.txtItemCD.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtItemCD.Location = New System.Drawing.Point(346, 76)
        Me.txtItemCD.MaxLength = 20
        Me.txtItemCD.Name = "txtItemCD"
        Me.txtItemCD.Size = New System.Drawing.Size(134, 27)
        Me.txtItemCD.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.LightCyan
        Me.Label3.Location = New System.Drawing.Point(249, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 27)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "アイテムNO"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkUnMatch
        '
        Me.chkUnMatch.BackColor = System.Drawing.Color.Pink
        Me.chkUnMatch.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUnMatch.Location = New System.Drawing.Point(206, 116)
        Me.chkUnMatch.Name = "chkUnMatch"
        Me.chkUnMatch.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chkUnMatch.Size = New System.Drawing.Size(87, 27)
        Me.chkUnMatch.TabIndex = 10
        Me.chkUnMatch.Text = "アンマッチ"
        Me.chkUnMatch.UseVisualStyleBackColor = False
        '
        'chkMache
        '
        Me.chkMache.BackColor = System.Drawing.Color.PaleGreen
        Me.chkMache.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkMache.Location = New System.Drawing.Point(109, 116)
        Me.chkMache.Name = "chkMache"
        Me.chkMache.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chkMache.Size = New System.Drawing.Size(91, 27)
        Me.chkMache.TabIndex = 9
        Me.chkMache.Text = "マッチ"
        Me.chkMache.UseVisualStyleBackColor = False
        '
        'btnDecide
        '
        Me.btnDecide.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDecide.Image = CType(resources.GetObject("btnDecide.Image"), System.Drawing.Image)
        Me.btnDecide.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDecide.Location = New System.Drawing.Point(105, 419)
        Me.btnDecide.Name = "btnDecide"
        Me.btnDecide.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnDecide.Size = New System.Drawing.Size(100, 30)
        Me.btnDecide.TabIndex = 16
        Me.btnDecide.Text = "棚卸確定"
        Me.btnDecide.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDecide.UseVisualStyleBackColor = True
        '
        'btnAllSel
        '
        Me.btnAllSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAllSel.Image = CType(resources.GetObject("btnAllSel.Image"), System.Drawing.Image)
        Me.btnAllSel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAllSel.Location = New System.Drawing.Point(12, 419)
        Me.btnAllSel.Name = "btnAllSel"
        Me.btnAllSel.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnAllSel.Size = New System.Drawing.Size(87, 30)
        Me.btnAllSel.TabIndex = 15
        Me.btnAllSel.Text = "全選択"
        Me.btnAllSel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAllSel.UseVisualStyleBackColor = True
        '
        'chkDone
        '
        Me.chkDone.BackColor = System.Drawing.Color.LightGray
        Me.chkDone.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDone.Location = New System.Drawing.Point(299, 116)
        Me.chkDone.Name = "chkDone"
        Me.chkDone.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chkDone.Size = New System.Drawing.Size(87, 27)
        Me.chkDone.TabIndex = 11
        Me.chkDone.Text = "確定済"
        Me.chkDone.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(486, 43)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(286, 59)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "棚卸が未入力の場合で、在庫が存在しない場合は、マッチになりません。確認の上在庫が0の場合は、未入力状態で棚卸確定すると、0で確定さ" &
    "れます。"
        '
        'chkNone
        '
        Me.chkNone.BackColor = System.Drawing.Color.LightYellow
        Me.chkNone.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkNone.Location = New System.Drawing.Point(12, 116)
        Me.chkNone.Name = "chkNone"
        Me.chkNone.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chkNone.Size = New System.Drawing.Size(91, 27)
        Me.chkNone.TabIndex = 8
        Me.chkNone.Text = "未入力"
        Me.chkNone.UseVisualStyleBackColor = False
        '
        'lblMonth
        '
        Me.lblMonth.BackColor = System.Drawing.Color.LightYellow
        Me.lblMonth.Location = New System.Drawing.Point(109, 43)
        Me.lblMonth.Name = "lblMonth"
        Me.lblMonth.Size = New System.Drawing.Size(231, 27)
        Me.lblMonth.TabIndex = 2
        Me.lblMonth.Text = "2022.04"
        Me.lblMonth.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.Image = CType(resources.GetObject("btnEdit.Image"), System.Drawing.Image)
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit.Location = New System.Drawing.Point(603, 419)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnEdit.Size = New System.Drawing.Size(86, 30)
        Me.btnEdit.TabIndex = 18
        Me.btnEdit.Text = "行編集"
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.Location = New System.Drawing.Point(511, 419)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnAdd.Size = New System.Drawing.Size(86, 30)
        Me.btnAdd.TabIndex = 17
        Me.btnAdd.Text = "新規行"
        Me.btnAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'SMF2700
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(784, 461)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.lblMonth)
        Me.Controls.Add(Me.chkNone)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chkDone)
        Me.Controls.Add(Me.btnAllSel)
        Me.Controls.Add(Me.btnDecide)
        Me.Controls.Add(Me.chkUnMatch)
        Me.Controls.Add(Me.chkMache)
        Me.Controls.Add(Me.txtItemCD)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtLocation)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnFillter)
        Me.Controls.Add(Me.lblRecCnt)
        Me.Controls.Add(Me.dgvMain)
        Me.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimumSize = New System.Drawing.Size(800, 500)
        Me.Name = "SMF2700"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMF2700"
        CType(Me.dgvMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dgvMain As DataGridView
    Friend WithEvents lblRecCnt As Label
    Friend WithEvents btnFillter As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents btnQuit As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents txtLocation As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents txtItemCD As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents chkUnMatch As CheckBox
    Friend WithEvents chkMache As CheckBox
    Friend WithEvents btnDecide As Button
    Friend WithEvents btnAllSel As Button
    Friend WithEvents chkDone As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents chkNone As CheckBox
    Friend WithEvents lblMonth As Label
    Friend WithEvents btnEdit As Button
    Friend WithEvents btnAdd As Button
End Class
