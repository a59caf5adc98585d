<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.ComboBox9 = New System.Windows.Forms.ComboBox()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.ComboBox12 = New System.Windows.Forms.ComboBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button1, Me.ComboBox1, Me.ComboBox2, Me.ComboBox3, Me.ComboBox4, Me.ComboBox5, Me.ComboBox7, Me.ComboBox8, Me.ComboBox9, Me.ComboBox10, Me.ComboBox11, Me.ComboBox12, Me.CheckBox1, Me.CheckBox2})
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button1.Text = "Read"
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Width = 90
        Me.ComboBox1.Items.AddRange(New Object() {"400-470", "350-400"})
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Text = "CheckBox1"
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Text = "CheckBox2"
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9, Me.Column10, Me.Column11, Me.Column12})
        Me.DGV.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Column1.HeaderText = "No."
        Me.Column2.HeaderText = "RX Freq"
        Me.Column3.HeaderText = "RX CTCSS/DCS"
        Me.Column4.HeaderText = "TX Freq"
        Me.Column5.HeaderText = "TX CTCSS/DCS"
        Me.Column6.HeaderText = "Column6"
        Me.Column6.Items.AddRange(New Object() {"0", "1"})
        Me.Column7.HeaderText = "Column7"
        Me.Column7.Items.AddRange(New Object() {"0", "1"})
        Me.Column8.HeaderText = "Column8"
        Me.Column8.Items.AddRange(New Object() {"0", "1"})
        Me.Column9.HeaderText = "Column9"
        Me.Column9.Items.AddRange(New Object() {"0", "1"})
        Me.Column10.HeaderText = "Column10"
        Me.Column10.Items.AddRange(New Object() {"0", "1"})
        Me.Column11.HeaderText = "Column11"
        Me.Column11.Items.AddRange(New Object() {"0", "1"})
        Me.Column12.HeaderText = "Column12"
        Me.Column12.Items.AddRange(New Object() {"0", "1"})
        '
        'Form1
        '
        Me.ClientSize = New System.Drawing.Size(1000, 560)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Text = "Analog1"
    End Sub

    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ComboBox1, ComboBox2, ComboBox3, ComboBox4, ComboBox5, ComboBox7, ComboBox8, ComboBox9, ComboBox10, ComboBox11, ComboBox12 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox1, CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents Column1, Column2, Column3, Column4, Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6, Column7, Column8, Column9, Column10, Column11, Column12 As System.Windows.Forms.DataGridViewComboBoxColumn
End Class
