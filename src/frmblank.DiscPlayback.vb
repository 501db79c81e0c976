' Drives playlist-style playback of pictureFileList entries through myPlayer, and builds a
' click-to-play page for a YouTube link. The navigation methods choose the next index in
' selection3, record the pending action in playvar3, stop the player and reset totaltimevar to
' "00:00:00". Repeated calls of playbackfunctions then turn that pending action into a playvar2
' code, stop the current media and start selection3. The methods share discplayvar, playvar2,
' playvar3, skipvar, skipvar2, selection3, totaltimevar and myplayerstatus, so these fields must
' be changed in the same order the methods use. loadytplugin pulls a video id out of a URL and
' shows the page in WebView2 or in the older WebBrowser control.
Imports System.Runtime.InteropServices
Imports PVS.MediaPlayer
Imports System.Drawing.Imaging
Imports System.Media
Imports System.Drawing.Printing
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports Microsoft.Win32
Imports System.Windows
Imports System.Windows.Media
Imports Microsoft.WindowsAPICodePack.Shell
Imports Microsoft.Web.WebView2.Core

Partial Public Class frmblank
    Inherits System.Windows.Forms.Form


    ' webview2

    Private Sub increasediscfilevol()
        ' Unmutes first so that the raised volume can be heard; any exception from the player is
        ' swallowed and nothing else changes.
        Try
            ' Raise the player's audio volume by 0.1
            myPlayer.Audio.Mute = False
            myPlayer.Audio.Volume += 0.1
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' One pass of the playback loop, run only while disccontrol is 0. It sets the status text,
    ''' detects the end of the current file, runs the stop-then-play handshake driven by playvar3
    ''' and playvar2, and finally pauses when stopped. Any exception ends the pass silently, and the
    ''' next call starts again from the top.
    ''' </summary>
    Private Sub playbackfunctions()
        Try
            ' START MEDIA PLAYER FUNCTIONS CODE
            If disccontrol = 0 Then
                ' discplayvar records playing() at the start of the pass, so a later discplayvar =
                ' 1 in the same pass means the player was playing here.
                If playing() = True Then
                    discplayvar = 1
                Else
                    discplayvar = 0
                End If
                ' The status ladder's order matters. Ready and Paused need playing(). Loading...
                ' needs a stopped player whose position and totaltimevar are both zero. Every
                ' other case falls through to Stopped.
                If playing() = True AndAlso discplayvar = 1 AndAlso myPlayer.Paused = False Then
                    myplayerstatus = "Ready"
                    ' focuspanel runs only when neither the parent's MenuStrip2 nor Panel1 has
                    ' focus. With one MDI child it always runs. With several, it runs only if this
                    ' form is maximized and the mouse is outside the menu strip, so focus is not
                    ' taken while the pointer is over the menu.
                    If frmmp4tube.MenuStrip2.Focused = False AndAlso Panel1.Focused = False AndAlso frmmp4tube.MdiChildren.Count = 1 Then
                        focuspanel()
                    ElseIf frmmp4tube.MenuStrip2.Focused = False AndAlso Panel1.Focused = False AndAlso frmmp4tube.MdiChildren.Count > 1 Then
                        If WindowState = FormWindowState.Maximized Then
                            If Not frmmp4tube.MenuStrip2.ClientRectangle.Contains(frmmp4tube.MenuStrip2.PointToClient(Control.MousePosition)) Then
                                focuspanel()
                            End If
                        End If
                    End If
                ElseIf playing() = True AndAlso discplayvar = 1 AndAlso myPlayer.Paused = True Then
                    myplayerstatus = "Paused"
                    If frmmp4tube.MenuStrip2.Focused = False AndAlso Panel1.Focused = False AndAlso frmmp4tube.MdiChildren.Count = 1 Then
                        focuspanel()
                    ElseIf frmmp4tube.MenuStrip2.Focused = False AndAlso Panel1.Focused = False AndAlso frmmp4tube.MdiChildren.Count > 1 Then
                        If WindowState = FormWindowState.Maximized Then
                            If Not frmmp4tube.MenuStrip2.ClientRectangle.Contains(frmmp4tube.MenuStrip2.PointToClient(Control.MousePosition)) Then
                                focuspanel()
                            End If
                        End If
                    End If
                ElseIf playing() = False AndAlso myPlayer.Position.FromStart.Duration.FromMilliseconds(myPlayer.Position.FromStart.Duration.TotalMilliseconds).ToString("hh\:mm\:ss") + "/" + totaltimevar.ToString = "00:00:00/00:00:00" Then
                    myplayerstatus = "Loading..."
                    If frmmp4tube.MenuStrip2.Focused = False AndAlso Panel1.Focused = False AndAlso frmmp4tube.MdiChildren.Count = 1 Then
                        focuspanel()
                    ElseIf frmmp4tube.MenuStrip2.Focused = False AndAlso Panel1.Focused = False AndAlso frmmp4tube.MdiChildren.Count > 1 Then
                        If WindowState = FormWindowState.Maximized Then
                            If Not frmmp4tube.MenuStrip2.ClientRectangle.Contains(frmmp4tube.MenuStrip2.PointToClient(Control.MousePosition)) Then
                                focuspanel()
                            End If
                        End If
                    End If
                ElseIf discplayvar = 0 OrElse playing() = False Then
                    myplayerstatus = "Stopped"
                    If frmmp4tube.MenuStrip2.Focused = False AndAlso Panel1.Focused = False AndAlso frmmp4tube.MdiChildren.Count = 1 Then
                        focuspanel()
                    ElseIf frmmp4tube.MenuStrip2.Focused = False AndAlso Panel1.Focused = False AndAlso frmmp4tube.MdiChildren.Count > 1 Then
                        If WindowState = FormWindowState.Maximized Then
                            If Not frmmp4tube.MenuStrip2.ClientRectangle.Contains(frmmp4tube.MenuStrip2.PointToClient(Control.MousePosition)) Then
                                focuspanel()
                            End If
                        End If
                    End If
                End If
                ' DO NOT DELETE THE STATUS FUNCTION CODE ABOVE

                If Shuffleplayback.Checked = True Then
                    If playing() = True Then
                        ' A file counts as finished on the pass where the whole-second position
                        ' text equals totaltimevar; for example, a total of "00:03:20" and a
                        ' position of 200.4 s both give "00:03:20". The "00:00:00" guard stops
                        ' this from firing right after a navigation method has reset totaltimevar.
                        If myPlayer.Position.FromStart.Duration.FromMilliseconds(myPlayer.Position.FromStart.Duration.TotalMilliseconds).ToString("hh\:mm\:ss").ToString = totaltimevar.ToString AndAlso totaltimevar.ToString <> "00:00:00" Then
                            ' skipvar is raised only around the call and cleared after it, so the
                            ' test on the next line always passes.
                            skipvar = 1
                            If skipvar = 1 Then
                                ' In shuffle mode the finished file is replaced by a random index
                                ' through randomizediscplayer, which starts nothing itself and
                                ' leaves the start to the handshake below.
                                randomizediscplayer()
                                skipvar = 0
                            End If
                        End If
                    End If
                Else
                    If playing() = True Then
                        If myPlayer.Position.FromStart.Duration.FromMilliseconds(myPlayer.Position.FromStart.Duration.TotalMilliseconds).ToString("hh\:mm\:ss").ToString = totaltimevar.ToString AndAlso totaltimevar.ToString <> "00:00:00" Then
                            skipvar = 1
                            If skipvar = 1 Then
                                ' Without shuffle the next index is chosen, wrapping to 0 after
                                ' the last entry.
                                nextdiscfileright()
                                skipvar = 0
                            End If
                        End If
                    End If
                End If

                ' This is the second stage of the handshake. While playvar2 is 4, a pending
                ' playvar3 is turned into a pending playvar2 code (1→0, 2→1, 3→2, 5→3, 6→6) and
                ' the current media is stopped. For playvar3 = 1, the time-match branch and the
                ' plain branch do the same thing.
                If playvar3 = 1 AndAlso playvar2 = 4 AndAlso myPlayer.Position.FromStart.Duration.FromMilliseconds(myPlayer.Position.FromStart.Duration.TotalMilliseconds).ToString("hh\:mm\:ss").ToString = totaltimevar.ToString Then
                    playvar2 = 0
                    ' skipvar becomes 1 unless playing() is now true while discplayvar was 0 at
                    ' the start of the pass. A value of 1 lets the block below start playback even
                    ' when discplayvar is 0.
                    If playing() = True AndAlso discplayvar = 0 Then
                        skipvar = 0
                    Else
                        skipvar = 1
                    End If
                    StopMedia()
                ElseIf playvar3 = 1 AndAlso playvar2 = 4 Then
                    playvar2 = 0
                    If playing() = True AndAlso discplayvar = 0 Then
                        skipvar = 0
                    Else
                        skipvar = 1
                    End If
                    StopMedia()
                ElseIf playvar3 = 2 AndAlso playvar2 = 4 Then
                    playvar2 = 1
                    If playing() = True AndAlso discplayvar = 0 Then
                        skipvar = 0
                    Else
                        skipvar = 1
                    End If
                    StopMedia()
                ElseIf playvar3 = 3 AndAlso playvar2 = 4 Then
                    playvar2 = 2
                    If playing() = True AndAlso discplayvar = 0 Then
                        skipvar = 0
                    Else
                        skipvar = 1
                    End If
                    StopMedia()
                ElseIf playvar3 = 5 AndAlso playvar2 = 4 Then
                    playvar2 = 3
                    If playing() = True AndAlso discplayvar = 0 Then
                        skipvar = 0
                    Else
                        skipvar = 1
                    End If
                    StopMedia()
                ElseIf playvar3 = 6 AndAlso playvar2 = 4 Then
                    playvar2 = 6
                    If playing() = True AndAlso discplayvar = 0 Then
                        skipvar = 0
                    Else
                        skipvar = 1
                    End If
                    StopMedia()
                End If

                ' This is the third stage. Each pending playvar2 code plays selection3 once
                ' discplayvar or skipvar is 1, then sets playvar2 back to 4 and clears skipvar.
                ' All six blocks act the same, and playvar3 is not cleared here. Example:
                ' nextdiscfileright moves selection3 from 2 to 3 with playvar3 = 1, and the next
                ' pass sets playvar2 to 0, stops, then plays "3".
                If playvar2 = 5 Then
                    If discplayvar = 1 OrElse skipvar = 1 Then
                        skipvar2 = 1
                        If skipvar2 = 1 Then
                            ' PlayMedia receives the zero-based index as text, not a file path.
                            PlayMedia(CStr(selection3))
                            skipvar2 = 0
                        End If
                        playvar2 = 4
                        skipvar = 0
                    End If
                End If
                If playvar2 = 0 Then
                    If discplayvar = 1 OrElse skipvar = 1 Then
                        skipvar2 = 1
                        If skipvar2 = 1 Then
                            PlayMedia(CStr(selection3))
                            skipvar2 = 0
                        End If
                        playvar2 = 4
                        skipvar = 0
                    End If
                End If
                If playvar2 = 1 Then
                    If discplayvar = 1 OrElse skipvar = 1 Then
                        skipvar2 = 1
                        If skipvar2 = 1 Then
                            PlayMedia(CStr(selection3))
                            skipvar2 = 0
                        End If
                        playvar2 = 4
                        skipvar = 0
                    End If
                End If
                If playvar2 = 2 Then
                    If discplayvar = 1 OrElse skipvar = 1 Then
                        skipvar2 = 1
                        If skipvar2 = 1 Then
                            PlayMedia(CStr(selection3))
                            skipvar2 = 0
                        End If
                        playvar2 = 4
                        skipvar = 0
                    End If
                End If
                If playvar2 = 3 Then
                    If discplayvar = 1 OrElse skipvar = 1 Then
                        skipvar2 = 1
                        If skipvar2 = 1 Then
                            PlayMedia(CStr(selection3))
                            skipvar2 = 0
                        End If
                        playvar2 = 4
                        skipvar = 0
                    End If
                End If
                If playvar2 = 6 Then
                    If discplayvar = 1 OrElse skipvar = 1 Then
                        skipvar2 = 1
                        If skipvar2 = 1 Then
                            PlayMedia(CStr(selection3))
                            skipvar2 = 0
                        End If
                        playvar2 = 4
                        skipvar = 0
                    End If
                End If
            End If
            ' END MEDIA PLAYER FUNCTIONS CODE
            If myplayerstatus = "Stopped" AndAlso playing() = False Then
                PauseMedia()
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Chooses what plays after a file ends, only while playing() is true. The codes are read as 0
    ''' next, 1 previous, 2 random, 3 same file again and 5 nothing. Here 1 steps backward, while
    ''' nextdiscfileright sets 1 for its own forward step.
    ''' </summary>
    Private Sub mpended()
        Try
            If playing() = True Then
                If playvar3 = 0 Then
                    skipvar2 = 1
                    If skipvar2 = 1 Then
                        selection3 += 1
                        ' The wrap checks only for equality. With 4 entries, index 3 becomes 4 and
                        ' then 0, but an index already past Count would not wrap.
                        If selection3 = pictureFileList.Count Then
                            selection3 = 0
                        End If
                        PlayMedia(CStr(selection3))
                        skipvar2 = 0
                    End If
                ElseIf playvar3 = 1 Then
                    skipvar2 = 1
                    If skipvar2 = 1 Then
                        selection3 -= 1
                        ' Stepping back from index 0 gives -1, which wraps to the last index,
                        ' Count - 1.
                        If selection3 = -1 Then
                            selection3 = pictureFileList.Count - 1
                        End If
                        PlayMedia(CStr(selection3))
                        skipvar2 = 0
                    End If
                ElseIf playvar3 = 2 Then
                    skipvar2 = 1
                    If skipvar2 = 1 Then
                        ' rn5.Next(0, Count) excludes Count, so it returns 0 to Count - 1. IndexOf
                        ' then returns the first position with an equal entry, so duplicates
                        ' resolve to the lower index. With an empty list, the indexer throws and
                        ' the Catch swallows it.
                        selection3 = pictureFileList.IndexOf(pictureFileList(rn5.Next(0, pictureFileList.Count)))
                        PlayMedia(CStr(selection3))
                        skipvar2 = 0
                    End If
                ElseIf playvar3 = 3 Then
                    skipvar2 = 1
                    If skipvar2 = 1 Then
                        PlayMedia(CStr(selection3))
                        skipvar2 = 0
                    End If
                ElseIf playvar3 = 5 Then

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub skipframesforward()
        Try
            ' PVS.MediaPlayer's Position.Step moves by frames, so this jumps 12 frames forward;
            ' any exception is ignored.
            myPlayer.Position.Step(12)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub reverseframesskip()
        Try
            ' The same frame step as above, 12 frames backward.
            myPlayer.Position.Step(-12)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Plays index source directly, but only while playing and discplayvar is 1; otherwise nothing
    ''' happens. playvar3 = 3 is left pending, so a later pass of playbackfunctions with playvar2 =
    ''' 4 stops and replays selection3.
    ''' </summary>
    Public Sub selectcurrentdiscfile(source As Integer)
        If playing() = True Then
            If discplayvar = 1 Then
                ' A paused player gets PauseMedia before discstopbutton, as in every navigation
                ' method here.
                If myPlayer.Paused = True Then
                    PauseMedia()
                End If
                myplayerstatus = "Stopped"
                discstopbutton()
                ' RESTART SCENARIO BEGIN
                playvar3 = 3
                selection3 = source
                ' Resetting totaltimevar disarms the end-of-file check until a new total is set,
                ' and it matches the Loading... condition.
                totaltimevar = "00:00:00"
                PlayMedia((CStr(source)))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Picks a random index but does not play it. It pauses and leaves playvar3 = 3, so
    ''' playbackfunctions maps it to playvar2 2 and starts selection3.
    ''' </summary>
    Public Sub randomizediscplayer()
        If playing() = True Then
            If discplayvar = 1 Then
                If myPlayer.Paused = True Then
                    PauseMedia()
                End If
                myplayerstatus = "Stopped"
                discstopbutton()
                ' RANDOMIZE SCENARIO BEGIN
                playvar3 = 3
                selection3 = pictureFileList.IndexOf(pictureFileList(rn5.Next(0, pictureFileList.Count)))
                totaltimevar = "00:00:00"
                PauseMedia()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves back one entry and leaves playvar3 = 2, which playbackfunctions maps to playvar2 1
    ''' before playing. Index 0 wraps to Count - 1.
    ''' </summary>
    Private Sub previousdiscfileleft()
        If playing() = True Then
            If discplayvar = 1 Then
                If myPlayer.Paused = True Then
                    PauseMedia()
                End If
                myplayerstatus = "Stopped"
                discstopbutton()
                ' PREVIOUS DISCFILE SCENARIO BEGIN
                playvar3 = 2
                selection3 -= 1
                If selection3 = -1 Then
                    selection3 = pictureFileList.Count - 1
                End If
                totaltimevar = "00:00:00"
                PauseMedia()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves forward one entry and leaves playvar3 = 1 for playbackfunctions. With 5 entries, index
    ''' 4 becomes 5, which wraps to 0.
    ''' </summary>
    Private Sub nextdiscfileright()
        If playing() = True Then
            If discplayvar = 1 Then
                If myPlayer.Paused = True Then
                    PauseMedia()
                End If
                myplayerstatus = "Stopped"
                discstopbutton()
                ' NEXT DISCFILE SCENARIO BEGIN
                playvar3 = 1
                selection3 += 1
                If selection3 = pictureFileList.Count Then
                    selection3 = 0
                End If
                totaltimevar = "00:00:00"
                PauseMedia()
            End If
        End If
    End Sub

    ''' <summary>
    ''' When playing, it keeps selection3 and sets playvar3 = 5, so playbackfunctions maps it to
    ''' playvar2 3 and replays the same entry. Otherwise it plays selection3 at once.
    ''' </summary>
    Private Sub restartdiscfile()
        If playing() = True AndAlso discplayvar = 1 Then
            If myPlayer.Paused = True Then
                PauseMedia()
            End If
            myplayerstatus = "Stopped"
            discstopbutton()
            ' RESTART SCENARIO BEGIN
            playvar3 = 5
            totaltimevar = "00:00:00"
            PauseMedia()
        Else
            PlayMedia(CStr(selection3))
        End If
    End Sub

    Private Sub jumptodiscfile()
        Dim number1 As String
        ' Chapter numbers are 1-based and the default is "1". Cancel returns an empty string,
        ' which makes CInt throw, and the Catch leaves everything unchanged.
        number1 = InputBox("Start from a specific chapter?", " ", "1")
        Try

            ' CInt rounds, so "0.4" gives 0 and fails this guard, while "0.6" gives 1 and passes.
            If playing() = True AndAlso discplayvar = 1 AndAlso CInt(number1) > 0 Then

                If myPlayer.Paused = True Then
                    PauseMedia()
                End If

                myplayerstatus = "Stopped"
                discstopbutton()

                ' NEW CONTROLLED FINALE
                If number1 <= 0 Then
                    selection3 = 0
                    If playing() = True Then
                        If discplayvar = 1 Then
                            ' playvar3 and totaltimevar are set only if the player still plays
                            ' after discstopbutton; selection3 is set either way.
                            playvar3 = 6
                            totaltimevar = "00:00:00"
                        End If
                    End If
                ElseIf number1 = 1 Then
                    selection3 = 0
                    If playing() = True Then
                        If discplayvar = 1 Then
                            playvar3 = 6
                            totaltimevar = "00:00:00"
                        End If
                    End If
                ElseIf number1 > 1 Then
                    ' A chapter within range maps to its zero-based index: "3" with 5 entries
                    ' gives selection3 = 2. A chapter beyond the list, such as "9" with 5 entries,
                    ' falls back to 0.
                    If number1 <= pictureFileList.Count Then
                        selection3 = CInt(number1 - 1)
                        If playing() = True Then
                            If discplayvar = 1 Then
                                playvar3 = 6
                                totaltimevar = "00:00:00"
                            End If
                        End If
                    Else
                        selection3 = 0
                        If playing() = True Then
                            If discplayvar = 1 Then
                                playvar3 = 6
                                totaltimevar = "00:00:00"
                            End If
                        End If
                    End If
                Else
                    ' Reached by fractional input below 1 that passed the guard, for example
                    ' "0.6", and starts from the first entry.
                    selection3 = 0
                    If playing() = True Then
                        If discplayvar = 1 Then
                            playvar3 = 6
                            totaltimevar = "00:00:00"
                        End If
                    End If
                End If

                number1 = ""
                ' PauseMedia ends the method; playbackfunctions then maps playvar3 6 to playvar2 6
                ' and plays selection3.
                PauseMedia()
            End If
        Catch
        End Try
    End Sub

    '''''' WEBVIEW2 LOADTHUMBS FUNCTION STARTS HERE
    Private Sub loadytplugin(source2 As String)
        ' Cuts the URL from the first "&list" to the end; for example,
        ' "watch?v=abcdefghijk&list=PL1" becomes "watch?v=abcdefghijk". Replace removes every
        ' occurrence of that tail text.
        If source2.Contains("&list") Then
            source2 = source2.Replace(source2.Substring(source2.IndexOf("&list")), "")
        End If

        If source2.Contains("&feature") Then
            source2 = source2.Replace(source2.Substring(source2.IndexOf("&feature")), "")
        End If

        If source2 = "youtube.com" Then
            source2 = "m.youtube.com"
        End If

        If source2.Contains("www.youtube.com") Then
            source2 = source2.Replace("www.", "m.")
        End If

        If source2.Contains("m.youtube.com") Then
            source2 = source2.Replace("m.", "www.")
        End If

        ' selectionplace receives the extracted video id, which feeds both the page and sourceurl.
        Dim selectionplace As String
        ' The page's script runs after the DOM loads. It gives each youtube-player div a clickable
        ' image that replaces itself with an autoplay embed iframe for its data-id. The style's
        ' padding-bottom of 56.25% is 9/16, which keeps a 16:9 box.
        html = "<!DOCTYPE html>
