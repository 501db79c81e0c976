' A colour-picker dialog that holds four swatches: two "from" colours and two "to" colours. The
' user can fill them at random, from a preset menu, from var1 to var4, or one at a time through
' ColorDialog1. btnGo copies the four swatches into frmmp4tube in a fixed order and applies the
' first "to" colour as its background. Escape closes the form without applying anything.
Imports System.Drawing.Drawing2D
Public Class frmcolors
#Region "Attributes"

    Private bmpImage As Bitmap ' Image of the form background
    Private intPrevColor As Integer ' Color to show when form starts

#End Region
#Region "Declaration"

    Public BitMaps As New List(Of Bitmap)  'Dimension used for each Image
    Public ImageCount As Integer = 0 ' Number of images loaded
    Public pictureFileList As New List(Of String)

    Public selection As Integer ' which slide selected
    Public filtervar As Integer
    Public filelocation As String

    Public var1 As Color
    Public var2 As Color
    Public var3 As Color
    Public var4 As Color


    ''' <summary>
    ''' Ticks Mod Integer.MaxValue always lies between 0 and Integer.MaxValue - 1, so CInt cannot
    ''' overflow when it makes the seed.
    ''' </summary>
    Public g0 As New Random(CInt(DateTime.Now.Ticks Mod Integer.MaxValue)) 'this instantiates the seed of the new random object

#End Region
#Region "Form Events"
    ''' <summary>
    ''' Next(0, 256) excludes 256, so each channel falls between 0 and 255, the range FromArgb
    ''' accepts. The three-argument FromArgb leaves alpha at 255, so every swatch starts opaque.
    ''' </summary>
    Private Sub frmcolors_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        picToColor3.BackColor = Color.FromArgb((g0.Next(0, 256)), (g0.Next(0, 256)), (g0.Next(0, 256)))
        picToColor4.BackColor = Color.FromArgb((g0.Next(0, 256)), (g0.Next(0, 256)), (g0.Next(0, 256)))
        picFromColor3.BackColor = Color.FromArgb((g0.Next(0, 256)), (g0.Next(0, 256)), (g0.Next(0, 256)))
        picFromColor4.BackColor = Color.FromArgb((g0.Next(0, 256)), (g0.Next(0, 256)), (g0.Next(0, 256)))
    End Sub
