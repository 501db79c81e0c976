' Builds the right-click menus and reacts to media player, resize and mouse events for the form.
' When a menu opens, its combo box is filled with numbered file names from pictureFileList. A
' shared Opening handler cancels any menu when the cursor is over frmmp4tube's visible MenuStrip2
' or ToolStrip2, and ContextMenuStrip3 adds checks on loading and on which viewer controls are
' visible. Player state changes reapply the speed chosen in frmmp4tube's menu. A nested comparer
' gives each instance its own random but stable sort order.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms
Imports Forms = System.Windows.Forms
Imports System.Drawing.Printing
Imports Microsoft.Web.WebView2.Core
Imports System.Security.Cryptography

Partial Public Class frmblank
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ContextMenuStrip1 and ContextMenuStrip3 share this handler, so both combo boxes are brought
    ''' up to date whichever of the two menus opens.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opened(sender As Object, e As EventArgs) Handles ContextMenuStrip1.Opened, ContextMenuStrip3.Opened


        'fill dropdown box on right click with all the loaded file names
        Try
            ' The box is rebuilt only when it is empty or filelistlot differs from the list's
            ' count, so an unchanged list keeps its items and its current selection.
            If ToolStripComboBox1.Items.Count = 0 OrElse filelistlot <> pictureFileList.Count Then
                ToolStripComboBox1.Items.Clear()
                ' The var6 step always resets count1 to 1, so numbering restarts on each rebuild;
                ' for example, three files give "1: a.jpg", "2: b.png" and "3: c.gif".
                var6 = 1
                If var6 = 1 Then
                    count1 = 1
                    var6 = 0
                End If

                For Each pictureFileName In pictureFileList
                    ' Display the filename in the combo box
                    ToolStripComboBox1.Items.Add(CType(count1, String) + ": " + IO.Path.GetFileName(pictureFileName))
                    count1 += 1
                Next
            End If

        Catch ex As Exception
        End Try

        'fill dropdown box on right click with all the loaded file names
        Try
            ' The second box uses its own count2 counter, so its numbering does not depend on the
            ' first box's.
            If ToolStripComboBox2.Items.Count = 0 OrElse filelistlot <> pictureFileList.Count Then
                ToolStripComboBox2.Items.Clear()
                var6 = 1
                If var6 = 1 Then
                    count2 = 1
                    var6 = 0
                End If

                For Each pictureFileName In pictureFileList
                    ' Display the filename in the combo box
                    ToolStripComboBox2.Items.Add(CType(count2, String) + ": " + IO.Path.GetFileName(pictureFileName))
                    count2 += 1
                Next
            End If

        Catch ex As Exception
        End Try

        'make sure panel visible when focus set
        focuspanel()

    End Sub

    Private Sub AxWindowsMediaPlayer1_PlayStateChange(sender As Object, e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles AxWindowsMediaPlayer1.PlayStateChange

        Try
            ' The rate is applied only when giffiletype and m3u8filecheck both return False. The
            ' first checked item wins, in the order 2x, 0.25x, then 1x. If none is checked, the
            ' rate is left unchanged.
            If giffiletype() = False Then
                If m3u8filecheck() = False Then

                    If frmmp4tube.AdjustPlaybackSpeedToolStripMenuItem.Checked = True Then
                        AxWindowsMediaPlayer1.settings.rate = 2
                    ElseIf frmmp4tube.SlowPlaybackToolStripMenuItem.Checked = True Then
                        AxWindowsMediaPlayer1.settings.rate = 0.25
                    ElseIf frmmp4tube.NormalPlaybackToolStripMenuItem.Checked = True Then
                        AxWindowsMediaPlayer1.settings.rate = 1
                    End If

                End If
            End If
        Catch
        End Try


        Try
            ' This block runs on every play state change, independent of the rate logic above, and
            ' sets volvar to 2 while the menu item is checked.
            If frmmp4tube.HoldMixAllVolumesToolStripMenuItem.Checked = True Then
                volvar = 2
            End If

        Catch
        End Try


    End Sub
    ''' <summary>
    ''' PointToClient converts the screen cursor position into each strip's own coordinates. A click
    ''' that lands inside a strip that is also visible cancels the opening of all five menus.
    ''' </summary>
    Private Sub CMOpening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles ContextMenuStrip1.Opening, ContextMenuStrip2.Opening, ContextMenuStrip3.Opening, ContextMenuStrip4.Opening, ContextMenuStrip5.Opening

        If frmmp4tube.MenuStrip2.ClientRectangle.Contains(frmmp4tube.MenuStrip2.PointToClient(MousePosition)) = True Then
            If frmmp4tube.MenuStrip2.Visible = True Then
                e.Cancel = True
                Return
            End If
        End If

        If frmmp4tube.ToolStrip2.ClientRectangle.Contains(frmmp4tube.ToolStrip2.PointToClient(MousePosition)) = True Then
            If frmmp4tube.ToolStrip2.Visible = True Then
                e.Cancel = True
                Return
            End If
        End If
    End Sub


    Private Sub ContextMenuStrip3_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip3.Opening


        ' ContextMenuStrip3 opens only when loading is 7, at least one of the two browser controls
        ' is visible, and AxAcroPDF1 is hidden.
        If loading <> 7 Then
            e.Cancel = True
            Return
        End If

        If loading = 7 AndAlso webbrowser1control.Visible = False AndAlso wb2c.Visible = False Then
            e.Cancel = True
            Return
        End If

        If loading = 7 AndAlso AxAcroPDF1.Visible = True Then
            e.Cancel = True
            Return
        End If

    End Sub

    Private Sub frmblank_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged


        ' The panel is resized only when loading is 5; in every other state var8 is set to 0
        ' instead.
        If loading = 5 Then

            panel2_resize()

        Else
            var8 = 0

        End If

    End Sub

    Private Sub maximizemid(sender As Object, e As MouseEventArgs) Handles Me.MouseClick

        ' Only a middle click triggers maximize, and only while loading is 4.
        If e.Button = MouseButtons.Middle Then
            If loading = 4 Then
                maximize()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sorting with this comparer shuffles the items. Each item's GetHashCode is hashed with SHA1,
    ''' the 20-byte digest is folded into an Int32 by XORing its five 4-byte words, and the result
    ''' is XORed with the instance's salt. One instance always orders items the same way, which
    ''' keeps the sort consistent, while a new instance gives a new order. Items with equal hash
    ''' codes compare as equal.
    ''' </summary>
    Public Class Randomizer(Of T)
        Implements IComparer(Of T)

        Private Shared Salter As New Random
        Private Shared sha As New SHA1CryptoServiceProvider
        ''' <summary>
        ''' Random.Next excludes its upper bound, so the salt can never be Int32.MaxValue.
        ''' </summary>
        Private Salt As Integer = Salter.Next(Int32.MinValue, Int32.MaxValue)

        Private Function HashNSalt(ByVal x As Integer) As Integer
            Dim retval = 0
            Dim Hash = sha.ComputeHash(BitConverter.GetBytes(x))
            For i = 0 To Hash.Length - 1 Step 4
                retval = retval Xor BitConverter.ToInt32(Hash, i)
            Next
            Return retval Xor Salt
        End Function

        Public Function Compare(ByVal x As T, ByVal y As T) As Integer Implements IComparer(Of T).Compare
            Return HashNSalt(x.GetHashCode).CompareTo(HashNSalt(y.GetHashCode))
        End Function
    End Class

    Private Sub ContextMenuStrip5_Closed(sender As Object, e As ToolStripDropDownClosedEventArgs) Handles ContextMenuStrip5.Closed
        ' Clearing the box on close makes the next Opened event rebuild it from the current list.
        ToolStripComboBox4.Items.Clear()
    End Sub

    Private Sub ContextMenuStrip5_Opened(sender As Object, e As EventArgs) Handles ContextMenuStrip5.Opened


        'fill dropdown box on right click with all the loaded file names
        Try
            ' This box refills only when empty and reuses the count1 counter; because count1 is
            ' reset to 1 first, numbering still starts at 1.
            If ToolStripComboBox4.Items.Count = 0 Then
                var6 = 1
                If var6 = 1 Then
                    count1 = 1
                    var6 = 0
                End If

                For Each pictureFileName In pictureFileList
                    ' Display the filename in the combo box
                    ToolStripComboBox4.Items.Add(CType(count1, String) + ": " + IO.Path.GetFileName(pictureFileName))
                    count1 += 1
                Next
            End If

        Catch ex As Exception
        End Try

    End Sub

End Class
