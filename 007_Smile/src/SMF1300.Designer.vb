<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMF1300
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.optShipment = New System.Windows.Forms.RadioButton()
        Me.optSupply = New System.Windows.Forms.RadioButton()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.dtpBgn = New DrabeNor.DatePickerEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpEnd = New DrabeNor.DatePickerEx()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtItemCD = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPickNo = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbStatus = New System.Windows.Forms.ComboBox()
        Me.btnFillter = New System.Windows.Forms.Button()
        Me.lblRecCnt = New System.Windows.Forms.Label()
        Me.dgvMain = New System.Windows.Forms.DataGridView()
        Me.btnAssign = New System.Windows.Forms.Button()
        Me.btnRelease = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnQuit = New System.Windows.Forms.Button()
        CType(Me.dgvMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label2.Size = New System.Drawing.Size(983, 32)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "出荷／払出状況照会"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'optShipment
        '
        Me.optShipment.Location = New System.Drawing.Point(12, 43)
        Me.optShipment.Name = "optShipment"
        Me.optShipment.Size = New System.Drawing.Size(70, 27)
        Me.optShipment.TabIndex = 1
        Me.optShipment.Text = "出荷"
        Me.optShipment.UseVisualStyleBackColor = True
        '
        'optSupply
        '
        Me.optSupply.Location = New System.Drawing.Point(88, 43)
        Me.optSupply.Name = "optSupply"
        Me.optSupply.Size = New System.Drawing.Size(70, 27)
        Me.optSupply.TabIndex = 2
        Me.optSupply.Text = "補充"
        Me.optSupply.UseVisualStyleBackColor = True
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.Color.LightCyan
        Me.lblDate.Location = New System.Drawing.Point(170, 43)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(92, 27)
        Me.lblDate.TabIndex = 3
        Me.lblDate.Text = "納期"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpBgn
        '
        Me.dtpBgn.ButtomWidth = 12
        Me.dtpBgn.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtpBgn.Location = New System.Drawing.Point(268, 43)
        Me.dtpBgn.MonthSelectMode = False
        Me.dtpBgn.Name = "dtpBgn"
        Me.dtpBgn.Size = New System.Drawing.Size(101, 27)
        Me.dtpBgn.TabIndex = 4
        Me.dtpBgn.Value = New Date(0)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(372, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 27)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "～"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpEnd
        '
        Me.dtpEnd.ButtomWidth = 12
        Me.dtpEnd.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtpEnd.Location = New System.Drawing.Point(395, 43)
        Me.dtpEnd.MonthSelectMode = False
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(101, 27)
        Me.dtpEnd.TabIndex = 6
        Me.dtpEnd.Value = New Date(0)
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.LightCyan
        Me.Label11.Location = New System.Drawing.Point(12, 76)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(92, 27)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "アイテムNO"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemCD
        '
        Me.txtItemCD.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtItemCD.Location = New System.Drawing.Point(110, 76)
        Me.txtItemCD.MaxLength = 20
        Me.txtItemCD.Name = "txtItemCD"
        Me.txtItemCD.Size = New System.Drawing.Size(101, 27)
        Me.txtItemCD.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.LightCyan
        Me.Label4.Location = New System.Drawing.Point(220, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 27)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "ピックNO"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPickNo
        '
        Me.txtPickNo.Location = New System.Drawing.Point(306, 76)
        Me.txtPickNo.MaxLength = 10
        Me.txtPickNo.Name = "txtPickNo"
        Me.txtPickNo.Size = New System.Drawing.Size(90, 27)
        Me.txtPickNo.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.LightCyan
        Me.Label5.Location = New System.Drawing.Point(405, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 27)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "状態"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbStatus
        '
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.FormattingEnabled = True
        Me.cmbStatus.Location = New System.Drawing.Point(471, 76)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(101, 28)
        Me.cmbStatus.TabIndex = 12
        '
        'btnFillter
        '
        Me.btnFillter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFillter.Location = New System.Drawing.Point(900, 73)
        Me.btnFillter.Name = "btnFillter"
        Me.btnFillter.Size = New System.Drawing.Size(71, 30)
        Me.btnFillter.TabIndex = 13
        Me.btnFillter.Text = "抽出"
        Me.btnFillter.UseVisualStyleBackColor = True
        '
        'lblRecCnt
        '
        Me.lblRecCnt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRecCnt.Location = New System.Drawing.Point(676, 73)
        Me.lblRecCnt.Name = "lblRecCnt"
        Me.lblRecCnt.Size = New System.Drawing.Size(218, 30)
        Me.lblRecCnt.TabIndex = 14
        Me.lblRecCnt.Text = "抽出件数：XX,XXX件"
        Me.lblRecCnt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgvMain
        '
        Me.dgvMain.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvMain.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvMain.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMain.Location = New System.Drawing.Point(12, 110)
        Me.dgvMain.Name = "dgvMain"
        Me.dgvMain.RowTemplate.Height = 21
        Me.dgvMain.Size = New System.Drawing.Size(959, 302)
        Me.dgvMain.TabIndex = 15
        '
        'btnAssign
        '
        Me.btnAssign.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAssign.Location = New System.Drawing.Point(12, 419)
        Me.btnAssign.Name = "btnAssign"
        Me.btnAssign.Size = New System.Drawing.Size(120, 30)
        Me.btnAssign.TabIndex = 16
        Me.btnAssign.Text = "ピックNO割当"
        Me.btnAssign.UseVisualStyleBackColor = True
        '
        'btnRelease
        '
        Me.btnRelease.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRelease.Location = New System.Drawing.Point(138, 419)
        Me.btnRelease.Name = "btnRelease"
        Me.btnRelease.Size = New System.Drawing.Size(120, 30)
        Me.btnRelease.TabIndex = 17
        Me.btnRelease.Text = "ピックNO解除"
        Me.btnRelease.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(264, 419)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(120, 30)
        Me.btnPrint.TabIndex = 18
        Me.btnPrint.Text = "リスト再印刷"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Location = New System.Drawing.Point(390, 419)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(77, 30)
        Me.btnAdd.TabIndex = 19
        Me.btnAdd.Text = "新規"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.Location = New System.Drawing.Point(473, 419)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(77, 30)
        Me.btnEdit.TabIndex = 20
        Me.btnEdit.Text = "修正"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnQuit
        '
        Me.btnQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnQuit.Location = New System.Drawing.Point(895, 419)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(77, 30)
        Me.btnQuit.TabIndex = 21
        Me.btnQuit.Text = "戻る"
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'SMF1300
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(984, 461)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnRelease)
        Me.Controls.Add(Me.btnAssign)
        Me.Controls.Add(Me.dgvMain)
        Me.Controls.Add(Me.lblRecCnt)
        Me.Controls.Add(Me.btnFillter)
        Me.Controls.Add(Me.cmbStatus)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtPickNo)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtItemCD)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.dtpEnd)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtpBgn)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.optSupply)
        Me.Controls.Add(Me.optShipment)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimumSize = New System.Drawing.Size(1000, 500)
        Me.Name = "SMF1300"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMF1300"
        CType(Me.dgvMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label2 As Label
    Friend WithEvents optShipment As RadioButton
    Friend WithEvents optSupply As RadioButton
    Friend WithEvents lblDate As Label
    Friend WithEvents dtpBgn As DrabeNor.DatePickerEx
    Friend WithEvents Label3 As Label
    Friend WithEvents dtpEnd As DrabeNor.DatePickerEx
    Friend WithEvents Label11 As Label
    Friend WithEvents txtItemCD As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtPickNo As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents cmbStatus As ComboBox
    Friend WithEvents btnFillter As Button
    Friend WithEvents lblRecCnt As Label
    Friend WithEvents dgvMain As DataGridView
    Friend WithEvents btnAssign As Button
    Friend WithEvents btnRelease As Button
    Friend WithEvents btnPrint As Button
    Friend WithEvents btnAdd As Button
    Friend WithEvents btnEdit As Button
    Friend WithEvents btnQuit As Button
End Class
