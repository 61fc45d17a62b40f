<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class boundary_cell_form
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
        Me.Table_Cancal_Button = New System.Windows.Forms.Button()
        Me.Table_OK_Button = New System.Windows.Forms.Button()
        Me.Label3_1 = New System.Windows.Forms.Label()
        Me.table_number = New System.Windows.Forms.ComboBox()
        Me.Table_Save_Button = New System.Windows.Forms.Button()
        Me.Table_Delete_Button = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox_table.SuspendLayout()
        CType(Me.DataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Table_Add_Button
        '
        Me.Table_Add_Button.Location = New System.Drawing.Point(18, 12)
        Me.Table_Add_Button.Name = "Table_Add_Button"
        Me.Table_Add_Button.Size = New System.Drawing.Size(60, 22)
        Me.Table_Add_Button.TabIndex = 1
        Me.Table_Add_Button.Text = "&Add..."
        Me.Table_Add_Button.UseVisualStyleBackColor = True
        '
        'GroupBox_table
        '
        Me.GroupBox_table.Controls.Add(Me.DataGridView)
        Me.GroupBox_table.Location = New System.Drawing.Point(6, 90)
        Me.GroupBox_table.Name = "GroupBox_table"
        Me.GroupBox_table.Size = New System.Drawing.Size(385, 175)
        Me.GroupBox_table.TabIndex = 8
        Me.GroupBox_table.TabStop = False
        '
        'DataGridView
        '
        Me.DataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView.Location = New System.Drawing.Point(6, 10)
        Me.DataGridView.Name = "DataGridView"
        Me.DataGridView.Size = New System.Drawing.Size(372, 165)
        Me.DataGridView.TabIndex = 0
        '
        'Table_Cancal_Button
        '
        Me.Table_Cancal_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Table_Cancal_Button.Location = New System.Drawing.Point(290, 54)
        Me.Table_Cancal_Button.Name = "Table_Cancal_Button"
        Me.Table_Cancal_Button.Size = New System.Drawing.Size(75, 23)
        Me.Table_Cancal_Button.TabIndex = 5
        Me.Table_Cancal_Button.Text = "&Cancel"
        Me.Table_Cancal_Button.UseVisualStyleBackColor = True
        '
        'Table_OK_Button
        '
        Me.Table_OK_Button.Location = New System.Drawing.Point(290, 20)
        Me.Table_OK_Button.Name = "Table_OK_Button"
        Me.Table_OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.Table_OK_Button.TabIndex = 4
        Me.Table_OK_Button.Text = "&OK"
        Me.Table_OK_Button.UseVisualStyleBackColor = True
        '
        'Label3_1
        '
        Me.Label3_1.AutoSize = True
        Me.Label3_1.Location = New System.Drawing.Point(18, 46)
        Me.Label3_1.Name = "Label3_1"
        Me.Label3_1.Size = New System.Drawing.Size(91, 13)
        Me.Label3_1.TabIndex = 10
        Me.Label3_1.Text = "Boundary Cell Set"
        '
        'table_number
        '
        Me.table_number.FormattingEnabled = True
        Me.table_number.Location = New System.Drawing.Point(121, 42)
        Me.table_number.Name = "table_number"
        Me.table_number.Size = New System.Drawing.Size(60, 21)
        Me.table_number.TabIndex = 6
        '
        'Table_Save_Button
        '
        Me.Table_Save_Button.Location = New System.Drawing.Point(175, 12)
        Me.Table_Save_Button.Name = "Table_Save_Button"
        Me.Table_Save_Button.Size = New System.Drawing.Size(60, 22)
        Me.Table_Save_Button.TabIndex = 3
        Me.Table_Save_Button.Text = "&Save"
        Me.Table_Save_Button.UseVisualStyleBackColor = True
        '
        'Table_Delete_Button
        '
        Me.Table_Delete_Button.Location = New System.Drawing.Point(100, 12)
        Me.Table_Delete_Button.Name = "Table_Delete_Button"
        Me.Table_Delete_Button.Size = New System.Drawing.Size(60, 22)
        Me.Table_Delete_Button.TabIndex = 2
        Me.Table_Delete_Button.Text = "&Delete"
        Me.Table_Delete_Button.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(18, 70)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(227, 17)
        Me.CheckBox1.TabIndex = 7
        Me.CheckBox1.Text = "Reverse Normal Direction of Boundary Cell"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'boundary_cell_form
        '
        Me.AcceptButton = Me.Table_OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Table_Cancal_Button
        Me.ClientSize = New System.Drawing.Size(396, 277)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Table_Add_Button)
        Me.Controls.Add(Me.GroupBox_table)
        Me.Controls.Add(Me.Table_Cancal_Button)
        Me.Controls.Add(Me.Table_OK_Button)
        Me.Controls.Add(Me.Label3_1)
        Me.Controls.Add(Me.table_number)
        Me.Controls.Add(Me.Table_Save_Button)
        Me.Controls.Add(Me.Table_Delete_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "boundary_cell_form"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Define Boundary Cells"
        Me.GroupBox_table.ResumeLayout(False)
        CType(Me.DataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Table_Add_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox_table As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView As NewRowGrid
    Friend WithEvents Table_Cancal_Button As System.Windows.Forms.Button
    Friend WithEvents Table_OK_Button As System.Windows.Forms.Button
    Friend WithEvents Label3_1 As System.Windows.Forms.Label
    Friend WithEvents table_number As System.Windows.Forms.ComboBox
    Friend WithEvents Table_Save_Button As System.Windows.Forms.Button
    Friend WithEvents Table_Delete_Button As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
End Class
