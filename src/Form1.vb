' Declares the main window of a dice game with a score sheet: designer control fields, file
' locations beside the program, dice and roll state, score arrays, player counters and colours.
' Main starts the message loop on a new instance of the form. The constructor runs the field
' initializers, then builds the controls through InitializeComponent. Dispose forwards to the base
' form. Option Strict Off allows late binding and implicit narrowing conversions throughout the
' class.
Option Strict Off
Option Explicit On 
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Reflection
Imports System.IO

Partial Public Class Form1
  Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

  ''' <summary>
  ''' Declaring the controls Friend WithEvents lets Handles clauses in the rest of the class bind to
  ''' their events. Assigning a different control to one of these fields moves those handlers onto
  ''' the new instance.
  ''' </summary>
  Friend WithEvents Panel22 As System.Windows.Forms.Panel
  Friend WithEvents pnlDBO As System.Windows.Forms.Panel
  Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
  Friend WithEvents txtS1 As System.Windows.Forms.TextBox
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents Label14 As System.Windows.Forms.Label
  Friend WithEvents Label15 As System.Windows.Forms.Label
  Friend WithEvents lbl4K As System.Windows.Forms.Label
  Friend WithEvents lblFH As System.Windows.Forms.Label
  Friend WithEvents lblSS As System.Windows.Forms.Label
  Friend WithEvents txtS2 As System.Windows.Forms.TextBox
  Friend WithEvents btnMenu As System.Windows.Forms.Button
  Friend WithEvents txtS3 As System.Windows.Forms.TextBox
  Friend WithEvents txtS4 As System.Windows.Forms.TextBox
  Friend WithEvents Label13 As System.Windows.Forms.Label
  Friend WithEvents pnlTBO As System.Windows.Forms.Panel
  Friend WithEvents txtS5 As System.Windows.Forms.TextBox
  Friend WithEvents txtS6 As System.Windows.Forms.TextBox
  Friend WithEvents txtSB As System.Windows.Forms.TextBox
  Friend WithEvents txtS3K As System.Windows.Forms.TextBox
  Friend WithEvents txtS4K As System.Windows.Forms.TextBox
  Friend WithEvents txtSFH As System.Windows.Forms.TextBox
  Friend WithEvents txtSSS As System.Windows.Forms.TextBox
  Friend WithEvents txtSLS As System.Windows.Forms.TextBox
  Friend WithEvents lblTripTotal As System.Windows.Forms.Label
  Friend WithEvents txtSYZ As System.Windows.Forms.TextBox
  Friend WithEvents txtSCH As System.Windows.Forms.TextBox
  Friend WithEvents pnlTBi As System.Windows.Forms.Panel
  Friend WithEvents txtSTo As System.Windows.Forms.TextBox
  Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
  Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
  Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
  Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
  Friend WithEvents Label9 As System.Windows.Forms.Label
  Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
  Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
  Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
  Friend WithEvents Panel5 As System.Windows.Forms.Panel
  Friend WithEvents txtDBB As System.Windows.Forms.TextBox
  Friend WithEvents txtDB6 As System.Windows.Forms.TextBox
  Friend WithEvents lblDB As System.Windows.Forms.Label
  Friend WithEvents txtDB5 As System.Windows.Forms.TextBox
  Friend WithEvents Panel23 As System.Windows.Forms.Panel
  Friend WithEvents txtDB4 As System.Windows.Forms.TextBox
  Friend WithEvents txtDB3 As System.Windows.Forms.TextBox
  Friend WithEvents txtDB2 As System.Windows.Forms.TextBox
  Friend WithEvents txtDB1 As System.Windows.Forms.TextBox
  Friend WithEvents Panel6 As System.Windows.Forms.Panel
  Friend WithEvents txtDBTo As System.Windows.Forms.TextBox
  Friend WithEvents txtDBCH As System.Windows.Forms.TextBox
  Friend WithEvents txtDBYZ As System.Windows.Forms.TextBox
  Friend WithEvents lblTB As System.Windows.Forms.Label
  Friend WithEvents txtDBLS As System.Windows.Forms.TextBox
  Friend WithEvents txtDBSS As System.Windows.Forms.TextBox
  Friend WithEvents Panel18 As System.Windows.Forms.Panel
  Friend WithEvents txtDBFH As System.Windows.Forms.TextBox
  Friend WithEvents txtDB4K As System.Windows.Forms.TextBox
  Friend WithEvents txtDB3K As System.Windows.Forms.TextBox
  Friend WithEvents txtTFH As System.Windows.Forms.TextBox
  Friend WithEvents txtT4K As System.Windows.Forms.TextBox
  Friend WithEvents txtT3K As System.Windows.Forms.TextBox
  Friend WithEvents txtTB As System.Windows.Forms.TextBox
  Friend WithEvents txtT6 As System.Windows.Forms.TextBox
  Friend WithEvents txtT5 As System.Windows.Forms.TextBox
  Friend WithEvents pnlSB As System.Windows.Forms.Panel
  Friend WithEvents txtT4 As System.Windows.Forms.TextBox
  Friend WithEvents txtT3 As System.Windows.Forms.TextBox
  Friend WithEvents txtT2 As System.Windows.Forms.TextBox
  Friend WithEvents Label8 As System.Windows.Forms.Label
  Friend WithEvents txtT1 As System.Windows.Forms.TextBox
  Friend WithEvents txtTTo As System.Windows.Forms.TextBox
  Friend WithEvents txtTCH As System.Windows.Forms.TextBox
  Friend WithEvents txtTYZ As System.Windows.Forms.TextBox
  Friend WithEvents txtTLS As System.Windows.Forms.TextBox
  Friend WithEvents txtTSS As System.Windows.Forms.TextBox
  Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
  Friend WithEvents mnuNew As System.Windows.Forms.MenuItem
  Friend WithEvents Panel8 As System.Windows.Forms.Panel
  Friend WithEvents mnuOptions As System.Windows.Forms.MenuItem
  Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
  Friend WithEvents mnuUndo As System.Windows.Forms.MenuItem
  Friend WithEvents lblTotal As System.Windows.Forms.Label
  Friend WithEvents Panel17 As System.Windows.Forms.Panel
  Friend WithEvents pnlTripTotals As System.Windows.Forms.Panel
  Friend WithEvents Label10 As System.Windows.Forms.Label
  Friend WithEvents Label11 As System.Windows.Forms.Label
  Friend WithEvents Label12 As System.Windows.Forms.Label
  Friend WithEvents pnlTripLabels As System.Windows.Forms.Panel
  Friend WithEvents pbxD5 As System.Windows.Forms.PictureBox
  Friend WithEvents pbxD4 As System.Windows.Forms.PictureBox
  Friend WithEvents lblSTT As System.Windows.Forms.Label
  Friend WithEvents pbxD3 As System.Windows.Forms.PictureBox
  Friend WithEvents pbxD2 As System.Windows.Forms.PictureBox
  Friend WithEvents pbxD1 As System.Windows.Forms.PictureBox
  Friend WithEvents btnRoll As System.Windows.Forms.Button
  Friend WithEvents mnuViewScores As System.Windows.Forms.MenuItem
  Friend WithEvents Panel16 As System.Windows.Forms.Panel
  Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
  Friend WithEvents Panel12 As System.Windows.Forms.Panel
  Friend WithEvents pnlSBi As System.Windows.Forms.Panel
  Friend WithEvents Panel13 As System.Windows.Forms.Panel
  Friend WithEvents lblDTT As System.Windows.Forms.Label
  Friend WithEvents Panel14 As System.Windows.Forms.Panel
  Friend WithEvents Panel15 As System.Windows.Forms.Panel
  Friend WithEvents lblTTT As System.Windows.Forms.Label
  Friend WithEvents Panel9 As System.Windows.Forms.Panel
  Friend WithEvents Panel10 As System.Windows.Forms.Panel
  Friend WithEvents lblSTotal As System.Windows.Forms.Label
  Friend WithEvents lblSB As System.Windows.Forms.Label
  Friend WithEvents Panel11 As System.Windows.Forms.Panel
  Friend WithEvents Panel20 As System.Windows.Forms.Panel
  Friend WithEvents lblTTotal As System.Windows.Forms.Label
  Friend WithEvents lblDBTotal As System.Windows.Forms.Label
  Friend WithEvents Panel21 As System.Windows.Forms.Panel
  Friend WithEvents pnlSTo As System.Windows.Forms.Panel
  Friend WithEvents pnlSTi As System.Windows.Forms.Panel
  Friend WithEvents lblSTo As System.Windows.Forms.Label
  Friend WithEvents Panel2 As System.Windows.Forms.Panel
  Friend WithEvents pnlTTo As System.Windows.Forms.Panel
  Friend WithEvents pnlDBi As System.Windows.Forms.Panel
  Friend WithEvents lblDTo As System.Windows.Forms.Label
  Friend WithEvents lblTTo As System.Windows.Forms.Label
  Friend WithEvents pnlTTi As System.Windows.Forms.Panel
  Friend WithEvents pbxTitle As System.Windows.Forms.PictureBox
  Friend WithEvents pnlDti As System.Windows.Forms.Panel
  Dim m_p1name As String
  Dim m_p2name As String
  Dim m_CPname As String
  Dim TripPanels As Integer = 1
  ''' <summary>
  ''' Instance field initializers run in textual order at the start of New, before
  ''' InitializeComponent. fullappname must therefore stay above fullappPath, and fullappPath above
  ''' the three file paths. If SaveFile were moved above fullappPath, Path.Combine would receive
  ''' Nothing and throw ArgumentNullException while the form is being constructed.
  ''' </summary>
  Dim fullappname As String = System.Reflection.Assembly.GetExecutingAssembly.Location
  Dim fullappPath As String = System.IO.Path.GetDirectoryName(fullappname)
  Dim skinPath As String = "DEFAULT"
  'files
  Dim SaveFile As String = System.IO.Path.Combine(fullappPath, "sav0")
  ''' <summary>
  ''' All three files have no extension and sit in the folder that holds the executing assembly, so
  ''' they depend on where the program runs from, not on the current directory. For a program in
  ''' folder X, HSFile becomes X joined with hsco by the platform's directory separator.
  ''' </summary>
  Dim HSFile As String = System.IO.Path.Combine(fullappPath, "hsco")
  Dim OptFile As String = System.IO.Path.Combine(fullappPath, "opt")
  'scoring
  Dim intTop As Integer
  Dim intbot As Integer
  Dim intBonus As Integer
  Dim intTotal As Integer
  'rolls
  Dim intRollCount As Integer = 0
  ''' <summary>
  ''' All five flags start True, so nothing is marked to be held before the first roll of a turn.
  ''' </summary>
  Dim bolRollD1 As Boolean = True
  Dim bolRollD2 As Boolean = True
  Dim bolRollD3 As Boolean = True
  Dim bolRollD4 As Boolean = True
  Dim bolRollD5 As Boolean = True
  ''' <summary>
  ''' ExtDice0 starts as Nothing and bolExtDice0 starts False, so the two fields agree until both
  ''' are set.
  ''' </summary>
  Dim bolExtDice0 As Boolean = False
  Dim ExtDice0 As Bitmap
  'dice
  Dim intD1 As Integer
  ''' <summary>
  ''' The five die values start at 0 until they are first assigned.
  ''' </summary>
  Dim intD2 As Integer
  Dim intD3 As Integer
  Dim intD4 As Integer
  Dim intD5 As Integer
  'panels
  Dim Panel As Integer
  'saved scores
  Dim arrSaved(1, 15) As Integer
  ''' <summary>
  ''' arrPrevious is declared without bounds, so it stays Nothing until an array is assigned or it
  ''' is sized with ReDim; reading an element before that throws NullReferenceException.
  ''' </summary>
  Dim arrPrevious(,) As Integer
  ''' <summary>
  ''' VB array declarations give upper bounds, not sizes. arrSaved(1, 15) is therefore 2 rows by 16
  ''' columns, and arrScores(0, 15) is 1 row with the same 16 columns, so a row of one can be copied
  ''' index for index into the other.
  ''' </summary>
  Dim arrScores(0, 15) As Integer
  ''' <summary>
  ''' Bounds (2, 4) give 3 rows by 5 columns, 15 cells in all, each starting at 0.
  ''' </summary>
  Dim arrTripScores(2, 4) As Integer
  'players
  Dim intPlayers As Integer = 1
  ''' <summary>
  ''' Both counters are one-based and start at 1, so a new form begins with a single player whose
  ''' turn it is.
  ''' </summary>
  Dim intPlayerTurn As Integer = 1
  Dim aPadLabels() As String 'row names of the score sheet
  Dim aPointLabels() As String 'points beside the lower rows
  'gamecolors
  Dim c1Color As Color = Color.FromArgb(245, 240, 167) 'pale yellow
  ''' <summary>
  ''' FromArgb with three arguments sets alpha to 255, so every custom colour here is fully opaque.
  ''' </summary>
  Dim c2Color As Color = Color.FromArgb(250, 216, 96)
  Dim C3Color As Color = Color.FromArgb(245, 182, 167)
  Dim GameBackColor As Color = Color.DarkRed
  Dim TLColor As Color = Color.PaleGoldenrod
  Dim BLColor As Color = Color.Khaki
  Dim P1Color As Color = Color.Red
  Dim P2Color As Color = Color.Yellow
  Dim xPanelLocation As Integer = 88
  ''' <summary>
  ''' As a Shared Sub Main, this can serve as the entry point. Application.Run blocks on the calling
  ''' thread until this form closes, and the program then ends when Main returns.
  ''' </summary>
  Public Shared Sub Main()
    System.Windows.Forms.Application.Run(New Form1)

  End Sub

  ''' <summary>
  ''' MyBase.New runs first, then VB inserts the field initializers above, and only then does
  ''' InitializeComponent create the controls. The paths, arrays and colours are therefore already
  ''' set when the controls are built.
  ''' </summary>
  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call

  End Sub

  'Form overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Passing disposing on lets the base Form dispose its child controls when disposing is True.
    MyBase.Dispose(disposing)
  End Sub

#End Region
End Class
