<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mFrmH5015SK_プリント範囲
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CntHP = New cntHaedPanel.cntHeadPanel()
        Me.CntFP = New cntFkeyPanel.cntFkeyPanel()
        Me.lbl店舗 = New System.Windows.Forms.Label()
        Me.txt店舗From = New System.Windows.Forms.TextBox()
        Me.lbl年月 = New System.Windows.Forms.Label()
        Me.txt年月From = New System.Windows.Forms.TextBox()
        Me.rbn同日付 = New System.Windows.Forms.RadioButton()
        Me.rbn同曜日 = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'CntHP
        '
        Me.CntHP.Location = New System.Drawing.Point(0, 0)
        Me.CntHP.Name = "CntHP"
        Me.CntHP.Size = New System.Drawing.Size(1014, 101)
        Me.CntHP.TabStop = False
        '
        'CntFP
        '
        Me.CntFP.Location = New System.Drawing.Point(0, 614)
        Me.CntFP.Name = "CntFP"
        Me.CntFP.Size = New System.Drawing.Size(1014, 99)
        Me.CntFP.TabStop = False
        '
        'lbl店舗
        '
        Me.lbl店舗.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl店舗.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl店舗.Location = New System.Drawing.Point(250, 220)
        Me.lbl店舗.Name = "lbl店舗"
        Me.lbl店舗.Size = New System.Drawing.Size(150, 28)
        Me.lbl店舗.Text = "店舗:"
        Me.lbl店舗.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txt店舗From
        '
        Me.txt店舗From.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt店舗From.Location = New System.Drawing.Point(406, 220)
        Me.txt店舗From.MaxLength = 5
        Me.txt店舗From.Name = "txt店舗From"
        Me.txt店舗From.Size = New System.Drawing.Size(100, 27)
        Me.txt店舗From.TabIndex = 0
        '
        'lbl年月
        '
        Me.lbl年月.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl年月.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl年月.Location = New System.Drawing.Point(250, 280)
        Me.lbl年月.Name = "lbl年月"
        Me.lbl年月.Size = New System.Drawing.Size(150, 28)
        Me.lbl年月.Text = "年月:"
        Me.lbl年月.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txt年月From
        '
        Me.txt年月From.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt年月From.Location = New System.Drawing.Point(406, 280)
        Me.txt年月From.MaxLength = 7
        Me.txt年月From.Name = "txt年月From"
        Me.txt年月From.Size = New System.Drawing.Size(100, 27)
        Me.txt年月From.TabIndex = 1
        '
        'rbn同日付
        '
        Me.rbn同日付.Checked = True
        Me.rbn同日付.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbn同日付.Location = New System.Drawing.Point(406, 340)
        Me.rbn同日付.Name = "rbn同日付"
        Me.rbn同日付.Size = New System.Drawing.Size(160, 28)
        Me.rbn同日付.TabIndex = 2
        Me.rbn同日付.Text = "昨年同日付"
        '
        'rbn同曜日
        '
        Me.rbn同曜日.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbn同曜日.Location = New System.Drawing.Point(580, 340)
        Me.rbn同曜日.Name = "rbn同曜日"
        Me.rbn同曜日.Size = New System.Drawing.Size(160, 28)
        Me.rbn同曜日.TabIndex = 3
        Me.rbn同曜日.Text = "昨年同曜日"
        '
        'mFrmH5015SK_プリント範囲
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1013, 713)
        Me.Controls.Add(Me.rbn同曜日)
        Me.Controls.Add(Me.rbn同日付)
        Me.Controls.Add(Me.txt年月From)
        Me.Controls.Add(Me.lbl年月)
        Me.Controls.Add(Me.txt店舗From)
        Me.Controls.Add(Me.lbl店舗)
        Me.Controls.Add(Me.CntFP)
        Me.Controls.Add(Me.CntHP)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "mFrmH5015SK_プリント範囲"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CntHP As cntHaedPanel.cntHeadPanel
    Friend WithEvents CntFP As cntFkeyPanel.cntFkeyPanel
    Public WithEvents lbl店舗 As System.Windows.Forms.Label
    Public WithEvents txt店舗From As System.Windows.Forms.TextBox
    Public WithEvents lbl年月 As System.Windows.Forms.Label
    Public WithEvents txt年月From As System.Windows.Forms.TextBox
    Public WithEvents rbn同日付 As System.Windows.Forms.RadioButton
    Public WithEvents rbn同曜日 As System.Windows.Forms.RadioButton
End Class
