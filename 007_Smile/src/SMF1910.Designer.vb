<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMF1910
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SMF1910))
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.btnExec = New System.Windows.Forms.Button()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.opt01 = New System.Windows.Forms.RadioButton()
        Me.opt02 = New System.Windows.Forms.RadioButton()
        Me.opt03 = New System.Windows.Forms.RadioButton()
        Me.cmbPickNo = New System.Windows.Forms.ComboBox()
        Me.lblPickNo = New System.Windows.Forms.Label()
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
        Me.lblTitle.Size = New System.Drawing.Size(264, 32)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "ピックNO処理方法を選択"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnExec
        '
        Me.btnExec.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExec.Image = CType(resources.GetObject("btnExec.Image"), System.Drawing.Image)
        Me.btnExec.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExec.Location = New System.Drawing.Point(92, 199)
        Me.btnExec.Name = "btnExec"
        Me.btnExec.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnExec.Size = New System.Drawing.Size(77, 30)
        Me.btnExec.TabIndex = 6
        Me.btnExec.Text = "実行"
        Me.btnExec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnExec.UseVisualStyleBackColor = True
        '
        'btnQuit
        '
        Me.btnQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnQuit.Image = CType(resources.GetObject("btnQuit.Image"), System.Drawing.Image)
        Me.btnQuit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnQuit.Location = New System.Drawing.Point(175, 199)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnQuit.Size = New System.Drawing.Size(77, 30)
        Me.btnQuit.TabIndex = 7
        Me.btnQuit.Text = "戻る"
        Me.btnQuit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'opt01
        '
        Me.opt01.Location = New System.Drawing.Point(22, 50)
        Me.opt01.Name = "opt01"
        Me.opt01.Size = New System.Drawing.Size(224, 27)
        Me.opt01.TabIndex = 1
        Me.opt01.TabStop = True
        Me.opt01.Text = "新規ピックNOを採番"
        Me.opt01.UseVisualStyleBackColor = True
        '
        'opt02
        '
        Me.opt02.Location = New System.Drawing.Point(22, 83)
        Me.opt02.Name = "opt02"
        Me.opt02.Size = New System.Drawing.Size(224, 27)
        Me.opt02.TabIndex = 2
        Me.opt02.TabStop = True
        Me.opt02.Text = "指定したピックNOに追加"
        Me.opt02.UseVisualStyleBackColor = True
        '
        'opt03
        '
        Me.opt03.Location = New System.Drawing.Point(22, 146)
        Me.opt03.Name = "opt03"
        Me.opt03.Size = New System.Drawing.Size(224, 27)
        Me.opt03.TabIndex = 5
        Me.opt03.TabStop = True
        Me.opt03.Text = "ピックNO解除し未作業に戻す"
        Me.opt03.UseVisualStyleBackColor = True
        '
        'cmbPickNo
        '
        Me.cmbPickNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPickNo.FormattingEnabled = True
        Me.cmbPickNo.Location = New System.Drawing.Point(120, 112)
        Me.cmbPickNo.MaxLength = 10
        Me.cmbPickNo.Name = "cmbPickNo"
        Me.cmbPickNo.Size = New System.Drawing.Size(108, 28)
        Me.cmbPickNo.TabIndex = 4
        '
        'lblPickNo
        '
        Me.lblPickNo.Location = New System.Drawing.Point(37, 113)
        Me.lblPickNo.Name = "lblPickNo"
        Me.lblPickNo.Size = New System.Drawing.Size(77, 27)
        Me.lblPickNo.TabIndex = 3
        Me.lblPickNo.Text = "ピックNO"
        Me.lblPickNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SMF1910
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(264, 241)
        Me.Controls.Add(Me.lblPickNo)
        Me.Controls.Add(Me.cmbPickNo)
        Me.Controls.Add(Me.opt03)
        Me.Controls.Add(Me.opt02)
        Me.Controls.Add(Me.opt01)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.btnExec)
        Me.Controls.Add(Me.lblTitle)
        Me.Font = New System.Drawing.Font("メイリオ", 9.75!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(280, 280)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(280, 280)
        Me.Name = "SMF1910"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMF1910"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblTitle As Label
    Friend WithEvents btnExec As Button
    Friend WithEvents btnQuit As Button
    Friend WithEvents opt01 As RadioButton
    Friend WithEvents opt02 As RadioButton
    Friend WithEvents opt03 As RadioButton
    Friend WithEvents cmbPickNo As ComboBox
    Friend WithEvents lblPickNo As Label
End Class
