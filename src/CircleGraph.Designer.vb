<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CircleGraph
    Inherits System.Windows.Forms.Form

    'フォームはコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblMonth = New System.Windows.Forms.Label()
        Me.lblYear = New System.Windows.Forms.Label()
        Me.rbMonthSpan = New System.Windows.Forms.RadioButton()
        Me.rbYearSpan = New System.Windows.Forms.RadioButton()
        Me.btnDisp = New System.Windows.Forms.Button()
        Me.cmbMonth = New System.Windows.Forms.ComboBox()
        Me.cmbYear = New System.Windows.Forms.ComboBox()
        Me.graphView = New System.Windows.Forms.PictureBox()
        Me.dataGrid = New System.Windows.Forms.DataGridView()
        Me.btnBack = New System.Windows.Forms.Button()
        CType(Me.graphView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMonth
        '
        Me.lblMonth.AutoSize = True
        Me.lblMonth.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMonth.Location = New System.Drawing.Point(230, 53)
        Me.lblMonth.Name = "lblMonth"
        Me.lblMonth.Size = New System.Drawing.Size(28, 19)
        Me.lblMonth.TabIndex = 14
        Me.lblMonth.Text = "月"
        Me.lblMonth.Visible = False
        '
        'lblYear
        '
        Me.lblYear.AutoSize = True
        Me.lblYear.Font = New System.Drawing.Font("MS UI Gothic", 14.0!)
        Me.lblYear.Location = New System.Drawing.Point(230, 20)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Size = New System.Drawing.Size(28, 19)
        Me.lblYear.TabIndex = 13
        Me.lblYear.Text = "年"
        '
        'rbMonthSpan
        '
        Me.rbMonthSpan.AutoSize = True
        Me.rbMonthSpan.Font = New System.Drawing.Font("MS UI Gothic", 14.0!)
        Me.rbMonthSpan.Location = New System.Drawing.Point(12, 40)
        Me.rbMonthSpan.Name = "rbMonthSpan"
        Me.rbMonthSpan.Size = New System.Drawing.Size(65, 23)
        Me.rbMonthSpan.TabIndex = 4
        Me.rbMonthSpan.TabStop = True
        Me.rbMonthSpan.Text = "月間"
        Me.rbMonthSpan.UseVisualStyleBackColor = True
        '
        'rbYearSpan
        '
        Me.rbYearSpan.AutoSize = True
        Me.rbYearSpan.Checked = True
        Me.rbYearSpan.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbYearSpan.Location = New System.Drawing.Point(12, 11)
        Me.rbYearSpan.Name = "rbYearSpan"
        Me.rbYearSpan.Size = New System.Drawing.Size(65, 23)
        Me.rbYearSpan.TabIndex = 3
        Me.rbYearSpan.TabStop = True
        Me.rbYearSpan.Text = "年間"
        Me.rbYearSpan.UseVisualStyleBackColor = True
        '
        'btnDisp
        '
        Me.btnDisp.Location = New System.Drawing.Point(273, 12)
        Me.btnDisp.Name = "btnDisp"
        Me.btnDisp.Size = New System.Drawing.Size(97, 60)
        Me.btnDisp.TabIndex = 2
        Me.btnDisp.Text = "表示"
        Me.btnDisp.UseVisualStyleBackColor = True
        '
        'cmbMonth
        '
        Me.cmbMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMonth.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbMonth.FormattingEnabled = True
        Me.cmbMonth.Location = New System.Drawing.Point(136, 45)
        Me.cmbMonth.Name = "cmbMonth"
        Me.cmbMonth.Size = New System.Drawing.Size(88, 27)
        Me.cmbMonth.TabIndex = 1
        Me.cmbMonth.Visible = False
        '
        'cmbYear
        '
        Me.cmbYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbYear.Font = New System.Drawing.Font("MS UI Gothic", 14.0!)
        Me.cmbYear.FormattingEnabled = True
        Me.cmbYear.Location = New System.Drawing.Point(136, 12)
        Me.cmbYear.Name = "cmbYear"
        Me.cmbYear.Size = New System.Drawing.Size(88, 27)
        Me.cmbYear.TabIndex = 0
        '
        'graphView
        '
        Me.graphView.Location = New System.Drawing.Point(10, 80)
        Me.graphView.Name = "graphView"
        Me.graphView.Size = New System.Drawing.Size(370, 370)
        Me.graphView.TabIndex = 15
        Me.graphView.TabStop = False
        '
        'dataGrid
        '
        Me.dataGrid.AllowUserToAddRows = False
        Me.dataGrid.AllowUserToDeleteRows = False
        Me.dataGrid.AllowUserToResizeColumns = False
        Me.dataGrid.AllowUserToResizeRows = False
        Me.dataGrid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.dataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dataGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dataGrid.Location = New System.Drawing.Point(400, 80)
        Me.dataGrid.Name = "dataGrid"
        Me.dataGrid.ReadOnly = True
        Me.dataGrid.RowHeadersVisible = False
        Me.dataGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dataGrid.RowTemplate.Height = 21
        Me.dataGrid.RowTemplate.ReadOnly = True
        Me.dataGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dataGrid.Size = New System.Drawing.Size(270, 370)
        Me.dataGrid.TabIndex = 16
        Me.dataGrid.TabStop = False
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(425, 12)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(86, 60)
        Me.btnBack.TabIndex = 17
        Me.btnBack.Text = "戻る"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'CircleGraph
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 463)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.dataGrid)
        Me.Controls.Add(Me.graphView)
        Me.Controls.Add(Me.lblMonth)
        Me.Controls.Add(Me.lblYear)
        Me.Controls.Add(Me.rbMonthSpan)
        Me.Controls.Add(Me.rbYearSpan)
        Me.Controls.Add(Me.btnDisp)
        Me.Controls.Add(Me.cmbMonth)
        Me.Controls.Add(Me.cmbYear)
        Me.MinimumSize = New System.Drawing.Size(600, 500)
        Me.Name = "CircleGraph"
        Me.Text = "CircleGraph"
        CType(Me.graphView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMonth As System.Windows.Forms.Label
    Friend WithEvents lblYear As System.Windows.Forms.Label
    Friend WithEvents rbMonthSpan As System.Windows.Forms.RadioButton
    Friend WithEvents rbYearSpan As System.Windows.Forms.RadioButton
    Friend WithEvents btnDisp As System.Windows.Forms.Button
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents graphView As System.Windows.Forms.PictureBox
    Friend WithEvents dataGrid As System.Windows.Forms.DataGridView
    Friend WithEvents btnBack As System.Windows.Forms.Button

End Class
