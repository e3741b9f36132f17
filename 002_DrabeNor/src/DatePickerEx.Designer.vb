<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatePickerEx
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.mskTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.btnViewCal = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'mskTextBox
        '
        Me.mskTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mskTextBox.BackColor = System.Drawing.Color.White
        Me.mskTextBox.Location = New System.Drawing.Point(0, 0)
        Me.mskTextBox.Mask = "0000/00/00"
        Me.mskTextBox.Name = "mskTextBox"
        Me.mskTextBox.Size = New System.Drawing.Size(150, 19)
        Me.mskTextBox.TabIndex = 0
        Me.mskTextBox.ValidatingType = GetType(Date)
        '
        'btnViewCal
        '
        Me.btnViewCal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnViewCal.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnViewCal.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.btnViewCal.Image = My.Resources.Resources.dropbtn
        Me.btnViewCal.Location = New System.Drawing.Point(132, 0)
        Me.btnViewCal.Name = "btnViewCal"
        Me.btnViewCal.Size = New System.Drawing.Size(12, 19)
        Me.btnViewCal.TabIndex = 1
        Me.btnViewCal.UseVisualStyleBackColor = True
        '
        'DatePickerEx
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnViewCal)
        Me.Controls.Add(Me.mskTextBox)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "DatePickerEx"
        Me.Size = New System.Drawing.Size(150, 19)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mskTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents btnViewCal As System.Windows.Forms.Button

End Class