<html>
        <head>
        <meta charset=""utf-8"">
        <meta http-equiv=""X-UA-Compatible"" content=""IE=edge"">
        <link rel=""stylesheet"" href=""main.css"">
        <script>
  /*
   * Light YouTube Embeds by @labnol
   * Credit: https://www.labnol.org/
   */

  function labnolIframe(div) {
    var iframe = document.createElement('iframe');
    iframe.setAttribute(
      'src',
      'https://www.youtube.com/embed/' + div.dataset.id + '?autoplay=1&rel=0'
    );
    iframe.setAttribute('frameborder', '0');
    iframe.setAttribute('allowfullscreen', '1');
    iframe.setAttribute(
      'allow',
      'accelerometer; autoplay; encrypted-media; gyroscope; picture-in-picture'
    );
    div.parentNode.replaceChild(iframe, div);
  }

  function initYouTubeVideos() {
    var playerElements = document.getElementsByClassName('youtube-player');
    for (var n = 0; n < playerElements.length; n++) {
      var videoId = playerElements[n].dataset.id;
      var div = document.createElement('div');
      div.setAttribute('data-id', videoId);
      var thumbNode = document.createElement('img');
      thumbNode.src = 'https://player-assets.example/images/play.png'.replace(
        'ID',
        videoId
      );
      div.appendChild(thumbNode);
      div.onclick = function () {
        labnolIframe(this);
      };
      playerElements[n].appendChild(div);
    }
  }

  document.addEventListener('DOMContentLoaded', initYouTubeVideos);
