<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMF9200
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SMF9200))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvMain = New DrabeNor.DataGridViewEx()
        Me.lblRecQty = New System.Windows.Forms.Label()
        Me.btnFillter = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.depLogDateEnd = New DrabeNor.DatePickerEx()
        Me.depLogDateBgn = New DrabeNor.DatePickerEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.mcbLogDiv = New DrabeNor.MulutiCombo()
        Me.lblLogDivName = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbProgID = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbUserName = New System.Windows.Forms.ComboBox()
        Me.txtContents = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnCsvExport = New System.Windows.Forms.Button()
        Me.btnQuit = New System.Windows.Forms.Button()
        CType(Me.dgvMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label1.Size = New System.Drawing.Size(834, 30)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ログ表示"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgvMain
        '
        Me.dgvMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvMain.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMain.Location = New System.Drawing.Point(12, 145)
        Me.dgvMain.Name = "dgvMain"
        Me.dgvMain.RowTemplate.Height = 21
        Me.dgvMain.Size = New System.Drawing.Size(810, 168)
        Me.dgvMain.TabIndex = 16
        '
        'lblRecQty
        '
        Me.lblRecQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRecQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblRecQty.Location = New System.Drawing.Point(631, 109)
        Me.lblRecQty.Name = "lblRecQty"
        Me.lblRecQty.Size = New System.Drawing.Size(110, 30)
        Me.lblRecQty.TabIndex = 14
        Me.lblRecQty.Text = "件数:XX,XXX件"
        Me.lblRecQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnFillter
        '
        Me.btnFillter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFillter.Image = CType(resources.GetObject("btnFillter.Image"), System.Drawing.Image)
        Me.btnFillter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFillter.Location = New System.Drawing.Point(745, 109)
        Me.btnFillter.Name = "btnFillter"
        Me.btnFillter.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnFillter.Size = New System.Drawing.Size(77, 30)
        Me.btnFillter.TabIndex = 15
        Me.btnFillter.Text = "抽出"
        Me.btnFillter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnFillter.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Location = New System.Drawing.Point(218, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 27)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "～"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'depLogDateEnd
        '
        Me.depLogDateEnd.ButtomWidth = 12
        Me.depLogDateEnd.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.depLogDateEnd.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.depLogDateEnd.Location = New System.Drawing.Point(245, 39)
        Me.depLogDateEnd.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.depLogDateEnd.MonthSelectMode = False
        Me.depLogDateEnd.Name = "depLogDateEnd"
        Me.depLogDateEnd.Size = New System.Drawing.Size(102, 27)
        Me.depLogDateEnd.TabIndex = 4
        Me.depLogDateEnd.Value = New Date(CType(0, Long))
        '
        'depLogDateBgn
        '
        Me.depLogDateBgn.ButtomWidth = 12
        Me.depLogDateBgn.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.depLogDateBgn.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.depLogDateBgn.Location = New System.Drawing.Point(109, 39)
        Me.depLogDateBgn.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.depLogDateBgn.MonthSelectMode = False
        Me.depLogDateBgn.Name = "depLogDateBgn"
        Me.depLogDateBgn.Size = New System.Drawing.Size(102, 27)
        Me.depLogDateBgn.TabIndex = 2
        Me.depLogDateBgn.Value = New Date(CType(0, Long))
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.LightCyan
        Me.Label2.Location = New System.Drawing.Point(12, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 27)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "ログ日付"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.LightCyan
        Me.Label3.Location = New System.Drawing.Point(367, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 27)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "ログ区分"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mcbLogDiv
        '
        Me.mcbLogDiv.DataColumnCount = 1
        Me.mcbLogDiv.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.mcbLogDiv.DropDownWidth = 200
        Me.mcbLogDiv.FormattingEnabled = True
        Me.mcbLogDiv.ListWidth = 200
        Me.mcbLogDiv.Location = New System.Drawing.Point(464, 39)
        Me.mcbLogDiv.Name = "mcbLogDiv"
        Me.mcbLogDiv.ReadOnly = False
        Me.mcbLogDiv.Size = New System.Drawing.Size(45, 28)
        Me.mcbLogDiv.TabIndex = 6
        '
        'lblLogDivName
        '
        Me.lblLogDivName.BackColor = System.Drawing.Color.LightYellow
        Me.lblLogDivName.Location = New System.Drawing.Point(515, 39)
        Me.lblLogDivName.Name = "lblLogDivName"
        Me.lblLogDivName.Size = New System.Drawing.Size(110, 27)
        Me.lblLogDivName.TabIndex = 7
        Me.lblLogDivName.Text = "ログ区分"
        Me.lblLogDivName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.LightCyan
        Me.Label6.Location = New System.Drawing.Point(12, 74)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(91, 29)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "プログラムID"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbProgID
        '
        Me.cmbProgID.FormattingEnabled = True
        Me.cmbProgID.Location = New System.Drawing.Point(109, 74)
        Me.cmbProgID.Name = "cmbProgID"
        Me.cmbProgID.Size = New System.Drawing.Size(177, 28)
        Me.cmbProgID.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.LightCyan
        Me.Label7.Location = New System.Drawing.Point(367, 73)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 27)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "実行者"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbUserName
        '
        Me.cmbUserName.FormattingEnabled = True
        Me.cmbUserName.Location = New System.Drawing.Point(464, 73)
        Me.cmbUserName.Name = "cmbUserName"
        Me.cmbUserName.Size = New System.Drawing.Size(161, 28)
        Me.cmbUserName.TabIndex = 11
        '
        'txtContents
        '
        Me.txtContents.Location = New System.Drawing.Point(109, 109)
        Me.txtContents.Name = "txtContents"
        Me.txtContents.Size = New System.Drawing.Size(516, 27)
        Me.txtContents.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.LightCyan
        Me.Label8.Location = New System.Drawing.Point(12, 109)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(91, 27)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "ログ内容"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCsvExport
        '
        Me.btnCsvExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCsvExport.Image = CType(resources.GetObject("btnCsvExport.Image"), System.Drawing.Image)
        Me.btnCsvExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCsvExport.Location = New System.Drawing.Point(12, 319)
        Me.btnCsvExport.Name = "btnCsvExport"
        Me.btnCsvExport.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnCsvExport.Size = New System.Drawing.Size(100, 30)
        Me.btnCsvExport.TabIndex = 17
        Me.btnCsvExport.Text = "CSV出力"
        Me.btnCsvExport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCsvExport.UseVisualStyleBackColor = True
        '
        'btnQuit
        '
        Me.btnQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnQuit.Image = CType(resources.GetObject("btnQuit.Image"), System.Drawing.Image)
        Me.btnQuit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnQuit.Location = New System.Drawing.Point(745, 319)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnQuit.Size = New System.Drawing.Size(77, 30)
        Me.btnQuit.TabIndex = 18
        Me.btnQuit.Text = "終了"
        Me.btnQuit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'SMF9200
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(834, 361)
        Me.Controls.Add(Me.btnCsvExport)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtContents)
        Me.Controls.Add(Me.cmbUserName)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmbProgID)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblLogDivName)
        Me.Controls.Add(Me.mcbLogDiv)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.depLogDateEnd)
        Me.Controls.Add(Me.depLogDateBgn)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblRecQty)
        Me.Controls.Add(Me.btnFillter)
        Me.Controls.Add(Me.dgvMain)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimumSize = New System.Drawing.Size(850, 400)
        Me.Name = "SMF9200"
        Me.Text = "SMF9200"
        CType(Me.dgvMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents dgvMain As DrabeNor.DataGridViewEx
    Friend WithEvents lblRecQty As Label
    Friend WithEvents btnFillter As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents depLogDateEnd As DrabeNor.DatePickerEx
    Friend WithEvents depLogDateBgn As DrabeNor.DatePickerEx
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents mcbLogDiv As DrabeNor.MulutiCombo
    Friend WithEvents lblLogDivName As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents cmbProgID As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents cmbUserName As ComboBox
    Friend WithEvents txtContents As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents btnCsvExport As Button
    Friend WithEvents btnQuit As Button
End Class
