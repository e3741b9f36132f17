<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMF1500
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SMF1500))
        Me.dgvMain = New System.Windows.Forms.DataGridView()
        Me.lblRecCnt = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtItemName = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtItemCD = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnMakeCsv = New System.Windows.Forms.Button()
        Me.btnLocation = New System.Windows.Forms.Button()
        Me.btnMonthly = New System.Windows.Forms.Button()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.btnFillter = New System.Windows.Forms.Button()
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
        Me.dgvMain.Location = New System.Drawing.Point(12, 110)
        Me.dgvMain.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.dgvMain.Name = "dgvMain"
        Me.dgvMain.RowTemplate.Height = 21
        Me.dgvMain.Size = New System.Drawing.Size(859, 302)
        Me.dgvMain.TabIndex = 7
        '
        'lblRecCnt
        '
        Me.lblRecCnt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRecCnt.Location = New System.Drawing.Point(576, 73)
        Me.lblRecCnt.Name = "lblRecCnt"
        Me.lblRecCnt.Size = New System.Drawing.Size(218, 30)
        Me.lblRecCnt.TabIndex = 5
        Me.lblRecCnt.Text = "抽出件数：XX,XXX件"
        Me.lblRecCnt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.Label2.Size = New System.Drawing.Size(883, 32)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "在庫照会（品目別）"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemName
        '
        Me.txtItemName.Location = New System.Drawing.Point(315, 43)
        Me.txtItemName.MaxLength = 50
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.Size = New System.Drawing.Size(238, 27)
        Me.txtItemName.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.LightCyan
        Me.Label7.Location = New System.Drawing.Point(218, 43)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 27)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "アイテム名"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemCD
        '
        Me.txtItemCD.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtItemCD.Location = New System.Drawing.Point(110, 43)
        Me.txtItemCD.MaxLength = 20
        Me.txtItemCD.Name = "txtItemCD"
        Me.txtItemCD.Size = New System.Drawing.Size(101, 27)
        Me.txtItemCD.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.LightCyan
        Me.Label11.Location = New System.Drawing.Point(12, 43)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(92, 27)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "アイテムNO"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnMakeCsv
        '
        Me.btnMakeCsv.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnMakeCsv.Image = CType(resources.GetObject("btnMakeCsv.Image"), System.Drawing.Image)
        Me.btnMakeCsv.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMakeCsv.Location = New System.Drawing.Point(12, 419)
        Me.btnMakeCsv.Name = "btnMakeCsv"
        Me.btnMakeCsv.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnMakeCsv.Size = New System.Drawing.Size(100, 30)
        Me.btnMakeCsv.TabIndex = 8
        Me.btnMakeCsv.Text = "CSV出力"
        Me.btnMakeCsv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnMakeCsv.UseVisualStyleBackColor = True
        '
        'btnLocation
        '
        Me.btnLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLocation.Location = New System.Drawing.Point(118, 419)
        Me.btnLocation.Name = "btnLocation"
        Me.btnLocation.Size = New System.Drawing.Size(120, 30)
        Me.btnLocation.TabIndex = 9
        Me.btnLocation.Text = "ロケ別在庫"
        Me.btnLocation.UseVisualStyleBackColor = True
        '
        'btnMonthly
        '
        Me.btnMonthly.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnMonthly.Location = New System.Drawing.Point(244, 419)
        Me.btnMonthly.Name = "btnMonthly"
        Me.btnMonthly.Size = New System.Drawing.Size(120, 30)
        Me.btnMonthly.TabIndex = 10
        Me.btnMonthly.Text = "月別確定在庫"
        Me.btnMonthly.UseVisualStyleBackColor = True
        '
        'btnQuit
        '
        Me.btnQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnQuit.Image = CType(resources.GetObject("btnQuit.Image"), System.Drawing.Image)
        Me.btnQuit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnQuit.Location = New System.Drawing.Point(795, 419)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnQuit.Size = New System.Drawing.Size(77, 30)
        Me.btnQuit.TabIndex = 11
        Me.btnQuit.Text = "戻る"
        Me.btnQuit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'btnFillter
        '
        Me.btnFillter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFillter.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnFillter.Image = CType(resources.GetObject("btnFillter.Image"), System.Drawing.Image)
        Me.btnFillter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFillter.Location = New System.Drawing.Point(800, 73)
        Me.btnFillter.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnFillter.Name = "btnFillter"
        Me.btnFillter.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnFillter.Size = New System.Drawing.Size(71, 30)
        Me.btnFillter.TabIndex = 6
        Me.btnFillter.Text = "抽出"
        Me.btnFillter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnFillter.UseVisualStyleBackColor = True
        '
        'SMF1500
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(884, 461)
        Me.Controls.Add(Me.txtItemCD)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.btnMakeCsv)
        Me.Controls.Add(Me.btnLocation)
        Me.Controls.Add(Me.btnMonthly)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.txtItemName)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnFillter)
        Me.Controls.Add(Me.lblRecCnt)
        Me.Controls.Add(Me.dgvMain)
        Me.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimumSize = New System.Drawing.Size(900, 500)
        Me.Name = "SMF1500"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMF1500"
        CType(Me.dgvMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dgvMain As DataGridView
    Friend WithEvents lblRecCnt As Label
    Friend WithEvents btnFillter As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents txtItemName As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents btnMakeCsv As Button
    Friend WithEvents btnLocation As Button
    Friend WithEvents btnMonthly As Button
    Friend WithEvents btnQuit As Button
    Friend WithEvents txtItemCD As TextBox
    Friend WithEvents Label11 As Label
End Class
