' A create-or-edit dialog for a catalog's name and book colour. The caller sets Action and may
' pass the current name and colour index through a constructor, then shows the form. Form_Load
' fills the list with four colours and pre-fills the controls according to Action. OK copies the
' entered name and the selected index back into the fields, which the caller reads through
' CatalogName and CatalogBookID once DialogResult is OK. lstBooks_DrawItem paints each list entry
' as a book icon followed by its colour name.
Imports Normeto.Inherits

Public Class frmCatalog
    Inherits Normeto.Inherits.Forms.FormBase
    Public Enum Actions
        None
        Create
        Edit
    End Enum

#Region "FIELDS"
    ''' <summary>
    ''' Form_Load reads this value, so the caller must set Action before the form loads; a new form
    ''' behaves as Create.
    ''' </summary>
    Private peAction As Actions = Actions.Create
    ''' <summary>
    ''' Holds the list index of the colour, from 0 to 3 in the order Form_Load adds them. OK
    ''' overwrites it with the selected index.
    ''' </summary>
    Private piCatalogBookID As Integer = 0
    ''' <summary>
    ''' Set by a constructor and then replaced with the text box contents when OK is accepted.
    ''' </summary>
    Private psCatalogName As String = ""
#End Region

#Region "PROPERTIES"
    Public Property Action() As Actions
        <DebuggerStepThrough()> Get
            Return peAction
        End Get
        <DebuggerStepThrough()> Set(ByVal Value As Actions)
            peAction = Value
        End Set
    End Property

    Public ReadOnly Property CatalogBookID() As Integer
        <DebuggerStepThrough()> Get
            Return piCatalogBookID
        End Get
    End Property

    Public ReadOnly Property CatalogName() As String
        <DebuggerStepThrough()> Get
            Return psCatalogName
        End Get
    End Property
#End Region

#Region "CONSTRUCTORS/DESTRUCTORS"

    ''' -------------------------------------------------------------------------
    ''' <summary>
    ''' Class constructor.
    ''' </summary>
    ''' -------------------------------------------------------------------------
    Public Sub New()
        MyBase.New()

        'The InitializeComponent() call is required for Windows Form designer support.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub

    Public Sub New(ByVal sCatalogName As String)
        MyBase.New()
        InitializeComponent()
        Me.psCatalogName = sCatalogName
    End Sub

    ''' <summary>
    ''' Used for Edit. iBookID becomes the list index selected on load, so it must lie between 0 and
    ''' 3.
    ''' </summary>
    Public Sub New(ByVal sCatalogName As String, ByVal iBookID As Integer)
        MyBase.New()
        InitializeComponent()
        Me.psCatalogName = sCatalogName
        Me.piCatalogBookID = iBookID
    End Sub

#End Region 'CONSTRUCTORS/DESTRUCTORS

