<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SMF9210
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SMF9210))
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtContents = New System.Windows.Forms.TextBox()
        Me.lblLogID = New System.Windows.Forms.Label()
        Me.lblVerCap = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblLogDateTime = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblLogDiv = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblProgramID = New System.Windows.Forms.Label()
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
        Me.lblTitle.Size = New System.Drawing.Size(806, 32)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "ログ詳細"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtContents
        '
        Me.txtContents.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtContents.BackColor = System.Drawing.Color.LightYellow
        Me.txtContents.Location = New System.Drawing.Point(0, 57)
        Me.txtContents.MaxLength = 0
        Me.txtContents.Multiline = True
        Me.txtContents.Name = "txtContents"
        Me.txtContents.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtContents.Size = New System.Drawing.Size(806, 204)
        Me.txtContents.TabIndex = 9
        Me.txtContents.TabStop = False
        '
        'lblLogID
        '
        Me.lblLogID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLogID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLogID.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblLogID.Location = New System.Drawing.Point(38, 32)
        Me.lblLogID.Name = "lblLogID"
        Me.lblLogID.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblLogID.Size = New System.Drawing.Size(81, 25)
        Me.lblLogID.TabIndex = 2
        Me.lblLogID.Text = "123"
        Me.lblLogID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVerCap
        '
        Me.lblVerCap.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblVerCap.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVerCap.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblVerCap.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVerCap.Location = New System.Drawing.Point(0, 32)
        Me.lblVerCap.Name = "lblVerCap"
        Me.lblVerCap.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblVerCap.Size = New System.Drawing.Size(38, 25)
        Me.lblVerCap.TabIndex = 1
        Me.lblVerCap.Text = "ID"
        Me.lblVerCap.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(119, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Label1.Size = New System.Drawing.Size(44, 25)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "日時"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLogDateTime
        '
        Me.lblLogDateTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLogDateTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLogDateTime.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblLogDateTime.Location = New System.Drawing.Point(163, 32)
        Me.lblLogDateTime.Name = "lblLogDateTime"
        Me.lblLogDateTime.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblLogDateTime.Size = New System.Drawing.Size(163, 25)
        Me.lblLogDateTime.TabIndex = 4
        Me.lblLogDateTime.Text = "2022/22/22 22:22:22"
        Me.lblLogDateTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(326, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Label3.Size = New System.Drawing.Size(44, 25)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "区分"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLogDiv
        '
        Me.lblLogDiv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLogDiv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLogDiv.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblLogDiv.Location = New System.Drawing.Point(370, 32)
        Me.lblLogDiv.Name = "lblLogDiv"
        Me.lblLogDiv.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblLogDiv.Size = New System.Drawing.Size(155, 25)
        Me.lblLogDiv.TabIndex = 6
        Me.lblLogDiv.Text = "2022/22/22 22:22:22"
        Me.lblLogDiv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(525, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Label2.Size = New System.Drawing.Size(100, 25)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "プログラムID"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgramID
        '
        Me.lblProgramID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProgramID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblProgramID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProgramID.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgramID.Location = New System.Drawing.Point(625, 32)
        Me.lblProgramID.Name = "lblProgramID"
        Me.lblProgramID.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblProgramID.Size = New System.Drawing.Size(181, 25)
        Me.lblProgramID.TabIndex = 8
        Me.lblProgramID.Text = "2022/22/22 22:22:22"
        Me.lblProgramID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SMF9210
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(806, 261)
        Me.Controls.Add(Me.lblProgramID)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblLogDiv)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblLogDateTime)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblLogID)
        Me.Controls.Add(Me.lblVerCap)
        Me.Controls.Add(Me.txtContents)
        Me.Controls.Add(Me.lblTitle)
        Me.Font = New System.Drawing.Font("メイリオ", 9.75!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MinimumSize = New System.Drawing.Size(500, 300)
        Me.Name = "SMF9210"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMF9210"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As Label
    Friend WithEvents txtContents As TextBox
    Friend WithEvents lblLogID As Label
    Friend WithEvents lblVerCap As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents lblLogDateTime As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lblLogDiv As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents lblProgramID As Label
End Class
