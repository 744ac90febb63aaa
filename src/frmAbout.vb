Partial Public Class frmAbout

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private bmpBackground As System.Drawing.Bitmap

    ' --- draw the background image. This method assumes that the image file is included in the project
    ' --- (with build action property set to 'resource') and that the namespace name is 'tripYzee'.
    Private Sub DrawBackground()
        ' If this name doesn't exactly match the embedded resource, the stream is Nothing and the
        ' Bitmap can't be created.
        bmpBackground = New System.Drawing.Bitmap _
            (System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream _
            ("tripYzee.Image1.jpg"))
    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Call the Background Image draw procedure
        DrawBackground()
    End Sub

    Private Sub frmAbout_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Border and text are drawn with this Graphics, the background with e.Graphics; the
        ' background goes first so it doesn't cover them.
        Dim gr As Graphics = Me.CreateGraphics
        Dim i As Integer


        e.Graphics.DrawImage(bmpBackground, Me.ClientRectangle, _
               New Rectangle(0, 0, bmpBackground.Width, bmpBackground.Height), _
               GraphicsUnit.Pixel)

        Dim myPen As New Pen(Color.Orange)
  
        Dim myFont As New Font("Arial", 9, FontStyle.Regular)
        Dim myFontItalic As New Font("Arial", 8, FontStyle.Italic)
        Dim myFontSmall As New Font("Arial", 9, FontStyle.Regular)
        Dim myFontLarge As New Font("Arial", 18, FontStyle.Bold)
        Dim myBrush As New SolidBrush(Color.Orange)
        Dim myBrushLineRed As New SolidBrush(Color.Red)
        ' Four 1-pixel rectangles stepped inward make a 4-pixel border; i = 3 draws at (3,3),
        ' Width-7 by Height-7, since a rectangle's right and bottom edges lie on x + width and
        ' y + height.
        For i = 0 To 3
            gr.DrawRectangle(myPen, i, i, Me.Width - 2 * i - 1, Me.Height - 2 * i - 1)
        Next
        ' x = 48 clears the 32-pixel picture at (8,8).
        gr.DrawString("TripYzee!", myFontLarge, myBrush, 48, 16)
        gr.DrawString("Created by: Sam P.", myFontSmall, myBrushLineRed, 16, 48)
        gr.DrawString("www.dice-author.example/index.html", myFontItalic, myBrushLineRed, 5, 72)
        gr.DrawString("Version: 1.6.0 - 02/16/2005", myFontSmall, myBrushLineRed, 16, 96)
        gr.DrawString("FREEWARE", myFont, myBrushLineRed, 77, 120)
        gr.DrawString("A Contoso Product", myFontItalic, myBrushLineRed, 77, 132)

        gr.DrawString("Thanks to Jamie R. for the Red Dice!", myFontItalic, myBrushLineRed, 5, 156)
        gr.Dispose()
        myPen.Dispose()
        myFont.Dispose()
        myFontItalic.Dispose()
        myFontSmall.Dispose()
        myFontLarge.Dispose()
        myBrush.Dispose()
        myBrushLineRed.Dispose()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
