<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class bolt_table_form
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Table_Add_Button = New System.Windows.Forms.Button()
        Me.GroupBox_table = New System.Windows.Forms.GroupBox()
        Me.DataGridView = New NewRowGrid()
        Me.Label3_1 = New System.Windows.Forms.Label()
        Me.table_time = New System.Windows.Forms.TextBox()
        Me.table_number = New System.Windows.Forms.ComboBox()
        Me.Label3_2 = New System.Windows.Forms.Label()
        Me.Table_Save_Button = New System.Windows.Forms.Button()
        Me.Table_Delete_Button = New System.Windows.Forms.Button()
        Me.Table_Cancal_Button = New System.Windows.Forms.Button()
        Me.Table_OK_Button = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox_table.SuspendLayout()
        CType(Me.DataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Table_Add_Button
        '
        Me.Table_Add_Button.Location = New System.Drawing.Point(34, 15)
        Me.Table_Add_Button.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Table_Add_Button.Name = "Table_Add_Button"
        Me.Table_Add_Button.Size = New System.Drawing.Size(80, 27)
        Me.Table_Add_Button.TabIndex = 1
        Me.Table_Add_Button.Text = "&Add..."
        Me.Table_Add_Button.UseVisualStyleBackColor = True
        '
        'GroupBox_table
        '
        Me.GroupBox_table.Controls.Add(Me.DataGridView)
        Me.GroupBox_table.Location = New System.Drawing.Point(23, 128)
        Me.GroupBox_table.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox_table.Name = "GroupBox_table"
        Me.GroupBox_table.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox_table.Size = New System.Drawing.Size(357, 219)
        Me.GroupBox_table.TabIndex = 7
        Me.GroupBox_table.TabStop = False
        '
        'DataGridView
        '
        Me.DataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView.Location = New System.Drawing.Point(8, 12)
        Me.DataGridView.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DataGridView.Name = "DataGridView"
        Me.DataGridView.Size = New System.Drawing.Size(341, 199)
        Me.DataGridView.TabIndex = 0
        '
        'Label3_1
        '
        Me.Label3_1.AutoSize = True
        Me.Label3_1.Location = New System.Drawing.Point(26, 59)
        Me.Label3_1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3_1.Name = "Label3_1"
        Me.Label3_1.Size = New System.Drawing.Size(98, 17)
        Me.Label3_1.TabIndex = 0
        Me.Label3_1.Text = "Table Number"
        '
        'table_time
        '
        Me.table_time.Location = New System.Drawing.Point(298, 54)
        Me.table_time.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.table_time.Name = "table_time"
        Me.table_time.Size = New System.Drawing.Size(79, 22)
        Me.table_time.TabIndex = 5
        '
        'table_number
        '
        Me.table_number.FormattingEnabled = True
        Me.table_number.Location = New System.Drawing.Point(138, 54)
        Me.table_number.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.table_number.Name = "table_number"
        Me.table_number.Size = New System.Drawing.Size(79, 24)
        Me.table_number.TabIndex = 4
        '
        'Label3_2
        '
        Me.Label3_2.AutoSize = True
        Me.Label3_2.Location = New System.Drawing.Point(247, 59)
        Me.Label3_2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3_2.Name = "Label3_2"
        Me.Label3_2.Size = New System.Drawing.Size(39, 17)
        Me.Label3_2.TabIndex = 0
        Me.Label3_2.Text = "Time"
        '
        'Table_Save_Button
        '
        Me.Table_Save_Button.Location = New System.Drawing.Point(295, 15)
        Me.Table_Save_Button.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Table_Save_Button.Name = "Table_Save_Button"
        Me.Table_Save_Button.Size = New System.Drawing.Size(80, 27)
        Me.Table_Save_Button.TabIndex = 3
        Me.Table_Save_Button.Text = "&Save"
        Me.Table_Save_Button.UseVisualStyleBackColor = True
        '
        'Table_Delete_Button
        '
        Me.Table_Delete_Button.Location = New System.Drawing.Point(162, 15)
        Me.Table_Delete_Button.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Table_Delete_Button.Name = "Table_Delete_Button"
        Me.Table_Delete_Button.Size = New System.Drawing.Size(80, 27)
        Me.Table_Delete_Button.TabIndex = 2
        Me.Table_Delete_Button.Text = "&Delete"
        Me.Table_Delete_Button.UseVisualStyleBackColor = True
        '
        'Table_Cancal_Button
        '
        Me.Table_Cancal_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Table_Cancal_Button.Location = New System.Drawing.Point(242, 354)
        Me.Table_Cancal_Button.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Table_Cancal_Button.Name = "Table_Cancal_Button"
        Me.Table_Cancal_Button.Size = New System.Drawing.Size(100, 28)
        Me.Table_Cancal_Button.TabIndex = 9
        Me.Table_Cancal_Button.Text = "&Cancel"
        Me.Table_Cancal_Button.UseVisualStyleBackColor = True
        '
        'Table_OK_Button
        '
        Me.Table_OK_Button.Location = New System.Drawing.Point(68, 354)
        Me.Table_OK_Button.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Table_OK_Button.Name = "Table_OK_Button"
        Me.Table_OK_Button.Size = New System.Drawing.Size(100, 28)
        Me.Table_OK_Button.TabIndex = 8
        Me.Table_OK_Button.Text = "&OK"
        Me.Table_OK_Button.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Location = New System.Drawing.Point(23, 81)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(357, 47)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Type of Bolt"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(184, 22)
        Me.RadioButton2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(165, 21)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Length Reducing Bolt"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(8, 22)
        Me.RadioButton1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(167, 21)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Force Tensioning Bolt"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'bolt_table_form
        '
        Me.AcceptButton = Me.Table_OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Table_Cancal_Button
        Me.ClientSize = New System.Drawing.Size(407, 395)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Table_Cancal_Button)
        Me.Controls.Add(Me.Table_OK_Button)
        Me.Controls.Add(Me.Table_Add_Button)
        Me.Controls.Add(Me.GroupBox_table)
        Me.Controls.Add(Me.Label3_1)
        Me.Controls.Add(Me.table_time)
        Me.Controls.Add(Me.table_number)
        Me.Controls.Add(Me.Label3_2)
        Me.Controls.Add(Me.Table_Save_Button)
        Me.Controls.Add(Me.Table_Delete_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.Name = "bolt_table_form"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bolt Loading Sequence Table"
        Me.GroupBox_table.ResumeLayout(False)
        CType(Me.DataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Table_Add_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox_table As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView As NewRowGrid
    Friend WithEvents Label3_1 As System.Windows.Forms.Label
    Friend WithEvents table_time As System.Windows.Forms.TextBox
    Friend WithEvents table_number As System.Windows.Forms.ComboBox
    Friend WithEvents Label3_2 As System.Windows.Forms.Label
    Friend WithEvents Table_Save_Button As System.Windows.Forms.Button
    Friend WithEvents Table_Delete_Button As System.Windows.Forms.Button
    Friend WithEvents Table_Cancal_Button As System.Windows.Forms.Button
    Friend WithEvents Table_OK_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
End Class
