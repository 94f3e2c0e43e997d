''' <summary>
''' A dialog that lets the user edit a list of URLs as one-per-line text, held in poURL as
''' name/value pairs. The constructors seed poURL from newline-separated text, a string list or
''' existing pairs, with new names given an empty value. Form_Load writes the names into the text
''' box. Download reconciles poURL with the edited lines and closes with OK, while Cancel empties
''' poURL. The caller reads the result through URL after the dialog closes. Preview swaps the text
''' for ParseURL output and keeps the original in psText until Back restores it.
''' </summary>
Public Class frmAddURL : Inherits [Inherits].Forms.FormBase

#Region "Initialization"
    Private poURL As New Generics.NameValueList
    Private psText As String ' Used for preview mode
    Sub New()
        Call InitializeComponent()
    End Sub

    Sub New(sURLs As String)
        Call InitializeComponent()
        Dim lURLs As New List(Of String) ' Could have used the SplitOnNewLine extension, but this keeps it in here.
        ' Lines may end in CRLF or a bare LF, and blank lines are dropped.
        lURLs.AddRange(sURLs.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries))
        For Each sURL In lURLs
            Me.poURL.Add(sURL, "")
        Next
    End Sub

    Sub New(oURLs As List(Of String))
        Call InitializeComponent()
        For Each sURL In oURLs
            Me.poURL.Add(sURL, "")
        Next
    End Sub

    Sub New(oURLs As List(Of Generics.NameValuePair))
        Call InitializeComponent()
        For Each oURL In oURLs
            Me.poURL.Add(oURL)
        Next
    End Sub
#End Region
#Region "Properties"
    Property URL As Generics.NameValueList
        Get
            Return Me.poURL
        End Get
        Set(value As Generics.NameValueList)
            Me.poURL = value
        End Set
    End Property
#End Region
#Region "Event Delegates"
    <System.Diagnostics.DebuggerStepThrough> _
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try : goLog.StartProc("frmAddURL.Form_Load()")
            If Me.poURL.Count > 0 Then
                For Each oURL In Me.poURL.Items
                    Me.txtAddURL.Text &= oURL.Name & vbNewLine
                Next
            End If

            ' Setting DialogResult here makes either button end ShowDialog with OK or Cancel,
            ' which the caller can test before reading URL.
            Me.cmdDownload.DialogResult = DialogResult.OK
            Me.cmdCancel.DialogResult = DialogResult.Cancel

            goLog.StopProc() : Exit Sub
        Catch ex As Exception
            goLog.StopProc(oError:=ex) : If gbIsIDE Then Stop
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough> _
    Private Sub cmdDownload_Click(sender As Object, e As EventArgs) Handles cmdDownload.Click
        Dim lURLs As List(Of String) , i As Integer
        Try : goLog.StartProc("frmAddURL.cmdDownload_Click()")
            lURLs = New List(Of String)
            lURLs.AddRange(Me.txtAddURL.Text.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries))
            If Me.poURL.Count > 0 Then ' Remove from url list
                ' The loop walks backward so each Remove(i) does not shift the indices still to be
                ' visited. For example, with a, b and c and text holding a and c, index 2 stays
                ' and index 1 (b) is removed before index 0 is checked.
                For i = Me.poURL.Count - 1 To 0 Step -1
                    If Not lURLs.Contains(Me.poURL.Items.Item(i).Name) Then Me.poURL.Remove(i)
                Next
            End If
            ' Lines already in poURL keep their existing pair and value, so only new lines are
            ' appended with an empty value.
            For Each sURL In lURLs
                If Not Me.poURL.ContainsName(sURL) Then Me.poURL.Add(sURL, "")
            Next

            Me.Close() : goLog.StopProc() : Exit Sub
        Catch ex As Exception
            goLog.StopProc(oError:=ex) : If gbIsIDE Then Stop
        End Try
    End Sub

    Private Sub cmdPreview_Click(sender As Object, e As EventArgs) Handles cmdPreview.Click
        Dim lOldIDs As List(Of String)
        Try : goLog.StartProc("frmAddURL.cmdPreview_Click()")
            ' The button caption doubles as the mode flag, so renaming "Preview" or "Back"
            ' elsewhere would stop this toggle from matching.
            Select Case Me.cmdPreview.Text
                Case "Preview"
                    ' The raw text is saved before it is overwritten, because Back restores psText
                    ' verbatim. If Download is pressed while previewing, the parsed lines are what
                    ' get reconciled.
                    Me.psText = Me.txtAddURL.Text
                    lOldIDs = New List(Of String)
                    lOldIDs.AddRange(Me.txtAddURL.Text.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries))
                    Me.txtAddURL.Text = ""
                    For Each sURL In lOldIDs
                        Me.txtAddURL.Text &= ParseURL(sURL) & vbNewLine
                    Next
                    Me.cmdPreview.Text = "Back"
                Case "Back"
                    Me.txtAddURL.Text = Me.psText
                    Me.cmdPreview.Text = "Preview"
            End Select
            goLog.StopProc() : Exit Sub
        Catch ex As Exception
            goLog.StopProc(oError:=ex) : If gbIsIDE Then Stop
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough> _
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Try : goLog.StartProc("frmAddURL.cmdCancel_Click()")
            ' Clearing before Close means a cancelled dialog hands the caller an empty URL list
            ' rather than the seeded one.
            Me.poURL.Clear() : Me.Close() : goLog.StopProc() : Exit Sub
        Catch ex As Exception
            goLog.StopProc(oError:=ex) : If gbIsIDE Then Stop
        End Try
    End Sub

    Private Sub frmAddURL_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' Alt+Z toggles preview exactly like the button. The handler ignores its sender and e, so
        ' passing Nothing is harmless.
        If e.Alt AndAlso e.KeyCode = Keys.Z Then
            Call cmdPreview_Click(Nothing, Nothing)
        End If
    End Sub
#End Region
End Class
