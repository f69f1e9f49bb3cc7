<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOption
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkTani = New System.Windows.Forms.CheckBox()
        Me.chkRyo = New System.Windows.Forms.CheckBox()
        Me.chkKana = New System.Windows.Forms.CheckBox()
        Me.chkName = New System.Windows.Forms.CheckBox()
        Me.chkYakkaCode = New System.Windows.Forms.CheckBox()
        Me.chkReceCode = New System.Windows.Forms.CheckBox()
        Me.chkDay = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtName = New GarrolioTextBoxEx.GarrolioTextBoxEx()
        Me.optName3 = New System.Windows.Forms.RadioButton()
        Me.optName2 = New System.Windows.Forms.RadioButton()
        Me.optName1 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkDrug = New System.Windows.Forms.CheckBox()
        Me.cmdSansyo = New System.Windows.Forms.Button()
        Me.txtOutForder = New GarrolioTextBoxEx.GarrolioTextBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbKubun2 = New GarrolioCombBoxEx.GarrolioComboBoxEx()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbKubun1 = New GarrolioCombBoxEx.GarrolioComboBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkTani)
        Me.GroupBox1.Controls.Add(Me.chkRyo)
        Me.GroupBox1.Controls.Add(Me.chkKana)
        Me.GroupBox1.Controls.Add(Me.chkName)
        Me.GroupBox1.Controls.Add(Me.chkYakkaCode)
        Me.GroupBox1.Controls.Add(Me.chkReceCode)
        Me.GroupBox1.Controls.Add(Me.chkDay)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.optName3)
        Me.GroupBox1.Controls.Add(Me.optName2)
        Me.GroupBox1.Controls.Add(Me.optName1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.chkDrug)
        Me.GroupBox1.Controls.Add(Me.cmdSansyo)
        Me.GroupBox1.Controls.Add(Me.txtOutForder)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmbKubun2)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.cmbKubun1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(474, 415)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "設定"
        '
        'chkTani
        '
        Me.chkTani.AutoSize = True
        Me.chkTani.Location = New System.Drawing.Point(35, 384)
        Me.chkTani.Name = "chkTani"
        Me.chkTani.Size = New System.Drawing.Size(56, 19)
        Me.chkTani.TabIndex = 20
        Me.chkTani.Text = "単位"
        Me.chkTani.UseVisualStyleBackColor = True
        '
        'chkRyo
        '
        Me.chkRyo.AutoSize = True
        Me.chkRyo.Location = New System.Drawing.Point(35, 359)
        Me.chkRyo.Name = "chkRyo"
        Me.chkRyo.Size = New System.Drawing.Size(71, 19)
        Me.chkRyo.TabIndex = 19
        Me.chkRyo.Text = "使用量"
        Me.chkRyo.UseVisualStyleBackColor = True
        '
        'chkKana
        '
        Me.chkKana.AutoSize = True
        Me.chkKana.Location = New System.Drawing.Point(35, 334)
        Me.chkKana.Name = "chkKana"
        Me.chkKana.Size = New System.Drawing.Size(69, 19)
        Me.chkKana.TabIndex = 18
        Me.chkKana.Text = "フリガナ"
        Me.chkKana.UseVisualStyleBackColor = True
        '
        'chkName
        '
        Me.chkName.AutoSize = True
        Me.chkName.Location = New System.Drawing.Point(35, 309)
        Me.chkName.Name = "chkName"
        Me.chkName.Size = New System.Drawing.Size(56, 19)
        Me.chkName.TabIndex = 17
        Me.chkName.Text = "名称"
        Me.chkName.UseVisualStyleBackColor = True
        '
        'chkYakkaCode
        '
        Me.chkYakkaCode.AutoSize = True
        Me.chkYakkaCode.Location = New System.Drawing.Point(35, 284)
        Me.chkYakkaCode.Name = "chkYakkaCode"
        Me.chkYakkaCode.Size = New System.Drawing.Size(119, 19)
        Me.chkYakkaCode.TabIndex = 16
        Me.chkYakkaCode.Text = "薬価基準コード"
        Me.chkYakkaCode.UseVisualStyleBackColor = True
        '
        'chkReceCode
        '
        Me.chkReceCode.AutoSize = True
        Me.chkReceCode.Location = New System.Drawing.Point(35, 259)
        Me.chkReceCode.Name = "chkReceCode"
        Me.chkReceCode.Size = New System.Drawing.Size(112, 19)
        Me.chkReceCode.TabIndex = 15
        Me.chkReceCode.Text = "レセ電算コード"
        Me.chkReceCode.UseVisualStyleBackColor = True
        '
        'chkDay
        '
        Me.chkDay.AutoSize = True
        Me.chkDay.Location = New System.Drawing.Point(35, 234)
        Me.chkDay.Name = "chkDay"
        Me.chkDay.Size = New System.Drawing.Size(71, 19)
        Me.chkDay.TabIndex = 14
        Me.chkDay.Text = "対象日"
        Me.chkDay.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 212)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 19)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "出力項目"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.White
        Me.txtName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtName.Location = New System.Drawing.Point(165, 116)
        Me.txtName.Name = "txtName"
        Me.txtName.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtName.OutBackColor = System.Drawing.Color.White
        Me.txtName.Size = New System.Drawing.Size(293, 22)
        Me.txtName.TabIndex = 9
        '
        'optName3
        '
        Me.optName3.AutoSize = True
        Me.optName3.Location = New System.Drawing.Point(89, 117)
        Me.optName3.Name = "optName3"
        Me.optName3.Size = New System.Drawing.Size(70, 19)
        Me.optName3.TabIndex = 8
        Me.optName3.TabStop = True
        Me.optName3.Text = "指定名"
        Me.optName3.UseVisualStyleBackColor = True
        '
        'optName2
        '
        Me.optName2.AutoSize = True
        Me.optName2.Location = New System.Drawing.Point(217, 92)
        Me.optName2.Name = "optName2"
        Me.optName2.Size = New System.Drawing.Size(169, 19)
        Me.optName2.TabIndex = 7
        Me.optName2.TabStop = True
        Me.optName2.Text = "出力日付8桁+時刻6桁"
        Me.optName2.UseVisualStyleBackColor = True
        '
        'optName1
        '
        Me.optName1.AutoSize = True
        Me.optName1.Location = New System.Drawing.Point(89, 92)
        Me.optName1.Name = "optName1"
        Me.optName1.Size = New System.Drawing.Size(108, 19)
        Me.optName1.TabIndex = 6
        Me.optName1.TabStop = True
        Me.optName1.Text = "出力日付8桁"
        Me.optName1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 94)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 19)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "命名規約"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkDrug
        '
        Me.chkDrug.AutoSize = True
        Me.chkDrug.Location = New System.Drawing.Point(379, 34)
        Me.chkDrug.Name = "chkDrug"
        Me.chkDrug.Size = New System.Drawing.Size(81, 19)
        Me.chkDrug.TabIndex = 4
        Me.chkDrug.Text = "薬品のみ"
        Me.chkDrug.UseVisualStyleBackColor = True
        '
        'cmdSansyo
        '
        Me.cmdSansyo.Location = New System.Drawing.Point(379, 186)
        Me.cmdSansyo.Name = "cmdSansyo"
        Me.cmdSansyo.Size = New System.Drawing.Size(79, 32)
        Me.cmdSansyo.TabIndex = 12
        Me.cmdSansyo.Text = "参照(&B)"
        Me.cmdSansyo.UseVisualStyleBackColor = True
        '
        'txtOutForder
        '
        Me.txtOutForder.BackColor = System.Drawing.Color.White
        Me.txtOutForder.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtOutForder.Location = New System.Drawing.Point(66, 152)
        Me.txtOutForder.Name = "txtOutForder"
        Me.txtOutForder.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtOutForder.OutBackColor = System.Drawing.Color.White
        Me.txtOutForder.Size = New System.Drawing.Size(393, 22)
        Me.txtOutForder.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 155)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 19)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "出力先"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbKubun2
        '
        Me.cmbKubun2.BackColor = System.Drawing.Color.White
        Me.cmbKubun2.FormattingEnabled = True
        Me.cmbKubun2.Location = New System.Drawing.Point(237, 34)
        Me.cmbKubun2.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbKubun2.Name = "cmbKubun2"
        Me.cmbKubun2.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.cmbKubun2.OutBackColor = System.Drawing.Color.White
        Me.cmbKubun2.Size = New System.Drawing.Size(128, 23)
        Me.cmbKubun2.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(202, 38)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 22)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "から"
        '
        'cmbKubun1
        '
        Me.cmbKubun1.BackColor = System.Drawing.Color.White
        Me.cmbKubun1.FormattingEnabled = True
        Me.cmbKubun1.Items.AddRange(New Object() {""})
        Me.cmbKubun1.Location = New System.Drawing.Point(66, 34)
        Me.cmbKubun1.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbKubun1.Name = "cmbKubun1"
        Me.cmbKubun1.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.cmbKubun1.OutBackColor = System.Drawing.Color.White
        Me.cmbKubun1.Size = New System.Drawing.Size(134, 23)
        Me.cmbKubun1.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(15, 38)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 19)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "区分"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(492, 21)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(102, 38)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "保存(&S)"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(492, 94)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(102, 38)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "キャンセル"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(602, 434)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOption"
        Me.Text = "オプション"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSansyo As System.Windows.Forms.Button
    Friend WithEvents txtOutForder As GarrolioTextBoxEx.GarrolioTextBoxEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbKubun2 As GarrolioCombBoxEx.GarrolioComboBoxEx
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbKubun1 As GarrolioCombBoxEx.GarrolioComboBoxEx
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents chkDrug As System.Windows.Forms.CheckBox
    Friend WithEvents optName2 As System.Windows.Forms.RadioButton
    Friend WithEvents optName1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtName As GarrolioTextBoxEx.GarrolioTextBoxEx
    Friend WithEvents optName3 As System.Windows.Forms.RadioButton
    Friend WithEvents chkKana As System.Windows.Forms.CheckBox
    Friend WithEvents chkName As System.Windows.Forms.CheckBox
    Friend WithEvents chkYakkaCode As System.Windows.Forms.CheckBox
    Friend WithEvents chkReceCode As System.Windows.Forms.CheckBox
    Friend WithEvents chkDay As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkRyo As System.Windows.Forms.CheckBox
    Friend WithEvents chkTani As System.Windows.Forms.CheckBox
End Class