#Region "WINDOWS EVENT HANDLERS"

    ''' -------------------------------------------------------------------------
    ''' <summary>
    ''' Loads the form.
    ''' </summary>
    ''' 
    ''' <param name="sender">The sending object.</param>
    ''' <param name="e">The arguments.</param>
    ''' -------------------------------------------------------------------------
    <DebuggerStepThrough()> Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            goLog.StartProc("frmCatalog.Form_Load()")
            ' The values 0 to 3 match the list positions that lstBooks_DrawItem uses to pick each
            ' book icon.
            lstBooks.Items.Add(New Controls.ListItem("Blue", 0))
            lstBooks.Items.Add(New Controls.ListItem("Green", 1))
            lstBooks.Items.Add(New Controls.ListItem("Yellow", 2))
            lstBooks.Items.Add(New Controls.ListItem("Red", 3))

            ' Under None, the title is not set and nothing is selected.
            Select Case peAction
                Case Actions.Create
                    SetFormTitle("New Catalog", True)
                    Me.lstBooks.SelectedIndex = 0
                Case Actions.Edit
                    SetFormTitle("Edit Catalog", Me.psCatalogName)
                    Me.txtName.Text = psCatalogName
                    ' An index outside 0 to 3 makes this assignment throw, so control goes to the
                    ' catch below.
                    Me.lstBooks.SelectedIndex = piCatalogBookID
            End Select

            ' Disable the OK button if the catalog name is not filled out
            Me.cmdOK.Enabled = (psCatalogName.Length > 0)

            goLog.StopProc("", Nothing, Normeto.Debugging.ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, Normeto.Debugging.ErrorState.None, True)
            If gbIsIDE Then
                Diagnostics.Debugger.Break()
            End If

            ' After a failed load, every input and OK are disabled, which leaves Cancel as the
            ' only way out.
            Me.txtName.Enabled = False
            Me.lstBooks.Enabled = False
            Me.cmdOK.Enabled = False
        End Try
    End Sub

    ''' -------------------------------------------------------------------------
    ''' <summary>
    ''' Occurs when the OK button is pressed.
    ''' </summary>
    ''' 
    ''' <param name="sender">The sending object.</param>
    ''' <param name="e">The arguments.</param>
    ''' -------------------------------------------------------------------------
    <DebuggerStepThrough()> Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            goLog.StartProc("frmCatalog.cmdOK_Click()")
            ' Make sure the name is filled out
            If txtName.Text.Length > 0 Then
                psCatalogName = txtName.Text
                piCatalogBookID = lstBooks.SelectedIndex
                ' Setting DialogResult before Close lets the caller tell an accepted dialog from a
                ' cancelled one.
                DialogResult = System.Windows.Forms.DialogResult.OK
                Close()
            Else
                ' When the name is empty, the form stays open and the fields keep their previous
                ' values.
                txtName.Focus()
            End If
            goLog.StopProc("", Nothing, Normeto.Debugging.ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, Normeto.Debugging.ErrorState.None, True)
            If gbIsIDE Then
                Diagnostics.Debugger.Break()
            End If
        End Try
    End Sub

    ''' -------------------------------------------------------------------------
    ''' <summary>
    ''' Closes the form.
    ''' </summary>
    ''' 
    ''' <param name="sender">The sending object.</param>
    ''' <param name="e">The arguments.</param>
    ''' -------------------------------------------------------------------------
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' CatalogName and CatalogBookID still hold their constructor values after a cancel.
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' -------------------------------------------------------------------------
    ''' <summary>
    ''' Occurs when the catalog name is changed.
    ''' </summary>
    ''' 
    ''' <param name="sender">The sending object.</param>
    ''' <param name="e">The arguments.</param>
    ''' -------------------------------------------------------------------------
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' Enable the OK button if the name is filled out
        If txtName.Text.Length > 0 Then
            ' OK is only ever enabled here, never disabled, so cmdOK_Click performs the final
            ' emptiness check.
            cmdOK.Enabled = True
        End If
    End Sub

    Private Sub lstBooks_DrawItem(sender As Object, e As DrawItemEventArgs) Handles lstBooks.DrawItem
        ' A negative index means there is no item to draw, for example when the list is empty.
        If e.Index < 0 Then
            Exit Sub
        End If

        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit

        ' The highlight and focus rectangle appear only on the focused item, and not when drawing
        ' the combo box edit area. Every other item gets a plain fill in the list's own back
        ' colour.
        If e.State.HasFlag(DrawItemState.Focus) AndAlso Not e.State.HasFlag(DrawItemState.ComboBoxEdit) Then
            e.DrawBackground()
            e.DrawFocusRectangle()
        Else
            Using brushBack As Brush = New SolidBrush(lstBooks.BackColor)
                e.Graphics.FillRectangle(brushBack, e.Bounds)
            End Using
        End If

        ' The icon is a square two pixels shorter than the row, placed at the row's top-left
        ' corner. For a 26-pixel row it is 24 by 24. An index above 3 draws no icon.
        Select Case e.Index
            Case 0 ' Blue
                e.Graphics.DrawImage(My.Resources.book_blue_24x24, New Rectangle(e.Bounds.Location, New Size(e.Bounds.Height - 2, e.Bounds.Height - 2)))
            Case 1 ' Green
                e.Graphics.DrawImage(My.Resources.book_green_24x24, New Rectangle(e.Bounds.Location, New Size(e.Bounds.Height - 2, e.Bounds.Height - 2)))
            Case 2 ' Yellow
                e.Graphics.DrawImage(My.Resources.book_yellow_24x24, New Rectangle(e.Bounds.Location, New Size(e.Bounds.Height - 2, e.Bounds.Height - 2)))
            Case 3 ' Red
                e.Graphics.DrawImage(My.Resources.book_red_24x24, New Rectangle(e.Bounds.Location, New Size(e.Bounds.Height - 2, e.Bounds.Height - 2)))
        End Select

        Using brushFore As Brush = New SolidBrush(lstBooks.ForeColor)
            ' The text is drawn at an x of row height plus 5 measured from the control edge, which
            ' is 31 for a 26-pixel row, so it sits just right of the icon.
            e.Graphics.DrawString(lstBooks.Items(e.Index).ToString, e.Font, brushFore, e.Bounds.Height + 5, e.Bounds.Y, StringFormat.GenericTypographic)
        End Using
    End Sub
#End Region 'WINDOWS EVENT HANDLERS

End Class
