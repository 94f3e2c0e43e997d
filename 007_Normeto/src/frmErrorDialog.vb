''' <summary>
''' Displays an error's procedure, line, message and stack trace, all passed in through write-only
''' properties before the form is shown. Form_Load reads these fields only once, so values set after
''' loading are not displayed. The form opens at MinimumSize, and the details button expands it to
''' MaximumSize to show the stack trace. The view-log button appears only when LogToFile was set,
''' and it opens the LogUNC path.
''' </summary>
Public Class frmErrorDialog : Inherits [Inherits].Forms.FormBase

    Private psProcedure As String = ""
    Private piErrorLine As Integer
    Private psMessage As String = ""
    Private psStackTrace As String = ""
    Private psHeader As String = ""

    Private pbLogToConsole As Boolean = False
    Private pbLogToDatabase As Boolean = False
    Private pbLogToFile As Boolean = False
    Private psLogUNC As String = ""

#Region "Form Events"

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Initialisieren
        Me.Size = Me.MinimumSize
        Me.Text = My.Application.Info.Title
        Me.lblHeader.Text = String.Format("An error orccured in {0} on line {1}", psProcedure, piErrorLine)
        Me.txtMessage.Text = psMessage

        Dim piLine() As String
        ' Each " at " marker becomes a split point, and every segment is re-prefixed. For example,
        ' "   at A.B()" followed by a newline and "   at C.D()" becomes the segments "  ", "A.B()"
        ' plus newline and spaces, and "C.D()". After trimming, these print as two lines, "    at
        ' A.B()" and "    at C.D()".
        psStackTrace = psStackTrace.Replace(" at ", "|")
        piLine = psStackTrace.Split("|"c)
        'Stack ausgeben
        For Each CodeLine As String In piLine
            ' Skips whitespace-only segments, such as the text before the first marker.
            If CodeLine.Trim.Length > 0 Then
                Me.txtStackTrace.Text &= "    at " & CodeLine.Trim & Environment.NewLine
            End If
        Next

        Me.cmdViewLog.Visible = pbLogToFile

    End Sub
#End Region

#Region "Button Events"

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub cmdDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetails.Click

        'Details anzeigen
        Me.cmdDetails.Enabled = False
        Me.Size = Me.MaximumSize
        Me.txtStackTrace.Visible = True

    End Sub

    Private Sub cmdViewLog_Click(sender As System.Object, e As System.EventArgs) Handles cmdViewLog.Click

        'Abhängig von der gewünschen Log-Destination, Request weiterleiten
        Utility.OpenWithProgram(psLogUNC)

    End Sub

    Private Sub btnSendBugReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSendBugReport.Click

    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' The properties only store values into fields, which Form_Load reads.
    ''' </summary>
    Public WriteOnly Property Procedure() As String
        <System.Diagnostics.DebuggerStepThrough()> _
        Set(ByVal value As String)
            psProcedure = value
        End Set
    End Property

    Public WriteOnly Property ErrorLine() As Integer
        <System.Diagnostics.DebuggerStepThrough()> _
        Set(ByVal value As Integer)
            piErrorLine = value
        End Set
    End Property

    Public WriteOnly Property LogToConsole() As Boolean
        <System.Diagnostics.DebuggerStepThrough()> _
        Set(ByVal value As Boolean)
            Me.pbLogToConsole = value
        End Set
    End Property

    Public WriteOnly Property LogToDatabase() As Boolean
        <System.Diagnostics.DebuggerStepThrough()> _
        Set(ByVal value As Boolean)
            Me.pbLogToDatabase = value
        End Set
    End Property

    Public WriteOnly Property LogToFile() As Boolean
        <System.Diagnostics.DebuggerStepThrough()> _
        Set(ByVal value As Boolean)
            Me.pbLogToFile = value
        End Set
    End Property

    Public WriteOnly Property Message() As String
        <System.Diagnostics.DebuggerStepThrough()> _
        Set(ByVal value As String)
            psMessage = value
        End Set
    End Property

    Public WriteOnly Property StackTrace() As String
        <System.Diagnostics.DebuggerStepThrough()> _
        Set(ByVal value As String)
            psStackTrace = value
        End Set
    End Property

    Public WriteOnly Property LogUNC() As String
        <System.Diagnostics.DebuggerStepThrough()> _
        Set(value As String)
            Me.psLogUNC = value
        End Set
    End Property
#End Region

End Class
