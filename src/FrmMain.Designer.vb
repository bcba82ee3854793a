<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.btnEnd = New System.Windows.Forms.Button()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.txtFrom = New System.Windows.Forms.TextBox()
        Me.btnRefFrom = New System.Windows.Forms.Button()
        Me.txtToolTip = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optAND = New System.Windows.Forms.RadioButton()
        Me.optOR = New System.Windows.Forms.RadioButton()
        Me.lblOption = New System.Windows.Forms.Label()
        Me.txtFilter1 = New System.Windows.Forms.TextBox()
        Me.txtFilter2 = New System.Windows.Forms.TextBox()
        Me.txtFilter3 = New System.Windows.Forms.TextBox()
        Me.txtFilter4 = New System.Windows.Forms.TextBox()
        Me.txtFilter5 = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.BackColor = System.Drawing.Color.Gray
        Me.ListBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(4, 102)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(537, 316)
        Me.ListBox1.TabIndex = 0
        Me.ListBox1.TabStop = False
        '
        'btnEnd
        '
        Me.btnEnd.BackColor = System.Drawing.Color.Navy
        Me.btnEnd.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnEnd.ForeColor = System.Drawing.Color.White
        Me.btnEnd.Location = New System.Drawing.Point(3, 419)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(107, 32)
        Me.btnEnd.TabIndex = 5
        Me.btnEnd.Text = "End"
        Me.btnEnd.UseVisualStyleBackColor = False
        '
        'btnStart
        '
        Me.btnStart.BackColor = System.Drawing.Color.Green
        Me.btnStart.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnStart.ForeColor = System.Drawing.Color.White
        Me.btnStart.Location = New System.Drawing.Point(420, 419)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(120, 33)
        Me.btnStart.TabIndex = 4
        Me.btnStart.Text = "Start"
        Me.btnStart.UseVisualStyleBackColor = False
        '
        'txtFrom
        '
        Me.txtFrom.AllowDrop = True
        Me.txtFrom.BackColor = System.Drawing.Color.White
        Me.txtFrom.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFrom.Location = New System.Drawing.Point(4, 4)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(484, 19)
        Me.txtFrom.TabIndex = 0
        '
        'btnRefFrom
        '
        Me.btnRefFrom.BackColor = System.Drawing.Color.Green
        Me.btnRefFrom.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRefFrom.ForeColor = System.Drawing.Color.White
        Me.btnRefFrom.Location = New System.Drawing.Point(489, 3)
        Me.btnRefFrom.Name = "btnRefFrom"
        Me.btnRefFrom.Size = New System.Drawing.Size(51, 20)
        Me.btnRefFrom.TabIndex = 1
        Me.btnRefFrom.Text = "REF"
        Me.btnRefFrom.UseVisualStyleBackColor = False
        '
        'txtToolTip
        '
        Me.txtToolTip.BackColor = System.Drawing.Color.Yellow
        Me.txtToolTip.Location = New System.Drawing.Point(26, 23)
        Me.txtToolTip.Name = "txtToolTip"
        Me.txtToolTip.Size = New System.Drawing.Size(345, 19)
        Me.txtToolTip.TabIndex = 6
        Me.txtToolTip.Text = "1234567890"
        Me.txtToolTip.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.txtFilter5)
        Me.Panel1.Controls.Add(Me.txtFilter4)
        Me.Panel1.Controls.Add(Me.txtFilter3)
        Me.Panel1.Controls.Add(Me.txtFilter2)
        Me.Panel1.Controls.Add(Me.txtFilter1)
        Me.Panel1.Controls.Add(Me.lblOption)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Location = New System.Drawing.Point(5, 27)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(535, 74)
        Me.Panel1.TabIndex = 9
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optOR)
        Me.GroupBox1.Controls.Add(Me.optAND)
        Me.GroupBox1.ForeColor = System.Drawing.Color.White
        Me.GroupBox1.Location = New System.Drawing.Point(428, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(100, 37)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "条件選択"
        '
        'optAND
        '
        Me.optAND.AutoSize = True
        Me.optAND.Location = New System.Drawing.Point(6, 16)
        Me.optAND.Name = "optAND"
        Me.optAND.Size = New System.Drawing.Size(47, 16)
        Me.optAND.TabIndex = 0
        Me.optAND.TabStop = True
        Me.optAND.Text = "AND"
        Me.optAND.UseVisualStyleBackColor = True
        '
        'optOR
        '
        Me.optOR.AutoSize = True
        Me.optOR.Location = New System.Drawing.Point(58, 16)
        Me.optOR.Name = "optOR"
        Me.optOR.Size = New System.Drawing.Size(39, 16)
        Me.optOR.TabIndex = 1
        Me.optOR.TabStop = True
        Me.optOR.Text = "OR"
        Me.optOR.UseVisualStyleBackColor = True
        '
        'lblOption
        '
        Me.lblOption.AutoSize = True
        Me.lblOption.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblOption.ForeColor = System.Drawing.Color.White
        Me.lblOption.Location = New System.Drawing.Point(5, 3)
        Me.lblOption.Name = "lblOption"
        Me.lblOption.Size = New System.Drawing.Size(156, 19)
        Me.lblOption.TabIndex = 1
        Me.lblOption.Text = "フィルター指定"
        '
        'txtFilter1
        '
        Me.txtFilter1.Location = New System.Drawing.Point(6, 43)
        Me.txtFilter1.Name = "txtFilter1"
        Me.txtFilter1.Size = New System.Drawing.Size(102, 19)
        Me.txtFilter1.TabIndex = 8
        '
        'txtFilter2
        '
        Me.txtFilter2.Location = New System.Drawing.Point(110, 43)
        Me.txtFilter2.Name = "txtFilter2"
        Me.txtFilter2.Size = New System.Drawing.Size(102, 19)
        Me.txtFilter2.TabIndex = 9
        '
        'txtFilter3
        '
        Me.txtFilter3.Location = New System.Drawing.Point(213, 43)
        Me.txtFilter3.Name = "txtFilter3"
        Me.txtFilter3.Size = New System.Drawing.Size(102, 19)
        Me.txtFilter3.TabIndex = 10
        '
        'txtFilter4
        '
        Me.txtFilter4.Location = New System.Drawing.Point(316, 43)
        Me.txtFilter4.Name = "txtFilter4"
        Me.txtFilter4.Size = New System.Drawing.Size(102, 19)
        Me.txtFilter4.TabIndex = 11
        '
        'txtFilter5
        '
        Me.txtFilter5.Location = New System.Drawing.Point(419, 43)
        Me.txtFilter5.Name = "txtFilter5"
        Me.txtFilter5.Size = New System.Drawing.Size(104, 19)
        Me.txtFilter5.TabIndex = 12
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(543, 454)
        Me.Controls.Add(Me.txtToolTip)
        Me.Controls.Add(Me.btnRefFrom)
        Me.Controls.Add(Me.txtFrom)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMain"
        Me.Text = "TextOperation"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents txtFrom As System.Windows.Forms.TextBox
    Friend WithEvents btnRefFrom As System.Windows.Forms.Button
    Friend WithEvents txtToolTip As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtFilter5 As System.Windows.Forms.TextBox
    Friend WithEvents txtFilter4 As System.Windows.Forms.TextBox
    Friend WithEvents txtFilter3 As System.Windows.Forms.TextBox
    Friend WithEvents txtFilter2 As System.Windows.Forms.TextBox
    Friend WithEvents txtFilter1 As System.Windows.Forms.TextBox
    Friend WithEvents lblOption As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optOR As System.Windows.Forms.RadioButton
    Friend WithEvents optAND As System.Windows.Forms.RadioButton

End Class
