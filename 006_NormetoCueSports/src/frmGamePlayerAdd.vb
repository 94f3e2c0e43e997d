Imports Normeto.Debugging

Public Class frmGamePlayerAdd
    ' Private variables go Here...
    Dim poPlayers As List(Of GamePlayer)             ' Players selected to add to game
    ''' <summary>
    ''' Starts empty so the parameterless constructor lists every player.
    ''' </summary>
    Dim poCurrentPlayers As New List(Of GamePlayer)


    ' Public properties go Here...
    Public ReadOnly Property NewPlayers As List(Of GamePlayer)
        Get
            ' Stays Nothing unless Add was clicked with at least one player selected, so callers
            ' should check for DialogResult.OK before reading it.
            NewPlayers = poPlayers
        End Get
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub New(oCurrentPlayers As List(Of GamePlayer))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        poCurrentPlayers = oCurrentPlayers
    End Sub

    ' Private Methods go Here...
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            goLog.StartProc("frmGamePlayerAdd.Form_Load()")

            ' Set the LV columns widths
            lvPlayers.Columns.Add("Name", lvPlayers.ClientSize.Width)

            ' Register the lv with the SaveFormSizeMgr
            ' so it can size save and reset the column
            ' widths automatically.
            Call AddSavedListview(lvPlayers)

            ' Load the latest data from the
            ' program's current object collections
            Call LoadData()

            goLog.StopProc()
        Catch ex As Exception
            ' Errors are logged and swallowed, leaving the dialog open.
            goLog.StopProc(oError:=ex)
            If gbIsIDE() Then Debugger.Break()
        End Try
    End Sub

    Private Sub LoadData()
        Try
            goLog.StartProc("frmGamePlayerAdd.LoadData()")

            lvPlayers.Items.Clear()

            For Each oPlayer As Player In goPlayers.Values
                Dim bPlayerExists As Boolean = False

                ' Check if the player is already enrolled in the game...
                For Each oCurrPlayer In poCurrentPlayers
                    ' Players are matched on ID, not name, so two players with the same name are
                    ' still told apart.
                    If oCurrPlayer.ID = oPlayer.ID Then
                        bPlayerExists = True
                        Exit For
                    End If
                Next

                ' If player is not already in game, add to listview
                If bPlayerExists = False Then
                    ' cmdAdd looks each selected player back up in goPlayers by this ID.
                    lvPlayers.Items.Add(oPlayer.ID, oPlayer.Name)
                End If
            Next

            lvPlayers.Sorting = SortOrder.Ascending
            lvPlayers.Sort()

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE() Then Debugger.Break()
        End Try
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Try
            Call goLog.StartProc("frmGamePlayerAdd.cmdAdd_Click()")

            ' With nothing selected the dialog stays open and no result is set.
            If lvPlayers.SelectedItems.Count > 0 Then
                poPlayers = New List(Of GamePlayer)
                For Each poItem As Normeto.Controls.PKListViewItem In lvPlayers.SelectedItems
                    poPlayers.Add(goPlayers.Item(poItem.ID).ToGamePlayer)
                Next

                DialogResult = DialogResult.OK
                Call Close()
            End If

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE() Then Debugger.Break()
        End Try
    End Sub

    Private Sub frmGamePlayerAdd_ClientSizeChanged(sender As Object, e As EventArgs) Handles MyBase.ClientSizeChanged
        ' The name column only exists once Form_Load has added it, so resizing earlier would fail
        ' on Columns(0).
        If pbFormLoading = False Then
            lvPlayers.Columns(0).Width = lvPlayers.ClientSize.Width
        End If
    End Sub

    ' Event Handlers go Up here...

End Class
