<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataBaseConnectionMaster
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataBaseConnectionMaster))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtConnectionName = New ZenvaVex.CustomControl.cctTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtConnectionDesc = New ZenvaVex.CustomControl.cctTextBox
        Me.txtConnectString = New ZenvaVex.CustomControl.cctTextBox
        Me.txtViewConnectString = New ZenvaVex.CustomControl.cctTextBox
        Me.cmdEntry = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "表示名"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "摘要"
        '
        'txtConnectionName
        '
        Me.txtConnectionName.BlackList = ""
        Me.txtConnectionName.clrError = System.Drawing.Color.Pink
        Me.txtConnectionName.clrGotFocus = System.Drawing.Color.Yellow
        Me.txtConnectionName.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.txtConnectionName.FormatString = ""
        Me.txtConnectionName.Location = New System.Drawing.Point(103, 12)
        Me.txtConnectionName.MaxDate = New Date(9999, 12, 31, 0, 0, 0, 0)
        Me.txtConnectionName.MaxFigure = CType(7, Short)
        Me.txtConnectionName.MaxLength = CType(30, Short)
        Me.txtConnectionName.MaxTime = New Date(1, 1, 1, 23, 59, 59, 0)
        Me.txtConnectionName.MaxValue = 2147483647
        Me.txtConnectionName.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.txtConnectionName.MinTime = New Date(CType(0, Long))
        Me.txtConnectionName.MinValue = -2147483648
        Me.txtConnectionName.Name = "txtConnectionName"
        Me.txtConnectionName.Size = New System.Drawing.Size(217, 20)
        Me.txtConnectionName.StyleMode = ZenvaVex.CustomControl.cctTextBox.genm_StyleMode.NormalMode
        Me.txtConnectionName.TabIndex = 2
        Me.txtConnectionName.Value = ""
        Me.txtConnectionName.WhiteList = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "接続文字列"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 249)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "接続情報"
        '
        'txtConnectionDesc
        '
        Me.txtConnectionDesc.BlackList = ""
        Me.txtConnectionDesc.clrError = System.Drawing.Color.Pink
        Me.txtConnectionDesc.clrGotFocus = System.Drawing.Color.Yellow
        Me.txtConnectionDesc.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.txtConnectionDesc.FormatString = ""
        Me.txtConnectionDesc.Location = New System.Drawing.Point(103, 38)
        Me.txtConnectionDesc.MaxDate = New Date(9999, 12, 31, 0, 0, 0, 0)
        Me.txtConnectionDesc.MaxFigure = CType(7, Short)
        Me.txtConnectionDesc.MaxLength = CType(60, Short)
        Me.txtConnectionDesc.MaxTime = New Date(1, 1, 1, 23, 59, 59, 0)
        Me.txtConnectionDesc.MaxValue = 2147483647
        Me.txtConnectionDesc.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.txtConnectionDesc.MinTime = New Date(CType(0, Long))
        Me.txtConnectionDesc.MinValue = -2147483648
        Me.txtConnectionDesc.Name = "txtConnectionDesc"
        Me.txtConnectionDesc.Size = New System.Drawing.Size(427, 20)
        Me.txtConnectionDesc.StyleMode = ZenvaVex.CustomControl.cctTextBox.genm_StyleMode.NormalMode
        Me.txtConnectionDesc.TabIndex = 5
        Me.txtConnectionDesc.Value = ""
        Me.txtConnectionDesc.WhiteList = ""
        '
        'txtConnectString
        '
        Me.txtConnectString.BlackList = ""
        Me.txtConnectString.clrError = System.Drawing.Color.Pink
        Me.txtConnectString.clrGotFocus = System.Drawing.Color.Yellow
        Me.txtConnectString.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.txtConnectString.FormatString = ""
        Me.txtConnectString.Location = New System.Drawing.Point(103, 64)
        Me.txtConnectString.MaxDate = New Date(9999, 12, 31, 0, 0, 0, 0)
        Me.txtConnectString.MaxFigure = CType(7, Short)
        Me.txtConnectString.MaxLength = CType(60, Short)
        Me.txtConnectString.MaxTime = New Date(1, 1, 1, 23, 59, 59, 0)
        Me.txtConnectString.MaxValue = 2147483647
        Me.txtConnectString.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.txtConnectString.MinTime = New Date(CType(0, Long))
        Me.txtConnectString.MinValue = -2147483648
        Me.txtConnectString.Multiline = True
        Me.txtConnectString.Name = "txtConnectString"
        Me.txtConnectString.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtConnectString.Size = New System.Drawing.Size(427, 176)
        Me.txtConnectString.StyleMode = ZenvaVex.CustomControl.cctTextBox.genm_StyleMode.NormalMode
        Me.txtConnectString.TabIndex = 6
        Me.txtConnectString.Value = ""
        Me.txtConnectString.WhiteList = ""
        '
        'txtViewConnectString
        '
        Me.txtViewConnectString.BlackList = ""
        Me.txtViewConnectString.clrError = System.Drawing.Color.Pink
        Me.txtViewConnectString.clrGotFocus = System.Drawing.Color.Yellow
        Me.txtViewConnectString.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.txtViewConnectString.FormatString = ""
        Me.txtViewConnectString.Location = New System.Drawing.Point(103, 246)
        Me.txtViewConnectString.MaxDate = New Date(9999, 12, 31, 0, 0, 0, 0)
        Me.txtViewConnectString.MaxFigure = CType(7, Short)
        Me.txtViewConnectString.MaxLength = CType(60, Short)
        Me.txtViewConnectString.MaxTime = New Date(1, 1, 1, 23, 59, 59, 0)
        Me.txtViewConnectString.MaxValue = 2147483647
        Me.txtViewConnectString.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.txtViewConnectString.MinTime = New Date(CType(0, Long))
        Me.txtViewConnectString.MinValue = -2147483648
        Me.txtViewConnectString.Name = "txtViewConnectString"
        Me.txtViewConnectString.Size = New System.Drawing.Size(427, 20)
        Me.txtViewConnectString.StyleMode = ZenvaVex.CustomControl.cctTextBox.genm_StyleMode.NormalMode
        Me.txtViewConnectString.TabIndex = 7
        Me.txtViewConnectString.Value = ""
        Me.txtViewConnectString.WhiteList = ""
        '
        'cmdEntry
        '
        Me.cmdEntry.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdEntry.Location = New System.Drawing.Point(12, 285)
        Me.cmdEntry.Name = "cmdEntry"
        Me.cmdEntry.Size = New System.Drawing.Size(75, 23)
        Me.cmdEntry.TabIndex = 8
        Me.cmdEntry.Text = "登録"
        Me.cmdEntry.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(455, 285)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 9
        Me.cmdCancel.Text = "キャンセル"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmDataBaseConnectionMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(541, 320)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdEntry)
        Me.Controls.Add(Me.txtViewConnectString)
        Me.Controls.Add(Me.txtConnectString)
        Me.Controls.Add(Me.txtConnectionDesc)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtConnectionName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDataBaseConnectionMaster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "接続情報マスター"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtConnectionName As ZenvaVex.CustomControl.cctTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtConnectionDesc As ZenvaVex.CustomControl.cctTextBox
    Friend WithEvents txtConnectString As ZenvaVex.CustomControl.cctTextBox
    Friend WithEvents txtViewConnectString As ZenvaVex.CustomControl.cctTextBox
    Friend WithEvents cmdEntry As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