</script>

<style>
  .youtube-player {
    position: relative;
    padding-bottom: 56.25%;
    height: 100%;
    overflow: hidden;
    max-width: 100%;
    background: black;
    margin: 5px;
    cursor: hand;
  }

  .youtube-player iframe {
    position: absolute;
    top: 0;
    left: 0;
    width: 100%;
    height: 100%;
    z-index: 100;
    background: transparent;
  }

  .youtube-player img {
    display: none
    object-fit: cover;
    display: block;
    left: 0;
    bottom: 0;
    margin: auto;
    max-width: 100%;
    width: 40%;
    position: absolute;
    right: 0;
    top: 0;
    border: none;
    height: auto;
    cursor: pointer;
    -webkit-transition: 0.4s all;
    -moz-transition: 0.4s all;
    transition: 0.4s all;
  }

  .youtube-player img:hover {
    -webkit-filter: brightness(75%);
  }

  .youtube-player .play {
    height: 35px;
    width: 35px;
    left: 50%;
    top: 50%;
    margin-left: -36px;
    margin-top: -36px;
    position: absolute;
    background: url('https://player-assets.example/images/play.png') center/80% no-repeat;
    cursor: hand;
  }
</style>
    </head>
    <body style=""background-color:black!important;"">"

        ' For "watch?v=" links, the id is everything after that marker when exactly 11 characters
        ' remain.
        If source2.Contains("youtube.com/watch?v=") Then
            If source2.Contains("watch?v=") Then
                If source2.Replace(source2.Substring(0, source2.IndexOf("watch?v=") + "watch?v=".Length), "").Length = 11 Then
                    selectionplace = source2.Substring(source2.IndexOf("watch?v=") + "watch?v=".Length, source2.Replace(source2.Substring(0, source2.IndexOf("watch?v=") + "watch?v=".Length), "").Length)
                    ' HtmlEncode keeps the id inside the quoted data-id attribute.
                    html += "<div class=""youtube-player"" data-id=""" + System.Net.WebUtility.HtmlEncode(selectionplace) + """></div>
    </body>
</html>"
                ElseIf source2.Contains("watch?v=") Then
                    ' When the remainder is not 11 characters, only its first 10 are used; for
                    ' example, "abcdefghijk&t=5" gives "abcdefghij". Fewer than 10 characters
                    ' makes Substring throw, and this method has no Try.
                    selectionplace = source2.Substring(source2.IndexOf("watch?v=") + "watch?v=".Length, source2.Replace(source2.Substring(0, source2.IndexOf("watch?v=") + "watch?v=".Length), "").Substring(0, 10).Length)
                    html += "<div class=""youtube-player"" data-id=""" + System.Net.WebUtility.HtmlEncode(selectionplace) + """></div>
    </body>
</html>"
                End If
            End If
        ElseIf source2.Contains("youtube.com/watch?v=") Then
            If source2.Contains("watch?v=") Then
                If source2.Replace(source2.Substring(0, source2.IndexOf("watch?v=") + "watch?v=".Length), "").Length = 11 Then
                    selectionplace = source2.Substring(source2.IndexOf("watch?v=") + "watch?v=".Length, source2.Replace(source2.Substring(0, source2.IndexOf("watch?v=") + "watch?v=".Length), "").Length)
                    html += "<div class=""youtube-player"" data-id=""" + System.Net.WebUtility.HtmlEncode(selectionplace) + """></div>
    </body>
</html>"
                ElseIf source2.Contains("watch?v=") Then
                    selectionplace = source2.Substring(source2.IndexOf("watch?v=") + "watch?v=".Length, source2.Replace(source2.Substring(0, source2.IndexOf("watch?v=") + "watch?v=".Length), "").Substring(0, 10).Length)
                    html += "<div class=""youtube-player"" data-id=""" + System.Net.WebUtility.HtmlEncode(selectionplace) + """></div>
    </body>
</html>"
                End If
            End If
        ElseIf source2.Contains("youtube.com/v/") Then
            ' For "/v/" links, the id is the text after "youtube.com/v/" with
            ' "?version=3&autohide=1" removed; for example,
            ' "youtube.com/v/abcdefghijk?version=3&autohide=1" gives "abcdefghijk".
            selectionplace = source2.Substring(source2.IndexOf("youtube.com/v/") + "youtube.com/v/".Length, source2.Replace(source2.Substring(0, source2.IndexOf("youtube.com/v/") + "youtube.com/v/".Length), "").Replace("?version=3&autohide=1", "").Length)
            html += "<div class=""youtube-player"" data-id=""" + System.Net.WebUtility.HtmlEncode(selectionplace) + """></div>
    </body>
</html>"
        ElseIf source2.Contains("youtube.com/v/") Then
            selectionplace = source2.Substring(source2.IndexOf("youtube.com/v/") + "youtube.com/v/".Length, source2.Replace(source2.Substring(0, source2.IndexOf("youtube.com/v/") + "youtube.com/v/".Length), "").Replace("?version=3&autohide=1", "").Length)
            html += "<div class=""youtube-player"" data-id=""" + System.Net.WebUtility.HtmlEncode(selectionplace) + """></div>
    </body>
</html>"
        ElseIf source2.Contains("youtu.be/") Then
            ' For short links, everything after "youtu.be/" becomes the id, including any query
            ' text that was not stripped above.
            selectionplace = source2.Substring(source2.IndexOf("youtu.be/") + "youtu.be/".Length, source2.Replace(source2.Substring(0, source2.IndexOf("youtu.be/") + "youtu.be/".Length), "").Length)
            html += "<div class=""youtube-player"" data-id=""" + System.Net.WebUtility.HtmlEncode(selectionplace) + """></div>
    </body>
</html>"
        ElseIf source2.Contains("youtu.be/") Then
            selectionplace = source2.Substring(source2.IndexOf("youtu.be/") + "youtu.be/".Length, source2.Replace(source2.Substring(0, source2.IndexOf("youtu.be/") + "youtu.be/".Length), "").Length)
            html += "<div class=""youtube-player"" data-id=""" + System.Net.WebUtility.HtmlEncode(selectionplace) + """></div>
    </body>
</html>"
        ElseIf source2.Contains("m.youtube.com/watch?v=") Then
            source2 = source2.Replace("m.", "www.")
            selectionplace = source2.Substring(source2.IndexOf("www.youtube.com/watch?v=") + "www.youtube.com/watch?v=".Length, source2.Replace(source2.Substring(0, source2.IndexOf("www.youtube.com/watch?v=") + "www.youtube.com/watch?v=".Length), "").Length)
            html += "<div class=""youtube-player"" data-id=""" + System.Net.WebUtility.HtmlEncode(selectionplace) + """></div>
    </body>
</html>"
        ElseIf source2.Contains("m.youtube.com/watch?v=") Then
            source2 = source2.Replace("m.", "www.")
            selectionplace = source2.Substring(source2.IndexOf("www.youtube.com/watch?v=") + "www.youtube.com/watch?v=".Length, source2.Replace(source2.Substring(0, source2.IndexOf("www.youtube.com/watch?v=") + "www.youtube.com/watch?v=".Length), "").Length)
            html += "<div class=""youtube-player"" data-id=""" + System.Net.WebUtility.HtmlEncode(selectionplace) + """></div>
    </body>
</html>"
        ElseIf source2.Contains("youtube.com/watch%3Fv%3D") Then
            selectionplace = source2.Substring(source2.IndexOf("www.youtube.com/watch%3Fv%3D") + "www.youtube.com/watch%3Fv%3D".Length, 11)
            html += "<div class=""youtube-player"" data-id=""" + System.Net.WebUtility.HtmlEncode(selectionplace) + """></div>
    </body>
</html>"
        ElseIf source2.Contains("/shorts/") Then
            ' For shorts, exactly 11 characters after "youtube.com/shorts/" are taken; a shorter
            ' tail makes Substring throw.
            selectionplace = source2.Substring(source2.IndexOf("youtube.com/shorts/") + "youtube.com/shorts/".Length, 11)
            html += "<div class=""youtube-player"" data-id=""" + System.Net.WebUtility.HtmlEncode(selectionplace) + """></div>
                </body>
            </html>"
        Else
            ' Input that matches no pattern is used whole as the id, so a bare id can be passed in
            ' directly.
            selectionplace = source2
            html += "<div class=""youtube-player"" data-id=""" + System.Net.WebUtility.HtmlEncode(selectionplace) + """></div>
    </body>
</html>"
        End If

        ' These fields are shared with the rest of the form and are reset here for the newly
        ' loaded video.
        pgvar = 1
        importanturl = Nothing

        ' sourceurl is rebuilt as a canonical watch URL from the raw, unencoded id, whatever URL
        ' form came in.
        sourceurl = "https://www.youtube.com/watch?v=" + selectionplace
        workinglink = ".com/watch?v="

        ' The same markup goes to WebView2 through NavigateToString when webviewinstalled is true,
        ' and otherwise to the WebBrowser control's DocumentText.
        If webviewinstalled = True Then
            wb2c.CoreWebView2.NavigateToString(html)
        Else
            webbrowser1control.DocumentText = html
        End If

        ' Focus returns to the panel after the page is handed over, as in the playback paths.
        focuspanel()
    End Sub
    '''''' WEBVIEW2 LOADTHUMBS FUNCTION STOPS HERE

End Class
