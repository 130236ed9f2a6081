<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctItemLine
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
        Me.lblCaption = New System.Windows.Forms.Label
        Me.txtValue = New ZenvaVex.CustomControl.cctTextBox
        Me.SuspendLayout()
        '
        'lblCaption
        '
        Me.lblCaption.AutoSize = True
        Me.lblCaption.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCaption.Location = New System.Drawing.Point(-3, 3)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(55, 13)
        Me.lblCaption.TabIndex = 0
        Me.lblCaption.Text = "Label1"
        '
        'txtValue
        '
        Me.txtValue.BlackList = ""
        Me.txtValue.clrError = System.Drawing.Color.Pink
        Me.txtValue.clrGotFocus = System.Drawing.Color.Yellow
        Me.txtValue.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.txtValue.FormatString = ""
        Me.txtValue.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtValue.Location = New System.Drawing.Point(178, 0)
        Me.txtValue.MaxDate = New Date(9999, 12, 31, 0, 0, 0, 0)
        Me.txtValue.MaxFigure = 7
        Me.txtValue.MaxLength = 40
        Me.txtValue.MaxTime = New Date(1, 1, 1, 23, 59, 59, 0)
        Me.txtValue.MaxValue = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.txtValue.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.txtValue.MinTime = New Date(CType(0, Long))
        Me.txtValue.MinValue = New Decimal(New Integer() {-2147483648, 0, 0, -2147483648})
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(287, 20)
        Me.txtValue.StyleMode = ZenvaVex.CustomControl.cctTextBox.genm_StyleMode.ModeNone
        Me.txtValue.TabIndex = 1
        Me.txtValue.Value = ""
        Me.txtValue.WhiteList = ""
        '
        'uctItemLine
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtValue)
        Me.Controls.Add(Me.lblCaption)
        Me.Name = "uctItemLine"
        Me.Size = New System.Drawing.Size(468, 21)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents txtValue As ZenvaVex.CustomControl.cctTextBox

End Class
