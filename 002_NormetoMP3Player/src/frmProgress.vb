Imports Normeto.Debugging
Imports Normeto.Audio


Public Class frmProgress

    Private pbKeepOpen As Boolean = goOptions.frmProgress.KeepOpen
    ''' <summary>
    ''' Zero means no height has been saved yet; Form_Load then falls back to MaximumSize.Height.
    ''' </summary>
    Private piExpandedSize As Int32 = goOptions.frmProgress.ExpandedHeight
    Private pbCancel As Boolean = False

    Public ReadOnly Property Cancel() As Boolean
        Get
            Return pbCancel
        End Get
    End Property

    Public Property KeepOpen() As Boolean
        Get
            Return pbKeepOpen
        End Get
        Set(value As Boolean)
            pbKeepOpen = value
            chkKeepOpen.Checked = value
        End Set
    End Property

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Performs whatever UI updates that are necessary when the form loads
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub Form_Load(sender As Object, e As EventArgs) _
           Handles Me.Load
        Try
            goLog.StartProc("frmProgress.Form_Load()")

            ' Progress items from the main form reach this dialog's list through this handler.
            frmMain.ProgressUpdatedHandler = AddressOf ProgressUpdatedEvent

            'Clears all the error messages that pertain to this form
            Me.lblStatus.Text = ""

            'Sets state of checkbox
            chkKeepOpen.Checked = pbKeepOpen

            'Sets state to "Do not cancel"
            pbCancel = False

            If piExpandedSize = 0 Then
                piExpandedSize = Me.MaximumSize.Height
            End If

            'Sets size as minimized
            Me.Size = Me.MinimumSize

            AddSavedListview(lvItems)

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Updates the progress dialog with the new listview item
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub ProgressUpdatedEvent(oLVItem As ListViewItem)
        Try
            lvItems.Items.Add(oLVItem)
        Catch ex As Exception
            goLog.StartStopProc("frmProgress.ProgressUpdatedEvent()", oError:=ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Raised when the Cancel button is clicked.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) _
          Handles cmdCancel.Click
        Try
            goLog.StartProc("frmProgress.cmdCancel_Click()")

            'If the user clicks the button and it's default state is set to "cancel"
            'then we set the cancel property to TRUE
            If cmdCancel.Text = "Cancel" Then
                ' Only sets the flag read through Cancel, and the dialog stays open; the running
                ' work must check Cancel to stop. Any other button text closes the dialog instead.
                pbCancel = True
            Else
                'Otherwise, close this dialog.
                Me.Close()
            End If

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub chkKeepOpen_CheckedChanged(sender As Object, e As EventArgs) _
           Handles chkKeepOpen.CheckedChanged
        ' Also runs when the KeepOpen setter changes the checkbox, so the field and checkbox stay
        ' in agreement.
        pbKeepOpen = chkKeepOpen.Checked
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub frmProgress_FormClosing(sender As Object, e As FormClosingEventArgs) _
          Handles Me.FormClosing
        ' Saved on every close, so the last expanded height carries over to the next dialog.
        goOptions.frmProgress.KeepOpen = pbKeepOpen
        goOptions.frmProgress.ExpandedHeight = piExpandedSize
    End Sub

    Private Sub btnExpand_Click(sender As Object, e As EventArgs) _
          Handles btnExpand.Click
        Try
            'This control does not have a visual state.  What we're going to use
            'is the .BackColor property to see if it's transparent.
            If btnExpand.BackColor = Drawing.Color.Transparent Then
                'We make the dialog bigger
                Me.SetBounds(0, 0, 0, piExpandedSize, BoundsSpecified.Height)
                ' Leaves a 12 pixel gap below the list, e.g. client height 400 and list top 150 give
                ' 238; anchoring afterwards keeps that gap when the user resizes.
                lvItems.Height = Me.ClientSize.Height - lvItems.Top - 12
                lvItems.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                btnExpand.BackColor = Drawing.Color.Azure
                lvItems.Focus()
            Else
                'We make the dialog smaller
                piExpandedSize = Me.Bounds.Height
                Me.SetBounds(0, 0, 0, Me.MinimumSize.Height, BoundsSpecified.Height)
                btnExpand.BackColor = Drawing.Color.Transparent
                cmdCancel.Focus()
            End If
            ' Lets the resize and focus change paint before the handler returns.
            My.Application.DoEvents()
        Catch ex As Exception
            goLog.StartStopProc("frmProgress.btnExpand_Click()", oError:=ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

End Class