#End Region

    ''' <summary>
    ''' The order matters: from 3, from 4, to 3, to 4 become randomcolorvar1 to randomcolorvar4.
    ''' CurrentSettings reads var1 to var4 back in that same order.
    ''' </summary>
    Private Sub btnGo_Click(sender As Object, e As EventArgs) Handles btnGo.Click

        frmmp4tube.randomcolorvar1 = picFromColor3.BackColor
        frmmp4tube.randomcolorvar2 = picFromColor4.BackColor
        frmmp4tube.randomcolorvar3 = picToColor3.BackColor
        frmmp4tube.randomcolorvar4 = picToColor4.BackColor

        frmmp4tube.changebackground(frmmp4tube.randomcolorvar3)

        frmmp4tube.BackColor = frmmp4tube.randomcolorvar3
        frmmp4tube.colormode = 2
        ' Clearing the background images lets the flat BackColor show, because a background image
        ' is painted over it.
        frmmp4tube.MenuStrip2.BackgroundImage = Nothing
        frmmp4tube.ToolStrip2.BackgroundImage = Nothing

        ' The loop casts every MDI child to frmblank, so each child must be of that type. Children
        ' whose loading equals 5 keep their images.
        For Each frm As frmblank In frmmp4tube.MdiChildren
            If ((frm.loading <> 5)) Then
                frm.Label1.BackgroundImage = Nothing
                frm.bookmarks.BackgroundImage = Nothing
            End If
        Next

        ' Cover is raised to TopMost only when it is already visible; a hidden Cover stays hidden.
        If frmmp4tube.Cover.Visible = True Then
            frmmp4tube.Cover.TopMost = True
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' One handler serves all four swatches. The dialog opens on the clicked swatch's current
    ''' colour, and Cancel leaves that colour unchanged.
    ''' </summary>
    Private Sub picColor_Click(sender As Object, e As EventArgs) Handles picFromColor3.Click, picFromColor4.Click, picToColor4.Click, picToColor3.Click
        Dim pic As PictureBox = DirectCast(sender, PictureBox)

        ColorDialog1.Color = pic.BackColor
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            pic.BackColor = ColorDialog1.Color

        End If
    End Sub

    Private Sub RedToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RedToolStripMenuItem.Click

        picToColor3.BackColor = Color.DarkRed
        picToColor4.BackColor = Color.Maroon
        picFromColor3.BackColor = Color.IndianRed
        picFromColor4.BackColor = Color.Red


    End Sub

    Private Sub OrangeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OrangeToolStripMenuItem.Click


        picToColor3.BackColor = Color.DarkOrange
        picToColor4.BackColor = Color.Coral
        picFromColor3.BackColor = Color.OrangeRed
        picFromColor4.BackColor = Color.Orange

    End Sub

    Private Sub YellowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles YellowToolStripMenuItem.Click


        picToColor3.BackColor = Color.Goldenrod
        picToColor4.BackColor = Color.Gold
        picFromColor3.BackColor = Color.Yellow
        picFromColor4.BackColor = Color.DarkGoldenrod

    End Sub

    Private Sub GreenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GreenToolStripMenuItem.Click


        picToColor3.BackColor = Color.DarkGreen
        picToColor4.BackColor = Color.ForestGreen
        picFromColor3.BackColor = Color.Green
        picFromColor4.BackColor = Color.LawnGreen

    End Sub

    ''' <summary>
    ''' var1 to var4 are public and must be set from outside before this item is chosen. If they
    ''' were never assigned, each holds the default Color value.
    ''' </summary>
    Private Sub CurrentSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CurrentSettingsToolStripMenuItem.Click


        picFromColor3.BackColor = var1
        picFromColor4.BackColor = var2
        picToColor3.BackColor = var3
        picToColor4.BackColor = var4

    End Sub

    Private Sub BlueToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BlueToolStripMenuItem.Click


        picToColor3.BackColor = Color.RoyalBlue
        picToColor4.BackColor = Color.MidnightBlue
        picFromColor3.BackColor = Color.DarkBlue
        picFromColor4.BackColor = Color.Blue

    End Sub

    Private Sub VioletToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VioletToolStripMenuItem.Click

        picToColor3.BackColor = Color.HotPink
        picToColor4.BackColor = Color.Violet
        picFromColor3.BackColor = Color.Pink
        picFromColor4.BackColor = Color.MediumPurple

    End Sub
    ''' <summary>
    ''' This re-rolls all four swatches from g0, the same way the form does when it loads.
    ''' </summary>
    Private Sub RandomToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RandomOutputToolStripMenuItem.Click

        picToColor3.BackColor = Color.FromArgb((g0.Next(0, 256)), (g0.Next(0, 256)), (g0.Next(0, 256)))
        picToColor4.BackColor = Color.FromArgb((g0.Next(0, 256)), (g0.Next(0, 256)), (g0.Next(0, 256)))
        picFromColor3.BackColor = Color.FromArgb((g0.Next(0, 256)), (g0.Next(0, 256)), (g0.Next(0, 256)))
        picFromColor4.BackColor = Color.FromArgb((g0.Next(0, 256)), (g0.Next(0, 256)), (g0.Next(0, 256)))
    End Sub

    ''' <summary>
    ''' The handler is attached to both btnGo and the form, so Escape closes the dialog even while
    ''' the button has focus. Closing here skips btnGo, so nothing is applied.
    ''' </summary>
    Private Sub frmcolors_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles btnGo.PreviewKeyDown, Me.PreviewKeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' DrawRectangle spans width + 1 pixels, so the size is reduced by one. On a form 300 pixels
    ''' wide, the right edge is drawn at x = 299, the last visible column.
    ''' </summary>
    Private Sub frmcolors_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        e.Graphics.DrawRectangle(Pens.Black, (New Rectangle(0, 0, (Me.Width - 1), (Me.Height - 1))))

    End Sub

End Class
