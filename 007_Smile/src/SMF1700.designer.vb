<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMF1700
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SMF1700))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.txtOutputFolder = New System.Windows.Forms.TextBox()
        Me.btnRefFolder = New System.Windows.Forms.Button()
        Me.optNewOutput = New System.Windows.Forms.RadioButton()
        Me.optReOutput = New System.Windows.Forms.RadioButton()
        Me.lblOutputCondition = New System.Windows.Forms.Label()
        Me.dpeEnd = New DrabeNor.DatePickerEx()
        Me.dpeBgn = New DrabeNor.DatePickerEx()
        Me.lblKara = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.bgWorker = New System.ComponentModel.BackgroundWorker()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(-1, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Label2.Size = New System.Drawing.Size(436, 32)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "入出庫実績出力"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDescription.Location = New System.Drawing.Point(16, 45)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(114, 24)
        Me.lblDescription.TabIndex = 1
        Me.lblDescription.Text = "出力先フォルダ"
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnQuit
        '
        Me.btnQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnQuit.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnQuit.Image = CType(resources.GetObject("btnQuit.Image"), System.Drawing.Image)
        Me.btnQuit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnQuit.Location = New System.Drawing.Point(345, 219)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnQuit.Size = New System.Drawing.Size(77, 30)
        Me.btnQuit.TabIndex = 7
        Me.btnQuit.Text = "戻る"
        Me.btnQuit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExport.Image = CType(resources.GetObject("btnExport.Image"), System.Drawing.Image)
        Me.btnExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExport.Location = New System.Drawing.Point(199, 219)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnExport.Size = New System.Drawing.Size(140, 30)
        Me.btnExport.TabIndex = 6
        Me.btnExport.Text = "入出庫実績出力"
        Me.btnExport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'txtOutputFolder
        '
        Me.txtOutputFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOutputFolder.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtOutputFolder.Location = New System.Drawing.Point(16, 72)
        Me.txtOutputFolder.Name = "txtOutputFolder"
        Me.txtOutputFolder.Size = New System.Drawing.Size(376, 27)
        Me.txtOutputFolder.TabIndex = 2
        '
        'btnRefFolder
        '
        Me.btnRefFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefFolder.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRefFolder.Image = CType(resources.GetObject("btnRefFolder.Image"), System.Drawing.Image)
        Me.btnRefFolder.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefFolder.Location = New System.Drawing.Point(392, 71)
        Me.btnRefFolder.Name = "btnRefFolder"
        Me.btnRefFolder.Padding = New System.Windows.Forms.Padding(3)
        Me.btnRefFolder.Size = New System.Drawing.Size(30, 29)
        Me.btnRefFolder.TabIndex = 3
        Me.btnRefFolder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRefFolder.UseVisualStyleBackColor = True
        '
        'optNewOutput
        '
        Me.optNewOutput.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optNewOutput.Location = New System.Drawing.Point(17, 24)
        Me.optNewOutput.Name = "optNewOutput"
        Me.optNewOutput.Size = New System.Drawing.Size(88, 24)
        Me.optNewOutput.TabIndex = 0
        Me.optNewOutput.TabStop = True
        Me.optNewOutput.Text = "未出力分"
        Me.optNewOutput.UseVisualStyleBackColor = True
        '
        'optReOutput
        '
        Me.optReOutput.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optReOutput.Location = New System.Drawing.Point(17, 50)
        Me.optReOutput.Name = "optReOutput"
        Me.optReOutput.Size = New System.Drawing.Size(88, 24)
        Me.optReOutput.TabIndex = 1
        Me.optReOutput.TabStop = True
        Me.optReOutput.Text = "再出力"
        Me.optReOutput.UseVisualStyleBackColor = True
        '
        'lblOutputCondition
        '
        Me.lblOutputCondition.BackColor = System.Drawing.Color.Transparent
        Me.lblOutputCondition.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblOutputCondition.Location = New System.Drawing.Point(111, 50)
        Me.lblOutputCondition.Name = "lblOutputCondition"
        Me.lblOutputCondition.Size = New System.Drawing.Size(42, 24)
        Me.lblOutputCondition.TabIndex = 2
        Me.lblOutputCondition.Text = "納期"
        Me.lblOutputCondition.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dpeEnd
        '
        Me.dpeEnd.ButtomWidth = 12
        Me.dpeEnd.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dpeEnd.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dpeEnd.Location = New System.Drawing.Point(290, 49)
        Me.dpeEnd.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dpeEnd.MonthSelectMode = False
        Me.dpeEnd.Name = "dpeEnd"
        Me.dpeEnd.Size = New System.Drawing.Size(98, 27)
        Me.dpeEnd.TabIndex = 5
        Me.dpeEnd.Value = New Date(0L)
        '
        'dpeBgn
        '
        Me.dpeBgn.ButtomWidth = 12
        Me.dpeBgn.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dpeBgn.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dpeBgn.Location = New System.Drawing.Point(160, 49)
        Me.dpeBgn.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dpeBgn.MonthSelectMode = False
        Me.dpeBgn.Name = "dpeBgn"
        Me.dpeBgn.Size = New System.Drawing.Size(98, 27)
        Me.dpeBgn.TabIndex = 3
        Me.dpeBgn.Value = New Date(0L)
        '
        'lblKara
        '
        Me.lblKara.BackColor = System.Drawing.Color.Transparent
        Me.lblKara.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKara.Location = New System.Drawing.Point(263, 50)
        Me.lblKara.Name = "lblKara"
        Me.lblKara.Size = New System.Drawing.Size(22, 24)
        Me.lblKara.TabIndex = 4
        Me.lblKara.Text = "～"
        Me.lblKara.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblKara)
        Me.GroupBox1.Controls.Add(Me.dpeBgn)
        Me.GroupBox1.Controls.Add(Me.dpeEnd)
        Me.GroupBox1.Controls.Add(Me.lblOutputCondition)
        Me.GroupBox1.Controls.Add(Me.optReOutput)
        Me.GroupBox1.Controls.Add(Me.optNewOutput)
        Me.GroupBox1.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(16, 110)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(406, 91)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "出力条件"
        '
        'bgWorker
        '
        Me.bgWorker.WorkerReportsProgress = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(12, 219)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.btnCancel.Size = New System.Drawing.Size(113, 30)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.TabStop = False
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblProgress
        '
        Me.lblProgress.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress.ForeColor = System.Drawing.Color.Blue
        Me.lblProgress.Location = New System.Drawing.Point(131, 219)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(208, 30)
        Me.lblProgress.TabIndex = 8
        Me.lblProgress.Text = "入庫実績作成中…  XXXX/XXXX"
        Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SMF1700
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(434, 261)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnRefFolder)
        Me.Controls.Add(Me.txtOutputFolder)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.lblProgress)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(450, 300)
        Me.Name = "SMF1700"
        Me.Text = "SMF1700"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label2 As Label
    Friend WithEvents lblDescription As Label
    Friend WithEvents btnQuit As Button
    Friend WithEvents btnExport As Button
    Friend WithEvents txtOutputFolder As TextBox
    Friend WithEvents btnRefFolder As Button
    Friend WithEvents optNewOutput As RadioButton
    Friend WithEvents optReOutput As RadioButton
    Friend WithEvents lblOutputCondition As Label
    Friend WithEvents dpeEnd As DrabeNor.DatePickerEx
    Friend WithEvents dpeBgn As DrabeNor.DatePickerEx
    Friend WithEvents lblKara As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents bgWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnCancel As Button
    Friend WithEvents lblProgress As Label
End Class
