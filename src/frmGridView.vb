' Shows a full-screen options dialog for the number of trips, the number of players and the dice
' skin, and hands the choices back through its public properties. The caller sets TripCount,
' Players, appPath and SkinPath before showing the form. Load copies those values into the radio
' buttons and the current-skin box, and the radio and list handlers write the user's choices back
' into the same properties, so they can be read after btnSave closes the form. Skins are the
' subfolders of appPath\skins; when there are none, the list is hidden and setup instructions are
' shown instead. The soft input panel is raised when a name box gets focus, and it is lowered by
' btnSIP or when the form closes.
Option Strict On
Option Explicit On 

Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.WindowsCE.Forms

Public Class frmGridView

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " property "
    ''' <summary>
    ''' Flags passed to SipShowIM in coredll: 1 shows the device soft input panel and 0 hides it.
    ''' </summary>
    Private Const SIPF_OFF As Integer = &H0
    Private Const SIPF_ON As Integer = &H1

    Private m_Count As Integer
    <DllImport("coredll.dll")> Private Shared Function SipShowIM(ByVal dwFlag As Integer) As Integer
    End Function

    Public Property TripCount() As Integer
        Get
            Return m_Count
        End Get

        Set(ByVal Value As Integer)
            m_Count = Value
        End Set
    End Property

    Private m_appPath As String
    Public Property appPath() As String
        Get
            Return m_appPath
        End Get

        Set(ByVal Value As String)
            m_appPath = Value
        End Set
    End Property

    Private m_skinpath As String
    Public Property SkinPath() As String
        Get
            Return m_skinpath
        End Get

        Set(ByVal Value As String)
            m_skinpath = Value
        End Set
    End Property

    Private m_playercount As Integer
    Public Property Players() As Integer
        Get
            Return m_playercount
        End Get

        Set(ByVal Value As Integer)
            m_playercount = Value
        End Set
    End Property

#End Region

    Private Sub frmGridView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call FullForm()
        ' Only the exact value 3 checks the box, and checking it fires rbtnTY_CheckedChanged,
        ' which writes 3 back. Any other value stays in TripCount until the user toggles the
        ' button, which then stores 1.
        If TripCount = 3 Then
            rbtnTY.Checked = True
        End If
        ' Checking the box fires rbtn2Pl_CheckedChanged, which shows the second player's name
        ' label and box.
        If Players = 2 Then
            rbtn2Pl.Checked = True
        End If

        ' GetSkinDirs also fills ListBox1, so it runs here once. It returns False when there are
        ' no subfolders or any exception occurs, and the skin panel is then replaced by the
        ' instructions.
        If Not GetSkinDirs() Then
            pnlSkin.Visible = False
            btnViewSkinDrc.Visible = False
            txtSkinInstr.Visible = True
            lblNoSkin.Visible = True
            txtSkinInstr.Text = strSkinDir
        End If
        ' An empty SkinPath means the built-in dice.
        If SkinPath = "" Then
            txtCurSkin.Text = "DEFAULT"
        Else
            txtCurSkin.Text = SkinPath
        End If
    End Sub

    Private Sub rbtn2Pl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtn2Pl.CheckedChanged
        lblP2N.Visible = rbtn2Pl.Checked
        txtP2N.Visible = rbtn2Pl.Checked
        If rbtn2Pl.Checked Then
            Players = 2
        Else
            Players = 1
        End If
    End Sub

    Private Sub rbtnTY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnTY.CheckedChanged
        If rbtnTY.Checked Then
            TripCount = 3
        Else
            TripCount = 1
        End If
    End Sub

    Private Sub txtP1N_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtP1N.GotFocus
        SipShowIM(SIPF_ON)
        ' btnSIP gives the user a way to hide the panel again.
        btnSIP.Visible = True
    End Sub

    Private Sub txtP2N_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtP2N.GotFocus
        SipShowIM(SIPF_ON)
        btnSIP.Visible = True
    End Sub

    Private Sub FullForm()
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.ControlBox = False
        Me.Menu = Nothing
    End Sub

    Private Sub frmGridView_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Lowers the panel so the keyboard does not stay on screen after the dialog is gone.
        SipShowIM(SIPF_OFF)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Nothing is written here; the handlers have already stored the choices in the properties.
        Me.Close()
    End Sub

    ''' <summary>
    ''' This text goes into txtSkinInstr at load when no skins exist, and again each time
    ''' btnViewSkinDrc shows the instructions.
    ''' </summary>
    Private strSkinDir As String = _
    "To add Dice skins, a directory of the files must be located in '...\tripYzee\skins.'" + _
    ControlChars.CrLf + _
    "The graphic formats need to be GIF with file names 'diceX.gif' & 'dice1X.gif'" + _
    ControlChars.CrLf + _
    "where X = the dice number." + _
    ControlChars.CrLf + _
    "You will need 12 files," + _
    ControlChars.CrLf + _
    "X = 1-6 HELD dice. X = 11-16 ROLL dice."


    Private Function GetSkinDirs() As Boolean
        Try
            ' If the skins folder is missing, GetDirectories throws. The Catch then ends the
            ' function without a Return, so it yields False, the Boolean default.
            Dim skinDirectory As String = Path.Combine(appPath, "skins")

            Dim dirs() As String = System.IO.Directory.GetDirectories(skinDirectory)
            ' the filled array is return
            If dirs.Length > 0 Then
                Dim dirName As String
                Dim strSkinName As String

                ' With this entry the user can return to the built-in dice. Choosing it sets
                ' SkinPath to the literal text "DEFAULT", not to an empty string.
                ListBox1.Items.Add("DEFAULT")
                For Each dirName In dirs
                    ' Mid is 1-based, so starting at Length + 1 keeps the leading separator:
                    ' "/Prog/skins/Red" gives "/Red".
                    strSkinName = Mid(dirName, skinDirectory.Length + 1)
                    ListBox1.Items.Add(strSkinName)
                Next
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Console.WriteLine("The process failed: {0}", ex.ToString())
        End Try
    End Function

    Private Sub btnSIP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSIP.Click
        SipShowIM(SIPF_OFF)
        btnSIP.Visible = False
    End Sub

    Private Sub ListBox1_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' SkinPath takes the list text as shown, for example "/Red" with its separator, or
        ' "DEFAULT".
        SkinPath = CStr(ListBox1.SelectedItem)
        lblSkin.Text = SkinPath
    End Sub

    Private Sub btnViewSkinDrc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewSkinDrc.Click
        ' see instructions
        If txtSkinInstr.Visible Then
            txtSkinInstr.Visible = False
            btnViewSkinDrc.Text = "How to Add Skins"
        Else
            txtSkinInstr.Text = strSkinDir
            txtSkinInstr.Visible = True
            btnViewSkinDrc.Text = "Hide How to"
        End If
    End Sub

End Class
