' A dialog that edits one Profile: LoadData fills the controls from the profile passed to the
' constructor, or from a new one, and SetDirty then records those values in poDirty. When Save is
' clicked, CheckDirty compares the controls against that record. If nothing changed, the dialog
' closes with Ignore. Otherwise Save runs ValidateUI, writes trimmed values into poProfile and
' builds a Key from the name. The chosen colour lives only in which of the four image boxes has a
' SteelBlue back colour, and every method reads the index from that. After the dialog closes,
' callers read DialogResult, Canceled and Profile.
Option Explicit On
Imports Normeto.Controls
Imports Normeto.Debugging
Public Class frmProfile
    Inherits Normeto.Inherits.Forms.FormBase

#Region "Structures"
    ''' <summary>
    ''' Holds the control values as they were just after load, so CheckDirty can tell whether the
    ''' user changed anything.
    ''' </summary>
    Private Structure Dirty

        Dim txtName As String
        ''' <summary>
        ''' 0 to 3 map to the blue, green, red and yellow boxes. If no box is highlighted, SetDirty
        ''' leaves this at its prior value, which is 0 by default.
        ''' </summary>
        Dim ImageIndex As Integer
        Dim chkShowEncoderWindow As Boolean
        Dim txtSourceExtension As String
        Dim txtTargetExtension As String
        Dim txtEncoderPath As String
        Dim txtCommandLine As String
        Dim txtOutputPath As String
        Dim chkOutputToSourcePath As Boolean

    End Structure
#End Region

#Region "Class Scoped Variables"
    Private poDirty As Dirty
    ''' <summary>
    ''' Save writes into this same object, so a profile passed to the constructor is changed in
    ''' place once a save succeeds.
    ''' </summary>
    Private poProfile As Profile
    ''' <summary>
    ''' Starts True and is set False only after a successful save, so closing the window any other
    ''' way reports Canceled.
    ''' </summary>
    Private pbCanceled As Boolean = True
    ''' <summary>
    ''' Holds the command-line box's designer bounds. txtEncoderPath_TextChanged always lays out
    ''' from these and can restore them, so repeated shifts never build on each other.
    ''' </summary>
    Private txtCommandLineRect As Rectangle
#End Region


