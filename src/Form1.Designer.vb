<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.btn_database = New System.Windows.Forms.Button
        Me.GridView_results = New System.Windows.Forms.DataGridView
        Me.txt_sql = New System.Windows.Forms.TextBox
        Me.btn_update = New System.Windows.Forms.Button
        Me.btn_select = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.lbl_database = New System.Windows.Forms.Label
        Me.txt_database = New System.Windows.Forms.TextBox
        Me.btn_tables = New System.Windows.Forms.Button
        CType(Me.GridView_results, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_database
        '
        Me.btn_database.Location = New System.Drawing.Point(12, 12)
        Me.btn_database.Name = "btn_database"
        Me.btn_database.Size = New System.Drawing.Size(75, 23)
        Me.btn_database.TabIndex = 0
        Me.btn_database.Text = "Database"
        Me.btn_database.UseVisualStyleBackColor = True
        '
        'GridView_results
        '
        Me.GridView_results.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridView_results.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridView_results.Location = New System.Drawing.Point(12, 207)
        Me.GridView_results.Name = "GridView_results"
        Me.GridView_results.Size = New System.Drawing.Size(607, 150)
        Me.GridView_results.TabIndex = 1
        '
        'txt_sql
        '
        Me.txt_sql.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_sql.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_sql.Location = New System.Drawing.Point(12, 41)
        Me.txt_sql.Multiline = True
        Me.txt_sql.Name = "txt_sql"
        Me.txt_sql.Size = New System.Drawing.Size(526, 160)
        Me.txt_sql.TabIndex = 2
        '
        'btn_update
        '
        Me.btn_update.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_update.Location = New System.Drawing.Point(547, 41)
        Me.btn_update.Name = "btn_update"
        Me.btn_update.Size = New System.Drawing.Size(75, 23)
        Me.btn_update.TabIndex = 5
        Me.btn_update.Text = "Update"
        Me.btn_update.UseVisualStyleBackColor = True
        Me.btn_update.Visible = False
        '
        'btn_select
        '
        Me.btn_select.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_select.Location = New System.Drawing.Point(547, 12)
        Me.btn_select.Name = "btn_select"
        Me.btn_select.Size = New System.Drawing.Size(75, 23)
        Me.btn_select.TabIndex = 4
        Me.btn_select.Text = "Select"
        Me.btn_select.UseVisualStyleBackColor = True
        Me.btn_select.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Access 2003 (*.mdb)|*.mdb|Access 2007 (*.accdb)|*.accdb|SQLite (*.db)|*.db"
        '
        'lbl_database
        '
        Me.lbl_database.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_database.AutoSize = True
        Me.lbl_database.Location = New System.Drawing.Point(544, 118)
        Me.lbl_database.Name = "lbl_database"
        Me.lbl_database.Size = New System.Drawing.Size(67, 13)
        Me.lbl_database.TabIndex = 6
        Me.lbl_database.Text = "lbl_database"
        Me.lbl_database.Visible = False
        '
        'txt_database
        '
        Me.txt_database.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_database.BackColor = System.Drawing.Color.White
        Me.txt_database.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_database.Location = New System.Drawing.Point(93, 14)
        Me.txt_database.Name = "txt_database"
        Me.txt_database.ReadOnly = True
        Me.txt_database.Size = New System.Drawing.Size(445, 22)
        Me.txt_database.TabIndex = 7
        '
        'btn_tables
        '
        Me.btn_tables.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_tables.Location = New System.Drawing.Point(547, 177)
        Me.btn_tables.Name = "btn_tables"
        Me.btn_tables.Size = New System.Drawing.Size(75, 23)
        Me.btn_tables.TabIndex = 8
        Me.btn_tables.Text = "Tables"
        Me.btn_tables.UseVisualStyleBackColor = True
        Me.btn_tables.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(631, 369)
        Me.Controls.Add(Me.btn_tables)
        Me.Controls.Add(Me.txt_database)
        Me.Controls.Add(Me.lbl_database)
        Me.Controls.Add(Me.btn_update)
        Me.Controls.Add(Me.btn_select)
        Me.Controls.Add(Me.txt_sql)
        Me.Controls.Add(Me.GridView_results)
        Me.Controls.Add(Me.btn_database)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "Read Database File"
        CType(Me.GridView_results, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_database As System.Windows.Forms.Button
    Friend WithEvents GridView_results As System.Windows.Forms.DataGridView
    Friend WithEvents txt_sql As System.Windows.Forms.TextBox
    Friend WithEvents btn_update As System.Windows.Forms.Button
    Friend WithEvents btn_select As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lbl_database As System.Windows.Forms.Label
    Friend WithEvents txt_database As System.Windows.Forms.TextBox
    Friend WithEvents btn_tables As System.Windows.Forms.Button

End Class
