' Shows a two-side score breakdown and the two stored high scores. On Load, FormSize collapses the
' form when DisplayTripScores is False, then HiScoreLoad fills the high-score labels from
' ReadHiScores. A caller fills the breakdown through ValueLoad, which only writes the fields while
' DisplayTripScores is True, so that property should be set first. Paint draws an orange border.
Imports System.IO
Partial Public Class frmScores

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' For each of two sides, a name and three integer scores that ValueLoad sums into a total.
    ''' </summary>
    Public Structure Scores
        Dim Name1 As String
        Dim SScore1 As Integer
        Dim DScore1 As Integer
        Dim TScore1 As Integer
        Dim Name2 As String
        Dim SScore2 As Integer
        Dim DScore2 As Integer
        Dim TScore2 As Integer
    End Structure

    'Holds whether we will display the Trip Scores
    'Trip Scores Can be on the Game screen or the scores screen
    Dim b_display As Object
    ''' <summary>
    ''' b_display is Nothing until set, and Nothing converts to False, so the collapsed layout is
    ''' the default.
    ''' </summary>
    Public Property DisplayTripScores() As Boolean
        Get
            Return b_display
        End Get
        Set(ByVal Value As Boolean)
            b_display = Value
        End Set
    End Property

    Public Sub ValueLoad(ByVal Sc As Scores)
        If Me.DisplayTripScores Then
            lblT1Name.Text = Sc.Name1
            lblT2Name.Text = Sc.Name2
            txt11.Text = Sc.SScore1
            txt12.Text = Sc.DScore1
            txt13.Text = Sc.TScore1
            ' The Integer sum is converted to text, e.g. 3 + 4 + 5 shows "12".
            txt1Total.Text = Sc.SScore1 + Sc.DScore1 + Sc.TScore1
            txt21.Text = Sc.SScore2
            txt22.Text = Sc.DScore2
            txt23.Text = Sc.TScore2
            txt2Total.Text = Sc.SScore2 + Sc.DScore2 + Sc.TScore2
        End If
    End Sub

    Private Sub frmScores_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call FormSize(Me.DisplayTripScores)
        Call HiScoreLoad()
    End Sub

    Private Sub HiScoreLoad()
        Dim ScoreData() As String
        ScoreData = ReadHiScores("Y")
        lblYName.Text = ScoreData(0)
        lblYScore.Text = ScoreData(1)
        lblTName.Text = ScoreData(2)
        lblTScore.Text = ScoreData(3)
    End Sub

    'Determine what size
    Private Sub FormSize(ByVal ShowTrip As Boolean)
        If ShowTrip = False Then
            ' Shrinks the height to 165, moves Panel6 to the top and puts btnClose 12 pixels below
            ' it.
            Me.Size = New Size(Me.Width, 165)
            Panel6.Location = New Point(Panel6.Location.X, 8)
            btnClose.Location = New Point(72, Panel6.Location.Y + Panel6.Height + 12)
            Panel1.Visible = False
        End If
    End Sub

    'Holds the paths / filenames
    Dim fullappname As String = System.Reflection.Assembly.GetExecutingAssembly().Location
    Dim fullappPath As String = System.IO.Path.GetDirectoryName(fullappname)

    ''' <summary>
    ''' Both file names resolve to the folder holding the executing assembly.
    ''' </summary>
    Dim HiScoreFile As String = Path.Combine(fullappPath, "hsco")
    Dim TopScoreFile As String = Path.Combine(fullappPath, "tsco")
    Private Name(2) As String
    Private Score(10) As Integer

    Public Function ReadHiScores(Optional ByVal Game As String = "Y") As String()
        Dim n_Index As Integer

        ' Eleven slots (0 to 10), of which only 0 to 3 are filled and read.
        Dim HiScoreData() As String = New String(10) {}
        Dim ReadScoreSuccess As Boolean
        If System.IO.File.Exists(HiScoreFile) = True Then
            ' determine whether file exists
            Dim objScoreReader As New System.IO.StreamReader(HiScoreFile)
            Dim sLine As String

            Dim sLineValues() As String

            Try
                'loop through the rows and columns to the variables
                sLine = objScoreReader.ReadLine()
                ' The first line is comma-separated as name, score, name, score, and only the
                ' first four fields are copied.
                sLineValues = Split(sLine, ",")
                For n_Index = 0 To 3
                    HiScoreData(n_Index) = sLineValues(n_Index)
                Next
                ReadScoreSuccess = True

            Catch ex As System.Exception
                'If the file could not be read, proceed with default settings
                ReadScoreSuccess = False
            Finally
                ' If a line has fewer than four fields, the copy throws; slots copied before that
                ' stay, and the rest remain Nothing for the checks below.
                objScoreReader.Close()
            End Try
        Else
            'File didnt exist, load up with the defaults
            HiScoreData(0) = "Shoe"
            ' The Integer 10 is stored as the string "10".
            HiScoreData(1) = 10
            HiScoreData(2) = "Snoopy"
            HiScoreData(3) = 10
        End If

        ' Nothing compares equal to "" here, so a missing score restores that pair's default name
        ' and 10, e.g. the line "Ann,50" yields Ann/50 and Snoopy/10.
        If HiScoreData(1) = "" Then
            HiScoreData(0) = "Shoe"
            HiScoreData(1) = 10
        End If
        If HiScoreData(3) = "" Then
            HiScoreData(2) = "Snoopy"
            HiScoreData(3) = 10
        End If

        Return HiScoreData

    End Function

    Private Sub frmScores_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim myGraphics As System.Drawing.Graphics
        myGraphics = Me.CreateGraphics

        Dim myPen As New System.Drawing.Pen(Color.Orange)
        Dim i As Integer
        For i = 0 To 3
            ' Four rectangles, each inset one more pixel, form a border four pixels thick on a
            ' Graphics created here and disposed below.
            myGraphics.DrawRectangle(myPen, i, i, Me.Width - (2 * i), Me.Height - (2 * i))
        Next
        myGraphics.Dispose()
        myPen.Dispose()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


End Class
