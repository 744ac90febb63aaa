Option Strict On
Option Explicit On 

Partial Class frmGridView
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rbtn1Pl As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn2Pl As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents rbtnSY As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnTY As System.Windows.Forms.RadioButton
    Friend WithEvents lblP1N As System.Windows.Forms.Label
    Friend WithEvents txtP1N As System.Windows.Forms.TextBox
    Friend WithEvents txtP2N As System.Windows.Forms.TextBox
    Friend WithEvents lblP2N As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblSkin As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents btnSIP As System.Windows.Forms.Button
    Friend WithEvents btnViewSkinDrc As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCurSkin As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pnlSkin As System.Windows.Forms.Panel
    Friend WithEvents lblNoSkin As System.Windows.Forms.Label
    Friend WithEvents txtSkinInstr As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmGridView))
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.rbtn1Pl = New System.Windows.Forms.RadioButton
        Me.rbtn2Pl = New System.Windows.Forms.RadioButton
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.rbtnSY = New System.Windows.Forms.RadioButton
        Me.rbtnTY = New System.Windows.Forms.RadioButton
        Me.lblP1N = New System.Windows.Forms.Label
        Me.txtP1N = New System.Windows.Forms.TextBox
        Me.txtP2N = New System.Windows.Forms.TextBox
        Me.lblP2N = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnSIP = New System.Windows.Forms.Button
        Me.pnlSkin = New System.Windows.Forms.Panel
        Me.lblSkin = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCurSkin = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.lblNoSkin = New System.Windows.Forms.Label
        Me.txtSkinInstr = New System.Windows.Forms.TextBox
        Me.btnViewSkinDrc = New System.Windows.Forms.Button
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.HeaderText = "Name"
        Me.DataGridTextBoxColumn1.NullText = "(null)"
        Me.DataGridTextBoxColumn1.Width = 25
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.HeaderText = "Score"
        Me.DataGridTextBoxColumn2.NullText = "(null)"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.rbtn1Pl)
        Me.Panel1.Controls.Add(Me.rbtn2Pl)
        Me.Panel1.Location = New System.Drawing.Point(8, 8)
        Me.Panel1.Size = New System.Drawing.Size(112, 40)
        '
        'rbtn1Pl
        '
        Me.rbtn1Pl.Checked = True
        Me.rbtn1Pl.Location = New System.Drawing.Point(8, 0)
        Me.rbtn1Pl.Text = "One Player"
        '
        'rbtn2Pl
        '
        Me.rbtn2Pl.Location = New System.Drawing.Point(8, 20)
        Me.rbtn2Pl.Text = "Two Players"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.rbtnSY)
        Me.Panel2.Controls.Add(Me.rbtnTY)
        Me.Panel2.Location = New System.Drawing.Point(120, 8)
        Me.Panel2.Size = New System.Drawing.Size(112, 40)
        '
        'rbtnSY
        '
        Me.rbtnSY.Checked = True
        Me.rbtnSY.Location = New System.Drawing.Point(8, 0)
        Me.rbtnSY.Text = "Regular Yzee!"
        '
        'rbtnTY
        '
        Me.rbtnTY.Location = New System.Drawing.Point(8, 20)
        Me.rbtnTY.Text = "Triple Yzee!"
        '
        'lblP1N
        '
        Me.lblP1N.Location = New System.Drawing.Point(8, 64)
        Me.lblP1N.Text = "Player 1 Name:"
        '
        'txtP1N
        '
        Me.txtP1N.BackColor = System.Drawing.Color.DarkRed
        Me.txtP1N.ForeColor = System.Drawing.Color.Yellow
        Me.txtP1N.Location = New System.Drawing.Point(104, 64)
        Me.txtP1N.Multiline = True
        Me.txtP1N.Size = New System.Drawing.Size(128, 20)
        Me.txtP1N.Text = "Player 1"
        Me.txtP1N.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtP2N
        '
        Me.txtP2N.BackColor = System.Drawing.Color.Yellow
        Me.txtP2N.ForeColor = System.Drawing.Color.DarkRed
        Me.txtP2N.Location = New System.Drawing.Point(104, 88)
        Me.txtP2N.Multiline = True
        Me.txtP2N.Size = New System.Drawing.Size(128, 20)
        Me.txtP2N.Text = "Player 2"
        Me.txtP2N.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtP2N.Visible = False
        '
        'lblP2N
        '
        Me.lblP2N.Location = New System.Drawing.Point(8, 88)
        Me.lblP2N.Text = "Player 2 Name:"
        Me.lblP2N.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(136, 120)
        Me.btnSave.Size = New System.Drawing.Size(96, 24)
        Me.btnSave.Text = "Save Changes"
        '
        'btnSIP
        '
        Me.btnSIP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.btnSIP.Location = New System.Drawing.Point(0, 294)
        Me.btnSIP.Size = New System.Drawing.Size(100, 26)
        Me.btnSIP.Text = "Close Keyboard"
        Me.btnSIP.Visible = False
        '
        'pnlSkin
        '
        Me.pnlSkin.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.pnlSkin.Controls.Add(Me.lblSkin)
        Me.pnlSkin.Controls.Add(Me.Label3)
        Me.pnlSkin.Controls.Add(Me.txtCurSkin)
        Me.pnlSkin.Controls.Add(Me.Label2)
        Me.pnlSkin.Controls.Add(Me.Label1)
        Me.pnlSkin.Controls.Add(Me.ListBox1)
        Me.pnlSkin.Location = New System.Drawing.Point(0, 152)
        Me.pnlSkin.Size = New System.Drawing.Size(240, 136)
        '
        'lblSkin
        '
        Me.lblSkin.Location = New System.Drawing.Point(32, 72)
        Me.lblSkin.Size = New System.Drawing.Size(80, 20)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 56)
        Me.Label3.Size = New System.Drawing.Size(56, 20)
        Me.Label3.Text = "Selected:"
        '
        'txtCurSkin
        '
        Me.txtCurSkin.Location = New System.Drawing.Point(72, 22)
        Me.txtCurSkin.ReadOnly = True
        Me.txtCurSkin.Size = New System.Drawing.Size(96, 22)
        Me.txtCurSkin.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 24)
        Me.Label2.Size = New System.Drawing.Size(64, 20)
        Me.Label2.Text = "Current:"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Size = New System.Drawing.Size(72, 20)
        Me.Label1.Text = "Dice Skins"
        '
        'ListBox1
        '
        Me.ListBox1.Location = New System.Drawing.Point(116, 60)
        Me.ListBox1.Size = New System.Drawing.Size(120, 72)
        '
        'lblNoSkin
        '
        Me.lblNoSkin.Location = New System.Drawing.Point(8, 160)
        Me.lblNoSkin.Size = New System.Drawing.Size(152, 20)
        Me.lblNoSkin.Text = "No additional skins found."
        Me.lblNoSkin.Visible = False
        '
        'txtSkinInstr
        '
        Me.txtSkinInstr.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.txtSkinInstr.Location = New System.Drawing.Point(24, 176)
        Me.txtSkinInstr.Multiline = True
        Me.txtSkinInstr.ReadOnly = True
        Me.txtSkinInstr.Size = New System.Drawing.Size(208, 112)
        Me.txtSkinInstr.Text = "TextBox1"
        Me.txtSkinInstr.Visible = False
        '
        'btnViewSkinDrc
        '
        Me.btnViewSkinDrc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.btnViewSkinDrc.Location = New System.Drawing.Point(8, 120)
        Me.btnViewSkinDrc.Size = New System.Drawing.Size(104, 24)
        Me.btnViewSkinDrc.Text = "How to Add Skins"
        '
        'frmGridView
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.BackColor = System.Drawing.Color.Khaki
        Me.ClientSize = New System.Drawing.Size(240, 320)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnViewSkinDrc)
        Me.Controls.Add(Me.txtSkinInstr)
        Me.Controls.Add(Me.lblNoSkin)
        Me.Controls.Add(Me.pnlSkin)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtP2N)
        Me.Controls.Add(Me.lblP2N)
        Me.Controls.Add(Me.txtP1N)
        Me.Controls.Add(Me.lblP1N)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnSIP)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = " Yzee! Options"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized

    End Sub

End Class