#Region "Object Constructors"

    <DebuggerStepThrough()> _
    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Edit mode. The parameterless constructor leaves poProfile Nothing, so LoadData creates a new
    ''' profile instead.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Sub New(ByVal oProfile As Profile)
        InitializeComponent()
        poProfile = oProfile
    End Sub
#End Region

#Region "Private Methods"
    <DebuggerStepThrough()> _
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            goLog.StartProc("frmProfile.Form_Load()")
            ' The bounds must be captured before LoadData, because setting txtEncoderPath.Text
            ' there raises TextChanged, which reads txtCommandLineRect. SetDirty must run after
            ' LoadData so the snapshot holds the loaded values.
            txtCommandLineRect = txtCommandLine.Bounds
            LoadData()
            SetDirty()
            txtName.SelectAll()
            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE = True Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub LoadData()
        Try
            goLog.StartProc("frmProfile.LoadData()")
            ' The label shows the configured FFmpeg command text and is visible only when the
            ' encoder path names ffmpeg, as for Job, which then puts it before the command line.
            lblFFMPegCmd.Text = goOptions.FFMpegCmd
            If poProfile IsNot Nothing Then
                SetFormTitle("Edit Profile", poProfile.Name)

                With poProfile
                    txtName.Text = .Name
                    ' An index outside 0 to 3 leaves no box highlighted. In that case Save keeps
                    ' the profile's existing ImageIndex.
                    Select Case .ImageIndex
                        Case 0 : imgBlue.BackColor = Color.SteelBlue
                        Case 1 : imgGreen.BackColor = Color.SteelBlue
                        Case 2 : imgRed.BackColor = Color.SteelBlue
                        Case 3 : imgYellow.BackColor = Color.SteelBlue
                    End Select

                    txtSourceExtension.Text = .SourceExt
                    txtTargetExtension.Text = .TargetExt
                    txtEncoderPath.Text = .EncoderPath
                    txtCommandLine.Text = .CommandLine
                    txtOutputPath.Text = .OutputPath
                    chkOutputToSourcePath.Checked = .OutputToSourcePath
                    ' Only Normal shows as checked. Any other style loads unchecked and is saved
                    ' back as Hidden.
                    chkShowEncoderWindow.Checked = (.EncoderWindowStyle = ProcessWindowStyle.Normal)

                End With
                ' The enabling is done directly here because chkOutputToSourcePath_CheckedChanged
                ' does nothing while pbFormLoading is True.
                If chkOutputToSourcePath.Checked = True Then
                    lblOutputPath.Enabled = False
                    txtOutputPath.Enabled = False
                    cmdOutputPath.Enabled = False
                Else
                    lblOutputPath.Enabled = True
                    txtOutputPath.Enabled = True
                    cmdOutputPath.Enabled = True
                End If
            Else
                ' A new profile keeps the designer's control defaults, with blue (index 0)
                ' highlighted.
                poProfile = New Profile()
                imgBlue.BackColor = Color.SteelBlue
            End If
            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE = True Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub SetDirty()
        Try
            goLog.StartProc("frmProfile.SetDirty()")
            poDirty.txtName = txtName.Text
            ' The first SteelBlue box in the order blue, green, red, yellow decides the index, the
            ' same order Save uses.
            If imgBlue.BackColor = Color.SteelBlue Then
                poDirty.ImageIndex = 0
            ElseIf imgGreen.BackColor = Color.SteelBlue Then
                poDirty.ImageIndex = 1
            ElseIf imgRed.BackColor = Color.SteelBlue Then
                poDirty.ImageIndex = 2
            ElseIf imgYellow.BackColor = Color.SteelBlue Then
                poDirty.ImageIndex = 3
            End If

            poDirty.chkShowEncoderWindow = chkShowEncoderWindow.Checked
            poDirty.txtSourceExtension = txtSourceExtension.Text
            poDirty.txtTargetExtension = txtTargetExtension.Text
            poDirty.txtEncoderPath = txtEncoderPath.Text
            poDirty.txtCommandLine = txtCommandLine.Text
            poDirty.txtOutputPath = txtOutputPath.Text
            poDirty.chkOutputToSourcePath = chkOutputToSourcePath.Checked
            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE = True Then Stop
        End Try
    End Sub


    <DebuggerStepThrough()> _
    Private Function CheckDirty() As Boolean
        Try
            goLog.StartProc("frmProfile.CheckDirty()")
            Dim bIsDirty As Boolean = False
            ' The chain stops at the first difference, since only a yes or no is needed.
            ' Comparisons are exact and untrimmed, so adding a trailing space counts as a change
            ' even though Save trims it. For example, with a snapshot index of 0, clicking red
            ' makes the red branch test 2 <> 0, which marks the form dirty.
            If txtName.Text <> poDirty.txtName Then
                bIsDirty = True
            ElseIf imgBlue.BackColor = Color.SteelBlue AndAlso poDirty.ImageIndex <> 0 Then
                bIsDirty = True
            ElseIf imgGreen.BackColor = Color.SteelBlue AndAlso poDirty.ImageIndex <> 1 Then
                bIsDirty = True
            ElseIf imgRed.BackColor = Color.SteelBlue AndAlso poDirty.ImageIndex <> 2 Then
                bIsDirty = True
            ElseIf imgYellow.BackColor = Color.SteelBlue AndAlso poDirty.ImageIndex <> 3 Then
                bIsDirty = True
            ElseIf chkShowEncoderWindow.Checked <> poDirty.chkShowEncoderWindow Then
                bIsDirty = True
            ElseIf txtSourceExtension.Text <> poDirty.txtSourceExtension Then
                bIsDirty = True
            ElseIf txtTargetExtension.Text <> poDirty.txtTargetExtension Then
                bIsDirty = True
            ElseIf txtEncoderPath.Text <> poDirty.txtEncoderPath Then
                bIsDirty = True
            ElseIf txtCommandLine.Text <> poDirty.txtCommandLine Then
                bIsDirty = True
            ElseIf txtOutputPath.Text <> poDirty.txtOutputPath Then
                bIsDirty = True
            ElseIf chkOutputToSourcePath.Checked <> poDirty.chkOutputToSourcePath Then
                bIsDirty = True
            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)
            Return bIsDirty
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE = True Then Stop
            ' On an exception, cmdSave_Click treats the form as unchanged and closes it with
            ' Ignore.
            Return False
        End Try
    End Function

    <DebuggerStepThrough()> _
    Private Function ValidateUI() As Boolean
        Try
            goLog.StartProc("frmProfile.ValidateUI()")
            ' Only one rule is checked. For example, source "MP3" and target " mp3" both become
            ' "mp3", which fails when output goes to the source folder.
            Dim bIsValid As Boolean = True
            Dim sMessage As String = ""

            ' The text is compared trimmed and lowercased, as Save stores it. With both
            ' extensions equal and output going to the source folder, the target path would equal
            ' the source path.
            If txtSourceExtension.Text.ToLower.Trim() = txtTargetExtension.Text.ToLower.Trim() AndAlso chkOutputToSourcePath.Checked Then
                txtSourceExtension.BackColor = Color.DarkRed
                txtTargetExtension.BackColor = Color.DarkRed
                bIsValid = False
                sMessage = "Extensions cannot be the same if the Output Path equals the Source Path."
            End If

            ' Show is called on every validation, with an empty message when the input is valid.
            Dim oNotifyMgr As New NotificationManager
            oNotifyMgr.Show(Me, sMessage, 4, Color.WhiteSmoke, Color.Red, 0)

            goLog.StopProc("", Nothing, ErrorState.None, True)
            Return bIsValid
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE = True Then Stop
            Return False
        End Try
    End Function

    <DebuggerStepThrough()> _
    Private Function Save() As Boolean
        Try
            goLog.StartProc("frmProfile.Save()")
            Dim bSuccess As Boolean = True
            If ValidateUI() = True Then
                ' Every listed character is removed from the name to form the key. For example,
                ' "My Profile-2" splits into "My", "Profile" and "2", which join to "MyProfile2".
                ' Characters not in the list, such as tabs or letters with accents, stay in the
                ' key.
                Dim oSplitChars As Char() = {" ", "!", "@", "#", "$", "%", "^", "&", "*", "(", ")", "-", "_", "=", "+",
                                            "[", "{", "]", "}", "\", "|", ";", ":", "'", """", ",", "<", ".", ">", "/", "?"}
                Dim sKey As String = String.Join("", txtName.Text.Split(oSplitChars))
                ' If the key is empty (the name is empty or only separators), Substring
                ' throws. The handler then returns False and the dialog stays open, with
                ' nothing written to poProfile.
                Dim sFirst As String = sKey.Substring(0, 1)

                With poProfile
                    ' The key is built from the untrimmed text, but spaces are separators, so the
                    ' key is the same either way.
                    .Name = txtName.Text.Trim()
                    ' If no box is highlighted, ImageIndex keeps its current value.
                    If imgBlue.BackColor = Color.SteelBlue Then
                        .ImageIndex = 0
                    ElseIf imgGreen.BackColor = Color.SteelBlue Then
                        .ImageIndex = 1
                    ElseIf imgRed.BackColor = Color.SteelBlue Then
                        .ImageIndex = 2
                    ElseIf imgYellow.BackColor = Color.SteelBlue Then
                        .ImageIndex = 3
                    End If
                    .EncoderWindowStyle = If(chkShowEncoderWindow.Checked, ProcessWindowStyle.Normal, ProcessWindowStyle.Hidden)
                    ' Lowercased and trimmed the same way ValidateUI compares them.
                    .SourceExt = txtSourceExtension.Text.ToLower.Trim()
                    .TargetExt = txtTargetExtension.Text.ToLower.Trim()
                    .EncoderPath = txtEncoderPath.Text.Trim()
                    .CommandLine = txtCommandLine.Text.Trim()
                    .OutputPath = txtOutputPath.Text.Trim()
                    ' A non-empty folder gets a trailing separator, e.g. "C:\Out" becomes
                    ' "C:\Out\". An empty path stays empty.
                    If .OutputPath.Length > 0 AndAlso .OutputPath.EndsWith(IO.Path.DirectorySeparatorChar) = False Then
                        .OutputPath += IO.Path.DirectorySeparatorChar
                    End If
                    ' Folders picked through cmdOutputPath_Click reach this point without a
                    ' trailing separator; the step before adds it.
                    .OutputToSourcePath = chkOutputToSourcePath.Checked
                    .Key = sKey
                    Dim iTest As Integer = 0
                    ' Integer.TryParse on one character succeeds only for a digit, so a key never
                    ' starts with one. For example, "2 Pass" gives "2Pass", which becomes
                    ' "X2Pass".
                    If Integer.TryParse(sFirst, iTest) = True Then
                        .Key = "X" + .Key
                    End If
                End With
            Else
                ' When validation fails, poProfile is left untouched and cmdSave_Click keeps the
                ' dialog open.
                bSuccess = False
            End If
            goLog.StopProc("", Nothing, ErrorState.None, True)
            Return bSuccess
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE = True Then Stop
            Return False
        End Try
    End Function

    <DebuggerStepThrough()> _
    Private Sub cmdEncoderPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEncoderPath.Click
        Try
            goLog.StartProc()

            Dim oUtility As New Utility()
            ' An empty result means nothing was picked, and the current path stays as it is.
            Dim sPath As String = oUtility.SelectFileDialog("EncoderPathMRU", "Profile", "Executables|*.exe", "", "")
            If sPath.Length > 0 Then
                txtEncoderPath.Text = sPath
            End If
            goLog.StopProc(sPath)
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE = True Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub cmdOutputPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOutputPath.Click
        Try
            goLog.StartProc()
            Dim oUtility As New Utility()
            ' The folder is stored without a trailing separator; Save adds one.
            Dim sPath As String = oUtility.SelectFolderDialog("OutputPathMRU", "Profile")
            If sPath.Length > 0 Then
                txtOutputPath.Text = sPath
            End If
            goLog.StopProc(sPath)
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE = True Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub chkOutputToSourcePath_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOutputToSourcePath.CheckedChanged
        ' pbFormLoading is not declared in this class. Focus moves to the encoder path when the
        ' output folder is disabled, and to the browse button when it is enabled.
        If pbFormLoading = False Then
            Try
                goLog.StartProc("frmProfile.chkOutputToSourcePath_CheckedChanged()")
                If chkOutputToSourcePath.Checked = True Then
                    lblOutputPath.Enabled = False
                    txtOutputPath.Enabled = False
                    cmdOutputPath.Enabled = False
                    txtEncoderPath.Select()
                Else
                    lblOutputPath.Enabled = True
                    txtOutputPath.Enabled = True
                    cmdOutputPath.Enabled = True
                    cmdOutputPath.Select()
                End If
                goLog.StopProc("", Nothing, ErrorState.None, True)
            Catch ex As Exception
                goLog.StopProc("", ex, ErrorState.None, True)
                If gbIsIDE = True Then Stop
            End Try
        End If
    End Sub


    <DebuggerStepThrough()> _
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            goLog.StartProc("frmProfile.cmdSave_Click()")
            ' An unchanged form closes with Ignore without validation, and poProfile is cleared. A
            ' changed form closes with OK only if Save succeeds. A failed validation keeps the
            ' dialog open with pbCanceled still True.
            If CheckDirty() Then
                If Save() Then
                    pbCanceled = False
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                Me.DialogResult = System.Windows.Forms.DialogResult.Ignore
                poProfile = Nothing
                Me.Close()
            End If
            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE = True Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            goLog.StartProc("frmProfile.cmdCancel_Click()")
            ' pbCanceled stays True, and poProfile is cleared, as with an unchanged save.
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            poProfile = Nothing
            Me.Close()
            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE = True Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' The four click handlers work like radio buttons: after any click exactly one box is
    ''' SteelBlue. That colour is the only record of the chosen index read by SetDirty, CheckDirty
    ''' and Save.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub imgBlue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles imgBlue.Click
        imgBlue.BackColor = Color.SteelBlue
        imgGreen.BackColor = Color.Transparent
        imgRed.BackColor = Color.Transparent
        imgYellow.BackColor = Color.Transparent
    End Sub

    <DebuggerStepThrough()> _
     Private Sub imgGreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles imgGreen.Click
        imgBlue.BackColor = Color.Transparent
        imgGreen.BackColor = Color.SteelBlue
        imgRed.BackColor = Color.Transparent
        imgYellow.BackColor = Color.Transparent
    End Sub

    <DebuggerStepThrough()> _
     Private Sub imgRed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles imgRed.Click
        imgBlue.BackColor = Color.Transparent
        imgGreen.BackColor = Color.Transparent
        imgRed.BackColor = Color.SteelBlue
        imgYellow.BackColor = Color.Transparent
    End Sub

    <DebuggerStepThrough()> _
    Private Sub imgYellow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles imgYellow.Click
        imgBlue.BackColor = Color.Transparent
        imgGreen.BackColor = Color.Transparent
        imgRed.BackColor = Color.Transparent
        imgYellow.BackColor = Color.SteelBlue
    End Sub

    <DebuggerStepThrough()> _
    Private Sub lblCommandLineHelp_MouseClick(sender As Object, e As MouseEventArgs) Handles lblCommandLineHelp.MouseClick
        ' The placeholder is appended to the end of the text, not at the caret. Other mouse
        ' buttons do nothing.
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left : txtCommandLine.Text += "%SOURCE%"
            Case Windows.Forms.MouseButtons.Right : txtCommandLine.Text += "%TARGET%"
        End Select
    End Sub

    Private Sub txtEncoderPath_TextChanged(sender As Object, e As EventArgs) Handles txtEncoderPath.TextChanged
        ' The check is a case-insensitive substring match, so "C:\Tools\FFmpeg.exe" shows the
        ' label. The label takes the box's original position, one pixel lower. The box then starts
        ' after the label's right edge and margin, and its right edge stays where it was. For
        ' example, a box at X=100 with width 300 and a label ending at 160 with margin 3 moves to
        ' X=163 with width 237.
        If txtEncoderPath.Text.ToLower.Contains("ffmpeg") = True Then
            lblFFMPegCmd.SetBounds(txtCommandLineRect.X, txtCommandLineRect.Y + 1, 0, 0, BoundsSpecified.Location)
            Dim iX As Integer = lblFFMPegCmd.Bounds.Right + lblFFMPegCmd.Margin.Right
            txtCommandLine.SetBounds(iX, 0, txtCommandLineRect.Right - iX, 0, BoundsSpecified.Width Or BoundsSpecified.X)
            lblFFMPegCmd.Visible = True
        Else
            lblFFMPegCmd.Visible = False
            ' Restores the designer position and width taken in Form_Load.
            txtCommandLine.SetBounds(txtCommandLineRect.X, 0, txtCommandLineRect.Width, 0, BoundsSpecified.Width Or BoundsSpecified.X)
        End If
    End Sub

#End Region

#Region "Public Properties and Functions"

    ''' <summary>
    ''' True unless a changed profile was validated and saved.
    ''' </summary>
    Public ReadOnly Property Canceled() As Boolean
        <DebuggerStepThrough()> _
        Get
            Return pbCanceled
        End Get
    End Property

    ''' <summary>
    ''' Reads poProfile, which Cancel and an unchanged save set to Nothing. After a successful save
    ''' it holds the values Save wrote.
    ''' </summary>
    Public ReadOnly Property Profile() As Profile
        <DebuggerStepThrough()> _
        Get
            Return poProfile.Copy()
        End Get
    End Property

#End Region

End Class
