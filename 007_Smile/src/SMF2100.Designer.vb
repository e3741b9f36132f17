<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMF2100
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SMF2100))
        Me.dgvMain = New System.Windows.Forms.DataGridView()
        Me.lblRecCnt = New System.Windows.Forms.Label()
        Me.btnFillter = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnMakeCsv = New System.Windows.Forms.Button()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.txtItemCD = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtLocation = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpIoEnd = New DrabeNor.DatePickerEx()
        Me.dtpIoBgn = New DrabeNor.DatePickerEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSlipNo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtItemName = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkShipment = New System.Windows.Forms.CheckBox()
        Me.chkAdjust = New System.Windows.Forms.CheckBox()
        Me.chkRackIn = New System.Windows.Forms.CheckBox()
        Me.chkArrival = New System.Windows.Forms.CheckBox()
        Me.chkRackOut = New System.Windows.Forms.CheckBox()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        CType(Me.dgvMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvMain
        '
        Me.dgvMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvMain.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvMain.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMain.Location = New System.Drawing.Point(12, 153)
        Me.dgvMain.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.dgvMain.Name = "dgvMain"
        Me.dgvMain.RowTemplate.Height = 21
        Me.dgvMain.Size = New System.Drawing.Size(859, 259)
        Me.dgvMain.TabIndex = 20
        '
        'lblRecCnt
        '
        Me.lblRecCnt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRecCnt.Location = New System.Drawing.Point(629, 119)
        Me.lblRecCnt.Name = "lblRecCnt"
        Me.lblRecCnt.Size = New System.Drawing.Size(165, 29)
        Me.lblRecCnt.TabIndex = 18
        Me.lblRecCnt.Text = "抽出件数：XX,XXX件"
        Me.lblRecCnt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnFillter
        '
        Me.btnFillter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFillter.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnFillter.Image = CType(resources.GetObject("btnFillter.Image"), System.Drawing.Image)
        Me.btnFillter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFillter.Location = New System.Drawing.Point(800, 118)
        Me.btnFillter.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnFillter.Name = "btnFillter"
        Me.btnFillter.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnFillter.Size = New System.Drawing.Size(71, 30)
        Me.btnFillter.TabIndex = 19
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
        Me.Label2.Size = New System.Drawing.Size(883, 32)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "受払履歴照会"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.btnMakeCsv.TabIndex = 21
        Me.btnMakeCsv.Text = "CSV出力"
        Me.btnMakeCsv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnMakeCsv.UseVisualStyleBackColor = True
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
        Me.btnQuit.TabIndex = 24
        Me.btnQuit.Text = "戻る"
        Me.btnQuit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'txtItemCD
        '
        Me.txtItemCD.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtItemCD.Location = New System.Drawing.Point(109, 78)
        Me.txtItemCD.MaxLength = 20
        Me.txtItemCD.Name = "txtItemCD"
        Me.txtItemCD.Size = New System.Drawing.Size(101, 27)
        Me.txtItemCD.TabIndex = 10
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.LightCyan
        Me.Label11.Location = New System.Drawing.Point(12, 78)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(92, 27)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "アイテムNO"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLocation
        '
        Me.txtLocation.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLocation.Location = New System.Drawing.Point(453, 43)
        Me.txtLocation.MaxLength = 20
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(101, 27)
        Me.txtLocation.TabIndex = 6
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.LightCyan
        Me.Label12.Location = New System.Drawing.Point(355, 43)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(92, 27)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "ロケ"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Location = New System.Drawing.Point(219, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 27)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "～"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dtpIoEnd
        '
        Me.dtpIoEnd.ButtomWidth = 12
        Me.dtpIoEnd.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dtpIoEnd.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtpIoEnd.Location = New System.Drawing.Point(246, 43)
        Me.dtpIoEnd.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dtpIoEnd.MonthSelectMode = False
        Me.dtpIoEnd.Name = "dtpIoEnd"
        Me.dtpIoEnd.Size = New System.Drawing.Size(102, 27)
        Me.dtpIoEnd.TabIndex = 4
        Me.dtpIoEnd.Value = New Date(0)
        '
        'dtpIoBgn
        '
        Me.dtpIoBgn.ButtomWidth = 12
        Me.dtpIoBgn.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dtpIoBgn.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtpIoBgn.Location = New System.Drawing.Point(109, 43)
        Me.dtpIoBgn.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dtpIoBgn.MonthSelectMode = False
        Me.dtpIoBgn.Name = "dtpIoBgn"
        Me.dtpIoBgn.Size = New System.Drawing.Size(101, 27)
        Me.dtpIoBgn.TabIndex = 2
        Me.dtpIoBgn.Value = New Date(0)
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.LightCyan
        Me.Label5.Location = New System.Drawing.Point(13, 43)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 27)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "受払日"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSlipNo
        '
        Me.txtSlipNo.Location = New System.Drawing.Point(658, 43)
        Me.txtSlipNo.MaxLength = 20
        Me.txtSlipNo.Name = "txtSlipNo"
        Me.txtSlipNo.Size = New System.Drawing.Size(101, 27)
        Me.txtSlipNo.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.LightCyan
        Me.Label1.Location = New System.Drawing.Point(560, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 27)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "伝票番号"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemName
        '
        Me.txtItemName.Location = New System.Drawing.Point(316, 78)
        Me.txtItemName.MaxLength = 50
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.Size = New System.Drawing.Size(238, 27)
        Me.txtItemName.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.LightCyan
        Me.Label7.Location = New System.Drawing.Point(219, 78)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 27)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "アイテム名"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkShipment
        '
        Me.chkShipment.BackColor = System.Drawing.Color.PaleGreen
        Me.chkShipment.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkShipment.Location = New System.Drawing.Point(110, 119)
        Me.chkShipment.Name = "chkShipment"
        Me.chkShipment.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chkShipment.Size = New System.Drawing.Size(91, 27)
        Me.chkShipment.TabIndex = 14
        Me.chkShipment.Text = basSmileCommon.ioDivShipment
        Me.chkShipment.UseVisualStyleBackColor = False
        '
        'chkAdjust
        '
        Me.chkAdjust.BackColor = System.Drawing.Color.Pink
        Me.chkAdjust.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkAdjust.Location = New System.Drawing.Point(393, 119)
        Me.chkAdjust.Name = "chkAdjust"
        Me.chkAdjust.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chkAdjust.Size = New System.Drawing.Size(91, 27)
        Me.chkAdjust.TabIndex = 17
        Me.chkAdjust.Text = basSmileCommon.ioDivAdjusment
        Me.chkAdjust.UseVisualStyleBackColor = False
        '
        'chkRackIn
        '
        Me.chkRackIn.BackColor = System.Drawing.Color.LightYellow
        Me.chkRackIn.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRackIn.Location = New System.Drawing.Point(207, 119)
        Me.chkRackIn.Name = "chkRackIn"
        Me.chkRackIn.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chkRackIn.Size = New System.Drawing.Size(87, 27)
        Me.chkRackIn.TabIndex = 15
        Me.chkRackIn.Text = basSmileCommon.ioDivRackIn
        Me.chkRackIn.UseVisualStyleBackColor = False
        '
        'chkArrival
        '
        Me.chkArrival.BackColor = System.Drawing.Color.LightCyan
        Me.chkArrival.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkArrival.Location = New System.Drawing.Point(13, 119)
        Me.chkArrival.Name = "chkArrival"
        Me.chkArrival.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chkArrival.Size = New System.Drawing.Size(91, 27)
        Me.chkArrival.TabIndex = 13
        Me.chkArrival.Text = basSmileCommon.ioDivArrval
        Me.chkArrival.UseVisualStyleBackColor = False
        '
        'chkRackOut
        '
        Me.chkRackOut.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.chkRackOut.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRackOut.Location = New System.Drawing.Point(300, 119)
        Me.chkRackOut.Name = "chkRackOut"
        Me.chkRackOut.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chkRackOut.Size = New System.Drawing.Size(87, 27)
        Me.chkRackOut.TabIndex = 16
        Me.chkRackOut.Text = basSmileCommon.ioDivRackOut
        Me.chkRackOut.UseVisualStyleBackColor = False
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.Image = CType(resources.GetObject("btnEdit.Image"), System.Drawing.Image)
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit.Location = New System.Drawing.Point(690, 419)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnEdit.Size = New System.Drawing.Size(99, 30)
        Me.btnEdit.TabIndex = 23
        Me.btnEdit.Text = "受払修正"
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.Location = New System.Drawing.Point(560, 419)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnAdd.Size = New System.Drawing.Size(124, 30)
        Me.btnAdd.TabIndex = 22
        Me.btnAdd.Text = "新規受払入力"
        Me.btnAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'SMF2100
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(884, 461)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.chkRackOut)
        Me.Controls.Add(Me.chkShipment)
        Me.Controls.Add(Me.chkAdjust)
        Me.Controls.Add(Me.chkRackIn)
        Me.Controls.Add(Me.chkArrival)
        Me.Controls.Add(Me.txtItemName)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtSlipNo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtpIoEnd)
        Me.Controls.Add(Me.dtpIoBgn)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtLocation)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtItemCD)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.btnMakeCsv)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnFillter)
        Me.Controls.Add(Me.lblRecCnt)
        Me.Controls.Add(Me.dgvMain)
        Me.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimumSize = New System.Drawing.Size(900, 500)
        Me.Name = "SMF2100"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMF2100"
        CType(Me.dgvMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvMain As System.Windows.Forms.DataGridView
    Friend WithEvents lblRecCnt As System.Windows.Forms.Label
    Friend WithEvents btnFillter As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnMakeCsv As System.Windows.Forms.Button
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents txtItemCD As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtLocation As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpIoEnd As DrabeNor.DatePickerEx
    Friend WithEvents dtpIoBgn As DrabeNor.DatePickerEx
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSlipNo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtItemName As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkShipment As System.Windows.Forms.CheckBox
    Friend WithEvents chkAdjust As System.Windows.Forms.CheckBox
    Friend WithEvents chkRackIn As System.Windows.Forms.CheckBox
    Friend WithEvents chkArrival As System.Windows.Forms.CheckBox
    Friend WithEvents chkRackOut As System.Windows.Forms.CheckBox
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
End Class
