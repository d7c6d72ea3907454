' Runs the main window: it plays an intro clip in Media1, turns six carousels once on first
' activation, opens PDF brochures or a Remote Desktop session on carousel double-clicks, and shows
' videos from clickable tiles. Each tile's MouseDown handler passes a fixed number to LadeVideo.
' LadeVideo opens a video only when the same number arrives twice in a row, and it keeps that
' pending number in xWartendeNummer between calls. The intro is stopped while a video dialog is
' open and started again after the dialog returns and on every window activation. All files are
' found relative to the folder that holds the running assembly.
Imports System.ComponentModel
Imports Telerik.Windows.Controls

Public Class MainWindow

    ''' <summary>
    ''' Set on the first activation so the carousel start positions are applied once, because
    ''' Activated fires again every time the window regains focus.
    ''' </summary>
    Dim bSchonGeladenJN As Boolean = False
    ''' <summary>
    ''' Number of the tile clicked last that is still waiting for a second click; 0 means none is
    ''' pending, and no handler passes 0.
    ''' </summary>
    Dim xWartendeNummer As Int32

    ''' <summary>
    ''' Media1.Play sits outside the flag check, so it runs on every activation, including when the
    ''' window comes back to the front after a video dialog closes.
    ''' </summary>
    Private Sub MainWindow_Activated(sender As System.Object, e As System.EventArgs) Handles Me.Activated
        If bSchonGeladenJN = False Then
            ' Advances each of the six carousels by two items on first display only; running this
            ' on every activation would keep rotating them further.
            Carousel1.FindCarouselPanel().MoveBy(2)
            Carousel11.FindCarouselPanel().MoveBy(2)
            Carousel21.FindCarouselPanel().MoveBy(2)
            Carousel31.FindCarouselPanel().MoveBy(2)
            Carousel41.FindCarouselPanel().MoveBy(2)
            Carousel51.FindCarouselPanel().MoveBy(2)
            bSchonGeladenJN = True
        End If

        'Hier wird das Intro abgespielt!
        Media1.Play()
    End Sub

    Private Sub Carousel11_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles Carousel11.MouseDoubleClick
        'Sie sind in Carousel 11
        Dim sAktuellesElement As String
        ' Which brochure opens depends on the Name of the selected panel, so panel names in the
        ' XAML must match these strings. A double-click before any panel is selected opens nothing.
        If CType(sender, RadCarousel).SelectedItem Is Nothing Then Exit Sub
        ' The cast requires every carousel item to be a RadCarouselPanel; an item of another type
        ' throws InvalidCastException here, before any Try block is entered.
        sAktuellesElement = CType(CType(sender, RadCarousel).SelectedItem, RadCarouselPanel).Name

        ' A panel name other than these three matches no branch, and the double-click does
        ' nothing.
        If sAktuellesElement = "Panel11" Then
            Try
                ' GetDirectoryName drops the trailing separator, e.g. C:\Apps\Demo from
                ' C:\Apps\Demo\App.exe, so one is appended before Assets is added; a drive root
                ' such as C:\ already ends in one and is left alone.
                Dim path As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
                If Right(path, 1) <> "\" Then
                    path = path & "\"
                End If
                ' Starting a PDF path opens it with the program associated with .pdf; a missing
                ' file or missing association raises an exception caught below, and the user sees
                ' its message.
                System.Diagnostics.Process.Start(path & "Assets\emis.broschuere.pdf")
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        ElseIf sAktuellesElement = "Panel12" Then
            Try
                Dim path As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
                If Right(path, 1) <> "\" Then
                    path = path & "\"
                End If
                ' Same path build as the first branch, so every brochure must sit in the Assets
                ' folder beside the executable.
                System.Diagnostics.Process.Start(path & "Assets\emis.editionsuebersicht.pdf")
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        ElseIf sAktuellesElement = "Panel13" Then
            Try
                Dim path As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
                If Right(path, 1) <> "\" Then
                    path = path & "\"
                End If
                System.Diagnostics.Process.Start(path & "Assets\emis.service_und_supportlevels.pdf")
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Unlike Carousel11, this handler ignores which item is selected: any double-click on
    ''' Carousel21 shows the login hint and starts the demo session.
    ''' </summary>
    Private Sub Carousel21_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles Carousel21.MouseDoubleClick
        ' emis.demo öffnen!
        Try
            ' Informationsmeldung anzeigen
            MsgBox("Bitte geben Sie im folgenden Fenster folgende Daten ein:" & vbCrLf & vbCrLf & "Bei der Windows Sicherheit:" & vbCrLf & "Kennwort: <DEMO_PASSWORT>" _
                   & vbCrLf & vbCrLf & "Beim der emis.demo-Plattform-Loginmaske:" & vbCrLf _
                   & "Username: 1000" & vbCrLf & "Kennwort: <DEMO_PASSWORT>" _
                   & vbCrLf & vbCrLf & "In emis lautet das Kennwort ebenfalls <DEMO_PASSWORT>.")
            ' MsgBox is modal, so the connection starts only after the user dismisses the hint.
            Dim path As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
            If Right(path, 1) <> "\" Then
                path = path & "\"
            End If
            ' The RDP file path is wrapped in quotes so that a folder name containing spaces
            ' reaches mstsc.exe as a single argument.
            System.Diagnostics.Process.Start("mstsc.exe", ControlChars.Quote & path & "Assets\emisdemo.RDP" & ControlChars.Quote)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a video only on a second consecutive click on the same tile. Trace: a click on V003
    ''' stores 3 and returns; a second click on V003 matches, stops the intro, shows the dialog and
    ''' then resets to 0. Clicking V003 and then V005 only replaces the pending 3 with 5, and V005
    ''' then needs one more click.
    ''' </summary>
    Sub LadeVideo(ByVal Nummer As Int32)

        If xWartendeNummer <> Nummer Then
            xWartendeNummer = Nummer
        Else
            ' The intro is stopped before the dialog opens so its sound does not run alongside the
            ' selected video.
            Media1.Stop()
            Dim v As New Video
            ' Each number picks the sVideo source for the Video window; a number outside 1 to 25
            ' matches no Case, which leaves sVideo unset while the dialog still opens.
            Select Case Nummer
                Case 1
                    v.sVideo = "http://www.videos.example/video/Emis CRM.mp4"
                Case 2
                    v.sVideo = "http://www.videos.example/video/ComCenter.mp4"
                Case 3
                    v.sVideo = "http://www.videos.example/video/Emails versenden.mp4"
                Case 4
                    v.sVideo = "http://www.videos.example/video/wv.wmv"
                Case 5
                    v.sVideo = "http://www.videos.example/video/Terminplaner.mp4"
                Case 6
                    v.sVideo = "http://www.videos.example/video/Adresse anlegen.mp4"
                Case 7
                    v.sVideo = "http://www.videos.example/video/Briefe schreiben.mp4"
                Case 8
                    v.sVideo = "http://www.videos.example/video/Faxe versenden.mp4"
                Case 9
                    v.sVideo = "http://www.videos.example/video/Serienbrief schreiben.mp4"
                Case 10
                    v.sVideo = "http://www.videos.example/video/ssssssssssssssssssssss.mp4"
                Case 11
                    v.sVideo = "http://www.videos.example/video/Ticket anlegen.mp4"
                Case 12
                    v.sVideo = "http://www.videos.example/video/ssssssssssssssssssssss.mp4"
                Case 13
                    v.sVideo = "http://www.videos.example/video/Auftragsschnellabwicklung.mp4"
                Case 14
                    v.sVideo = "http://www.videos.example/video/Angebot erstellen.mp4"
                Case 15
                    v.sVideo = "http://www.videos.example/video/Auftrag erstellen.mp4"
                Case 16
                    v.sVideo = "http://www.videos.example/video/Angebots-, Auftrags- und Bestellvorgang - komplett.mp4"
                Case 17
                    v.sVideo = "http://www.videos.example/video/Artikel anlegen.mp4"
                Case 18
                    v.sVideo = "http://www.videos.example/video/Wareneingang.mp4"
                Case 19
                    v.sVideo = "http://www.videos.example/video/Kassenverwaltung.mp4"
                Case 20
                    v.sVideo = "http://www.videos.example/video/Personalstamm.mp4"
                Case 21
                    v.sVideo = "http://www.videos.example/video/Kilometerabrechnung.mp4"
                Case 22
                    v.sVideo = "http://www.videos.example/video/Logistikverwaltung.mp4"
                Case 23
                    v.sVideo = "http://www.videos.example/video/Emis to Go.mp4"
                Case 24
                    v.sVideo = "http://www.videos.example/video/Emis to go - Service Report.mp4"
                Case 25
                    v.sVideo = "http://www.videos.example/video/Emis Phone.mp4"

            End Select
            ' ShowDialog returns only after the video window is closed, so Play and the reset
            ' below run afterward.
            v.ShowDialog()
            Media1.Play()
            ' Clearing the pending number means the next video again needs two clicks, even on the
            ' same tile.
            xWartendeNummer = 0
        End If

    End Sub

    Private Sub MainWindow_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Halts intro playback as the window closes.
        Media1.Stop()
    End Sub

    ''' <summary>
    ''' Each tile handler passes its own fixed number, which must match a Case in LadeVideo; adding
    ''' a tile needs a handler here and a Case with its source there.
    ''' </summary>
    Private Sub V001_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles V001.MouseDown
        LadeVideo(1)
    End Sub

    Private Sub V002_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles V002.MouseDown
        LadeVideo(2)
    End Sub

    Private Sub V003_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles V003.MouseDown
        LadeVideo(3)
    End Sub


    Private Sub V005_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles V005.MouseDown
        LadeVideo(5)
    End Sub

    Private Sub V006_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles V006.MouseDown
        LadeVideo(6)
    End Sub

    Private Sub V007_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles V007.MouseDown
        LadeVideo(7)
    End Sub

    Private Sub V008_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles V008.MouseDown
        LadeVideo(8)
    End Sub

    Private Sub V009_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles V009.MouseDown
        LadeVideo(9)
    End Sub

    Private Sub V011_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles V011.MouseDown
        LadeVideo(11)
    End Sub

    Private Sub V013_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles V013.MouseDown
        LadeVideo(13)
    End Sub

    Private Sub V014_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles V014.MouseDown
        LadeVideo(14)
    End Sub

    Private Sub V015_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles V015.MouseDown
        LadeVideo(15)
    End Sub

    Private Sub V016_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles V016.MouseDown
        LadeVideo(16)
    End Sub

    Private Sub V017_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles V017.MouseDown
        LadeVideo(17)
    End Sub

    Private Sub V018_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles V018.MouseDown
        LadeVideo(18)
    End Sub

    Private Sub V019_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles V019.MouseDown
        LadeVideo(19)
    End Sub

    Private Sub V020_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles V020.MouseDown
        LadeVideo(20)
    End Sub

    Private Sub V021_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles V021.MouseDown
        LadeVideo(21)
    End Sub

    Private Sub V022_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles V022.MouseDown
        LadeVideo(22)
    End Sub

    Private Sub V023_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles V023.MouseDown
        LadeVideo(23)
    End Sub

    Private Sub V024_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles V024.MouseDown
        LadeVideo(24)
    End Sub

    ''' <summary>
    ''' 25 is the highest number with a Case in LadeVideo.
    ''' </summary>
    Private Sub V025_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles V025.MouseDown
        LadeVideo(25)
    End Sub
End Class
