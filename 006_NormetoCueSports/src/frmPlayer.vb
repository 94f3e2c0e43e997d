' Edits one Player in a dialog: a constructor either makes a fresh Player or takes an existing
' one, Form_Load adds a single column to each list view and then LoadData copies the player's
' fields and picture into the controls. Edits stay in the controls until cmdSave_Click copies them
' back, saves, refreshes the main form and closes with OK. Cancel closes without writing anything
' back. Each list's only column tracks its width once pbFormLoading is false.
Imports Normeto.Debugging

Public Class frmPlayer : Inherits Normeto.Inherits.Forms.FormBase

    ''' <summary>
    ''' Set by both constructors; LoadData and cmdSave_Click read and write it.
    ''' </summary>
    Dim poPlayer As Player = Nothing

    Private Sub lvTournaments_ClientSizeChanged(sender As Object, e As EventArgs) Handles lvLeages.ClientSizeChanged
        If Not pbFormLoading Then
            ' Keeps the single column as wide as the list's client area. It relies on Form_Load
            ' having added column 0, and the pbFormLoading check skips this while loading.
            lvLeages.Columns(0).Width = lvLeages.ClientSize.Width
        End If
    End Sub

    Private Sub lvLeagues_ClientSizeChanged(sender As Object, e As EventArgs) Handles lvTournaments.ClientSizeChanged
        If Not pbFormLoading Then
            lvTournaments.Columns(0).Width = lvTournaments.ClientSize.Width
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides lvTournaments and its add button together; the getter reports only the list's
    ''' visibility.
    ''' </summary>
    Public Property ShowLeagues As Boolean
        Get
            Return lvTournaments.Visible
        End Get
        Set(value As Boolean)
            lvTournaments.Visible = value
            cmdAddTournament.Visible = value
        End Set
    End Property

    Public Property ShowTournaments As Boolean
        Get
            Return lvLeages.Visible
        End Get
        Set(value As Boolean)
            lvLeages.Visible = value
            cmdAddLeague.Visible = value
        End Set
    End Property

    Private Sub cmdAddTournament_Click(sender As Object, e As EventArgs) Handles cmdAddTournament.Click
        Try
            goLog.StartProc("frmPlayer.cmdAddTournament_Click()")

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then Diagnostics.Debugger.Break()
        End Try
    End Sub

    Private Sub cmdAddLeague_Click(sender As Object, e As EventArgs) Handles cmdAddLeague.Click
        Try
            goLog.StartProc("frmPlayer.cmdAddLeague_Click()")

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then Diagnostics.Debugger.Break()
        End Try
    End Sub

    Private Sub lvTournaments_KeyUp(sender As Object, e As KeyEventArgs) Handles lvTournaments.KeyUp
        ' Only the Delete key enters the logged block; every other key is ignored.
        If e.KeyCode = Keys.Delete Then
            Try
                goLog.StartProc("frmPlayer.lvTournaments_KeyUp()")


                goLog.StopProc()
            Catch ex As Exception
                goLog.StopProc("", ex)
                If gbIsIDE Then Diagnostics.Debugger.Break()
            End Try
        End If
    End Sub

    Private Sub lvLeagues_KeyUp(sender As Object, e As KeyEventArgs) Handles lvLeages.KeyUp
        If e.KeyCode = Keys.Delete Then
            Try
                goLog.StartProc("frmPlayer.lvLeagues_KeyUp()")


                goLog.StopProc()
            Catch ex As Exception
                goLog.StopProc("", ex)
                If gbIsIDE Then Diagnostics.Debugger.Break()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Starts from a new Player, so the heading reads "New Player" rather than a name.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        poPlayer = New Player
        lblPlayer.Text = "New Player"

    End Sub

    Public Sub New(oPlayer As Player)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        poPlayer = oPlayer

        lblPlayer.Text = poPlayer.Name

    End Sub

    ''' <summary>
    ''' Handle the forms Load event
    ''' </summary>
    ''' <param name="sender">Sender of the Load Event</param>
    ''' <param name="e">Event Arguments</param>
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The column starts as wide as the client area; the ClientSizeChanged handlers keep it
        ' that way later.
        lvTournaments.Columns.Add("Leagues", lvTournaments.ClientSize.Width)
        lvLeages.Columns.Add("Tournaments", lvLeages.ClientSize.Width)

        LoadData()
    End Sub

    Private Sub LoadData()
        ' The picture is loaded only when the path is non-empty and the file exists; otherwise the
        ' control keeps its current image.
        If poPlayer.ImagePath.Length > 0 AndAlso IO.File.Exists(poPlayer.ImagePath) Then
            imgPlayer.Image = Image.FromFile(poPlayer.ImagePath)
        End If
        txtName.Text = poPlayer.Name
        txtPhone.Text = poPlayer.Phone
        txtEMail.Text = poPlayer.EMail
    End Sub

    Private Sub imgPlayer_Click(sender As Object, e As EventArgs) Handles imgPlayer.Click
        Try
            goLog.StartProc("frmPlayer.imgPlayer1_Click()")

            Dim sImagePath As String = New Utility().SelectFileDialog("PlayerImageMRU", "Player", "Images|*.png;*.jpg", "", "", False)
            ' An empty path means no file was chosen, so the current picture and Tag stay as they
            ' are.
            If sImagePath.Length > 0 Then
                Dim oOldImage As Image = imgPlayer.Image
                imgPlayer.Image = Image.FromFile(sImagePath)
                ' Tag records the chosen path so cmdSave_Click can tell a new picture was picked.
                imgPlayer.Tag = sImagePath
                ' The old image is disposed only after the new one is assigned, so the control
                ' never shows a disposed image.
                If oOldImage IsNot Nothing Then oOldImage.Dispose()
            End If

            goLog.StopProc(sImagePath)
        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then Diagnostics.Debugger.Break()
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        poPlayer.Name = txtName.Text
        poPlayer.EMail = txtEMail.Text
        poPlayer.Phone = txtPhone.Text
        ' Tag is set only by imgPlayer_Click; when it is Nothing, the player's existing ImagePath
        ' is left unchanged.
        If imgPlayer.Tag IsNot Nothing Then
            poPlayer.ImagePath = imgPlayer.Tag.ToString
        End If

        poPlayer.Save()

        ' Reloads the main form so it shows the saved changes before this dialog closes.
        My.Forms.frmMain.LoadData()

        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        DialogResult = DialogResult.Cancel
        ' No control values were copied into the player, so cancelling leaves it exactly as it was
        ' passed in.
        poPlayer = Nothing
        Me.Close()
    End Sub

End Class
