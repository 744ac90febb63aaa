Partial Public Class frmScores
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblT2Name As System.Windows.Forms.Label
    Friend WithEvents txt11 As System.Windows.Forms.TextBox
    Friend WithEvents lblT1Name As System.Windows.Forms.Label
    Friend WithEvents lblTScore As System.Windows.Forms.Label
    Friend WithEvents lblTName As System.Windows.Forms.Label
    Friend WithEvents lblYScore As System.Windows.Forms.Label
    Friend WithEvents lblYName As System.Windows.Forms.Label
    Friend WithEvents txt2Total As System.Windows.Forms.TextBox
    Friend WithEvents txt1Total As System.Windows.Forms.TextBox
    Friend WithEvents txt23 As System.Windows.Forms.TextBox
    Friend WithEvents txt13 As System.Windows.Forms.TextBox
    Friend WithEvents txt22 As System.Windows.Forms.TextBox
    Friend WithEvents txt12 As System.Windows.Forms.TextBox
    Friend WithEvents txt21 As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmScores))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.txt2Total = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txt1Total = New System.Windows.Forms.TextBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.txt23 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txt13 = New System.Windows.Forms.TextBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.txt22 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txt12 = New System.Windows.Forms.TextBox
        Me.lblT2Name = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txt21 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txt11 = New System.Windows.Forms.TextBox
        Me.lblT1Name = New System.Windows.Forms.Label
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.lblTScore = New System.Windows.Forms.Label
        Me.lblTName = New System.Windows.Forms.Label
        Me.lblYScore = New System.Windows.Forms.Label
        Me.lblYName = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Maroon
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.lblT2Name)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.lblT1Name)
        Me.Panel1.Location = New System.Drawing.Point(8, 4)
        Me.Panel1.Size = New System.Drawing.Size(192, 128)
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.IndianRed
        Me.Panel5.Controls.Add(Me.txt2Total)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Controls.Add(Me.txt1Total)
        Me.Panel5.Location = New System.Drawing.Point(0, 104)
        Me.Panel5.Size = New System.Drawing.Size(216, 24)
        '
        'txt2Total
        '
        Me.txt2Total.Location = New System.Drawing.Point(120, 1)
        Me.txt2Total.ReadOnly = True
        Me.txt2Total.Size = New System.Drawing.Size(40, 22)
        Me.txt2Total.Text = "0000"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(0, 4)
        Me.Label6.Size = New System.Drawing.Size(32, 16)
        Me.Label6.Text = "Total"
        '
        'txt1Total
        '
        Me.txt1Total.Location = New System.Drawing.Point(40, 1)
        Me.txt1Total.ReadOnly = True
        Me.txt1Total.Size = New System.Drawing.Size(40, 22)
        Me.txt1Total.Text = "0000"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.SandyBrown
        Me.Panel4.Controls.Add(Me.txt23)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.txt13)
        Me.Panel4.Location = New System.Drawing.Point(0, 72)
        Me.Panel4.Size = New System.Drawing.Size(216, 24)
        '
        'txt23
        '
        Me.txt23.Location = New System.Drawing.Point(120, 1)
        Me.txt23.ReadOnly = True
        Me.txt23.Size = New System.Drawing.Size(40, 22)
        Me.txt23.Text = "0000"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 4)
        Me.Label5.Size = New System.Drawing.Size(24, 16)
        Me.Label5.Text = "x3"
        '
        'txt13
        '
        Me.txt13.Location = New System.Drawing.Point(40, 1)
        Me.txt13.ReadOnly = True
        Me.txt13.Size = New System.Drawing.Size(40, 22)
        Me.txt13.Text = "0000"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.NavajoWhite
        Me.Panel3.Controls.Add(Me.txt22)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.txt12)
        Me.Panel3.Location = New System.Drawing.Point(0, 48)
        Me.Panel3.Size = New System.Drawing.Size(216, 24)
        '
        'txt22
        '
        Me.txt22.Location = New System.Drawing.Point(120, 1)
        Me.txt22.ReadOnly = True
        Me.txt22.Size = New System.Drawing.Size(40, 22)
        Me.txt22.Text = "0000"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 4)
        Me.Label4.Size = New System.Drawing.Size(24, 16)
        Me.Label4.Text = "x2"
        '
        'txt12
        '
        Me.txt12.Location = New System.Drawing.Point(40, 1)
        Me.txt12.ReadOnly = True
        Me.txt12.Size = New System.Drawing.Size(40, 22)
        Me.txt12.Text = "0000"
        '
        'lblT2Name
        '
        Me.lblT2Name.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblT2Name.Location = New System.Drawing.Point(104, 8)
        Me.lblT2Name.Size = New System.Drawing.Size(72, 16)
        Me.lblT2Name.Text = "Label3"
        Me.lblT2Name.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Bisque
        Me.Panel2.Controls.Add(Me.txt21)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.txt11)
        Me.Panel2.Location = New System.Drawing.Point(0, 24)
        Me.Panel2.Size = New System.Drawing.Size(216, 24)
        '
        'txt21
        '
        Me.txt21.Location = New System.Drawing.Point(120, 1)
        Me.txt21.ReadOnly = True
        Me.txt21.Size = New System.Drawing.Size(40, 22)
        Me.txt21.Text = "0000"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 4)
        Me.Label2.Size = New System.Drawing.Size(24, 16)
        Me.Label2.Text = "x1"
        '
        'txt11
        '
        Me.txt11.Location = New System.Drawing.Point(40, 1)
        Me.txt11.ReadOnly = True
        Me.txt11.Size = New System.Drawing.Size(40, 22)
        Me.txt11.Text = "0000"
        '
        'lblT1Name
        '
        Me.lblT1Name.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblT1Name.Location = New System.Drawing.Point(24, 8)
        Me.lblT1Name.Size = New System.Drawing.Size(72, 16)
        Me.lblT1Name.Text = "Label1"
        Me.lblT1Name.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Snow
        Me.Panel6.Controls.Add(Me.lblTScore)
        Me.Panel6.Controls.Add(Me.lblTName)
        Me.Panel6.Controls.Add(Me.lblYScore)
        Me.Panel6.Controls.Add(Me.lblYName)
        Me.Panel6.Controls.Add(Me.Label9)
        Me.Panel6.Controls.Add(Me.Label8)
        Me.Panel6.Controls.Add(Me.Label7)
        Me.Panel6.Location = New System.Drawing.Point(8, 136)
        Me.Panel6.Size = New System.Drawing.Size(192, 104)
        '
        'lblTScore
        '
        Me.lblTScore.ForeColor = System.Drawing.Color.OrangeRed
        Me.lblTScore.Location = New System.Drawing.Point(128, 80)
        Me.lblTScore.Size = New System.Drawing.Size(56, 20)
        Me.lblTScore.Text = "Label12"
        Me.lblTScore.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblTName
        '
        Me.lblTName.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline)
        Me.lblTName.ForeColor = System.Drawing.Color.OrangeRed
        Me.lblTName.Location = New System.Drawing.Point(32, 80)
        Me.lblTName.Size = New System.Drawing.Size(88, 20)
        Me.lblTName.Text = "Label13"
        '
        'lblYScore
        '
        Me.lblYScore.ForeColor = System.Drawing.Color.DarkRed
        Me.lblYScore.Location = New System.Drawing.Point(128, 32)
        Me.lblYScore.Size = New System.Drawing.Size(56, 20)
        Me.lblYScore.Text = "Label11"
        Me.lblYScore.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblYName
        '
        Me.lblYName.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline)
        Me.lblYName.ForeColor = System.Drawing.Color.DarkRed
        Me.lblYName.Location = New System.Drawing.Point(32, 32)
        Me.lblYName.Size = New System.Drawing.Size(88, 20)
        Me.lblYName.Text = "Label10"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.OrangeRed
        Me.Label9.Location = New System.Drawing.Point(16, 56)
        Me.Label9.Size = New System.Drawing.Size(64, 20)
        Me.Label9.Text = "TripYzee!"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.DarkRed
        Me.Label8.Location = New System.Drawing.Point(16, 16)
        Me.Label8.Size = New System.Drawing.Size(40, 20)
        Me.Label8.Text = "Yzee!"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label7.Text = "High Scores"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(72, 244)
        Me.btnClose.Text = "Close"
        '
        'frmScores
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.BackColor = System.Drawing.Color.DarkRed
        Me.ClientSize = New System.Drawing.Size(208, 272)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(10, 10)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "Yzee! Scores"

    End Sub

End Class
