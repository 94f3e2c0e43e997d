' Shows the details and cast of the MovieDetails object handed to the constructor. Load fills the
' title, year, overview, poster and a tile list of cast pictures. Right-clicking the title offers
' a menu that clears the movie's TMDB data, and optionally its JSON file, then closes the form.
' Escape also closes it.
Imports System.Windows.Forms

Public Class frmTMDBDetails
    ''' <summary>
    ''' Set once in the constructor and read by Load and the menu handler. Load shows nothing if it
    ''' is Nothing.
    ''' </summary>
    Private poMovie As MovieDetails

    Public Sub New(oMovie As MovieDetails)
        InitializeComponent()
        poMovie = oMovie
    End Sub

    Private Sub frmTMDBDetails_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmTMDBDetails_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            If poMovie IsNot Nothing Then
                lvCast.Columns.Add("Character")
                lvCast.Columns.Add("Name")

                With poMovie
                    Me.lblTitle.Text = .Title
                    Me.lblYear.Text = .Year.ToString()
                    Me.txtOverview.Text = .Overview
                    Me.imgPoster.Image = GetCopyImage(.PosterPath)

                    If poMovie.Cast IsNot Nothing AndAlso poMovie.Cast.Count > 0 Then
                        Dim ilMovieCast As New ImageList With {.ImageSize = New Size(64, 96), .ColorDepth = ColorDepth.Depth32Bit}
                        Me.lvCast.LargeImageList = ilMovieCast
                        Me.lvCast.TileSize = New Size(200, 100)

                        ' Index of the image just added, so each cast item points at its own
                        ' picture. For example, the third cast member uses image 2.
                        Dim X As Integer = 0
                        For Each oCast As MovieCast In poMovie.Cast
                            ' A missing or unreadable picture makes GetCopyImage return Nothing. A
                            ' blank 64x96 bitmap then takes its place so the image indexes stay in
                            ' step with the items.
                            ilMovieCast.Images.Add(If(GetCopyImage(oCast.PicturePath), New Bitmap(ilMovieCast.ImageSize.Width, ilMovieCast.ImageSize.Height)))
                            ' The character name, in quotes, is the item text and the actor's name
                            ' becomes its subitem.
                            Me.lvCast.Items.Add(String.Format("""{0}""", oCast.Character), X).SubItems.Add(oCast.Name)
                            X += 1
                        Next

                    End If

                End With
            End If

        Catch ex As Exception
            goLog.StartStopProc("frmTMDBSearch.lblTitle_MouseUp()", "", ex, Debugging.ErrorState.[END], True)
            ' Breaks into the debugger only when gbIsIDE is set. Otherwise the error is just
            ' logged.
            If gbIsIDE Then Stop
        End Try

    End Sub

    Private Sub lblTitle_MouseUp(sender As Object, e As MouseEventArgs) Handles lblTitle.MouseUp
        Try
            If e.Button = MouseButtons.Right Then
                Dim oMenu As New ContextMenuStrip With {.ImageScalingSize = New Size(24, 24), .RenderMode = ToolStripRenderMode.Professional}
                oMenu.Renderer = New Normeto.Graphics.ToolStripDropDownRenderer With {.IconBackColor = Color.DarkGray, .TextColor = Color.DarkGray}

                ' The Tag tells the shared click handler which option was chosen. Tag 2 also
                ' deletes the JSON file.
                oMenu.Items.Add("Clear TMDB for this movie", My.Resources.btnMarkWatched_24x24, AddressOf lblTitleContextMenu_Click).Tag = 1
                oMenu.Items.Add("Clear TMDB + JSON", My.Resources.btnMarkWatched_24x24, AddressOf lblTitleContextMenu_Click).Tag = 2
                oMenu.Show(Me.lblTitle, New Point(e.X, e.Y))
            End If

        Catch ex As Exception
            goLog.StartStopProc("frmTMDBSearch.lblTitle_MouseUp()", "", ex, Debugging.ErrorState.[END], True)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Sub lblTitleContextMenu_Click(sender As Object, e As EventArgs)
        Try
            ' The file path is DataPath followed by the TMDB ID and ".json".
            If DirectCast(DirectCast(sender, ToolStripItem).Tag, Integer) = 2 Then
                System.IO.File.Delete(New TMDB().DataPath & poMovie.TMDBID & ".json")
            End If

            ' Clears the in-memory TMDB data of the goMovies entry keyed by the MovieID string.
            goMovies(poMovie.MovieID.ToString()).TMDB = Nothing

            ' The parameter must be added before Execute runs the stored procedure.
            goDatabase.Parameters.Add("@MovieID", poMovie.MovieID)
            goDatabase.Execute("TMDB.spDeleteMovie")

            Me.Close()

        Catch ex As Exception
            goLog.StartStopProc("frmTMDBSearch.lblTitleContextMenu_Click()", "", ex, Debugging.ErrorState.[END], True)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Function GetCopyImage(sFilename As String) As Image
        Try
            ' Copying into a new Bitmap lets the original be disposed, which releases the file on
            ' disk.
            Using oImage As Image = Image.FromFile(sFilename)
                Return New Bitmap(oImage)
            End Using

        Catch ex As Exception
            goLog.StartStopProc("frmTMDBSearch.GetCopyImage()", "", ex, Debugging.ErrorState.[END], True)
            If gbIsIDE Then Stop
        End Try

        ' Reached only after a failure, so callers must handle Nothing.
        Return Nothing
    End Function
End Class
