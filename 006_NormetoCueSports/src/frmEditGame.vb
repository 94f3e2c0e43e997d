Public Class frmEditGame
    Inherits Normeto.Inherits.Forms.FormBase

#Region " Members "
    Private peGameType As GameTypes
    Private poGame As Game
#End Region

#Region " Constructors "
    Public Sub New(oGame As Game)
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        poGame = oGame
    End Sub
#End Region

#Region " Methods "
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Without a game, the designer defaults stay.
        If poGame IsNot Nothing Then
            Call LoadData()
        End If
    End Sub
    Private Sub LoadData()
        peGameType = poGame.GameTypeID
        With poGame.Players(0)
            ' Checking this box raises chkP1Win_CheckedChanged, which resets both scores.
            Me.chkP1Win.Checked = (.Win = 1)
        End With
    End Sub
    Private Sub chkP1Win_CheckedChanged(sender As Object, e As EventArgs) Handles chkP1Win.CheckedChanged
        ' Unchecking player two first runs its handler, which clears both scores. The lines below
        ' run after it returns, so player one's scores are the ones kept. Unchecking a winner
        ' leaves both scores empty.
        If Me.chkP1Win.Checked Then Me.chkP2Win.Checked = False
        If Not Me.chkP1Win.Checked Then
            Me.txtP1Score.Text = ""
            Me.txtP2Score.Text = ""
            Exit Sub
        End If

        Select Case peGameType
            Case GameTypes.EightBall
                Me.txtP1Score.Text = "10"
                Me.txtP2Score.Text = ""
            Case GameTypes.NineBall
                Me.txtP1Score.Text = "1"
                Me.txtP2Score.Text = "0"
        End Select
    End Sub

    Private Sub chkP2Win_CheckedChanged(sender As Object, e As EventArgs) Handles chkP2Win.CheckedChanged
        ' Same order as for player one: the scores cleared by the other handler are written below.
        If Me.chkP2Win.Checked Then Me.chkP1Win.Checked = False
        If Not Me.chkP2Win.Checked Then
            Me.txtP1Score.Text = ""
            Me.txtP2Score.Text = ""
            Exit Sub
        End If

        Select Case peGameType
            Case GameTypes.EightBall
                Me.txtP2Score.Text = "10"
                Me.txtP1Score.Text = ""
            Case GameTypes.NineBall
                Me.txtP1Score.Text = "0"
                Me.txtP2Score.Text = "1"
        End Select
    End Sub

#End Region

End Class
