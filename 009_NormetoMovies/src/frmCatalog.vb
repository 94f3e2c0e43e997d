' Shows a dialog for creating a new catalog or editing an existing one. The constructor chosen
' sets the mode: the parameterless one starts a fresh Catalog in Create mode, and the other takes
' an existing catalog in Edit mode. Form_Load fills the type list and, when editing, copies the
' catalog's fields into the controls. cmdOK_Click checks the input, writes the control values back
' into the same catalog object and saves it through a stored procedure. The dialog closes only
' when a positive ID comes back, and Result tells the caller how the dialog ended.
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class frmCatalog

    ''' <summary>
    ''' Form_Load reads this mode to decide whether to copy the catalog's fields into the controls
    ''' and lock the type list.
    ''' </summary>
    Public Enum Actions
        None = 0
        Create
        Edit
    End Enum

    ''' <summary>
    ''' peResult starts as None; cmdOK_Click sets Completed, any error sets Failed, and
    ''' cmdCancel_Click sets Canceled unless Failed is already set.
    ''' </summary>
    Public Enum Results
        None = 0
        Completed
        Succeded
        Canceled
        Failed
    End Enum

    Public Property Action As Actions
        <DebuggerStepThrough()>
        Get
            Return peAction
        End Get
        <DebuggerStepThrough()>
        Set(value As Actions)
            peAction = value
        End Set
    End Property

    ''' <summary>
    ''' The caller reads this after the dialog closes; a save failure leaves Failed even if the user
    ''' later cancels.
    ''' </summary>
    Public ReadOnly Property Result As Results
        <DebuggerStepThrough()>
        Get
            Return peResult
        End Get
    End Property

    ''' <summary>
    ''' cmdOK_Click writes the edited values and the saved ID into this object, so the caller reads
    ''' the result from it.
    ''' </summary>
    Public Property Catalog As Catalog
        Get
            Return poCatalog
        End Get
        Set(value As Catalog)
            poCatalog = value
        End Set
    End Property

    ''' <summary>
    ''' Create mode works on a new, empty Catalog.
    ''' </summary>
    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        poCatalog = New Catalog
        peAction = Actions.Create
    End Sub

    ''' <summary>
    ''' Edit mode works on the given catalog, and Form_Load fills the controls from it.
    ''' </summary>
    Sub New(oCatalog As Catalog)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        poCatalog = oCatalog
        peAction = Actions.Edit
    End Sub

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            goLog.StartProc("frmCatalog.Form_Load()")

            ' Items are added in type order, so a list index equals the type's value minus one.
            ' DrawItem, SelectedIndexChanged and Form_Load all rely on this. Each item holds the
            ' type name as its text and the numeric value ("d" format) as its Value, which
            ' cmdOK_Click reads back.
            lstTypes.Items.Add(New Normeto.Controls.ListItem(CatalogTypes.Movie.ToString, Convert.ToInt32(CatalogTypes.Movie.ToString("d"))))
            lstTypes.Items.Add(New Normeto.Controls.ListItem(CatalogTypes.Series.ToString, Convert.ToInt32(CatalogTypes.Series.ToString("d"))))
            lstTypes.Items.Add(New Normeto.Controls.ListItem(CatalogTypes.Other.ToString, Convert.ToInt32(CatalogTypes.Other.ToString("d"))))
            lstTypes.Items.Add(New Normeto.Controls.ListItem(CatalogTypes.RestrictedMovie.ToString, Convert.ToInt32(CatalogTypes.RestrictedMovie.ToString("d"))))
            lstTypes.Items.Add(New Normeto.Controls.ListItem(CatalogTypes.RestrictedSeries.ToString, Convert.ToInt32(CatalogTypes.RestrictedSeries.ToString("d"))))
            lstTypes.Items.Add(New Normeto.Controls.ListItem(CatalogTypes.RestrictedOther.ToString, Convert.ToInt32(CatalogTypes.RestrictedOther.ToString("d"))))
            Select Case peAction
                Case Actions.Create
                    SetFormTitle("New Catalog", True)
                    lstTypes.SelectedIndex = 0
                Case Actions.Edit
                    SetFormTitle("Edit Catalog", poCatalog.Name)
                    txtName.Text = poCatalog.Name
                    txtURI.Text = poCatalog.URI
                    ' For example, a type with value 2 selects index 1. Setting the index also
                    ' raises SelectedIndexChanged, so the subfolder and password controls match
                    ' the loaded type. The type list is then locked, so the type of an existing
                    ' catalog can't change.
                    lstTypes.SelectedIndex = CInt(poCatalog.Type) - 1
                    lstTypes.Enabled = False
                    chkSubfolders.Checked = poCatalog.ExcludeSubfolders
                    txtPassword.Text = poCatalog.Password
            End Select

            cmdOK.Enabled = (poCatalog.Name.Length > 0)

            txtName.Focus()

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc("", ex)
            ' Errors are logged, and execution stops in the debugger only when gbIsIDE is set.
            If (gbIsIDE) Then
                Stop
            End If
        End Try
    End Sub

    <DebuggerStepThrough()>
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Try
            goLog.StartProc("frmCatalog.cmdOK_Click()")

            ' Both fields are checked before anything is saved, so each blank field is marked
            ' orange in a single pass.
            Dim bOK As Boolean = True

            If (txtName.Text.Trim.Length = 0) Then
                txtName.BackColor = Color.DarkOrange
                bOK = False
            End If

            If (txtURI.Text.Trim.Length = 0) Then
                txtURI.BackColor = Color.DarkOrange
                bOK = False
            End If

            If (bOK) Then
                poCatalog.Name = txtName.Text
                ' The URI always ends with a separator: "C:\Movies" becomes "C:\Movies\", and
                ' "C:\Movies\" stays unchanged.
                poCatalog.URI = txtURI.Text & If(txtURI.Text.EndsWith(IO.Path.DirectorySeparatorChar), "", IO.Path.DirectorySeparatorChar)
                poCatalog.Type = CType(CType(lstTypes.SelectedItem, Normeto.Controls.ListItem).Value, CatalogTypes)
                poCatalog.ExcludeSubfolders = chkSubfolders.Checked
                poCatalog.Password = txtPassword.Text
                ' SaveCatalog returns 0 on failure, and then the form stays open.
                poCatalog.ID = SaveCatalog()

                If (poCatalog.ID > 0) Then
                    peResult = Results.Completed
                    Close()
                End If
            End If

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc("", ex)
            If (gbIsIDE) Then
                Stop
            End If
            ' The ID is reset to 0 so the caller can't mistake a failed save for a saved catalog.
            peResult = Results.Failed
            poCatalog.ID = 0
        End Try
    End Sub

    <DebuggerStepThrough()>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' Failed is kept so the caller can tell a failed save from a plain cancel.
        If (peResult <> Results.Failed) Then
            peResult = Results.Canceled
        End If

        Close()
    End Sub

    <DebuggerStepThrough()>
    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        ' This checks the untrimmed length, so a name of only spaces enables OK, but cmdOK_Click
        ' then rejects it.
        cmdOK.Enabled = (txtName.Text.Length > 0)
    End Sub

    <DebuggerStepThrough()>
    Private Function SaveCatalog() As Integer
        Try
            ' The parameter collection belongs to the shared goDatabase object, so it is cleared
            ' first; otherwise leftover parameters from other calls would be sent too.
            With goDatabase.Parameters
                .Clear()
                .Add("@CatalogID", poCatalog.ID)
                .Add("@Label", poCatalog.Name)
                .Add("@URI", poCatalog.URI)
                .Add("@Type", CType(poCatalog.Type, CatalogTypes))
                .Add("@ExcludeSubfolders", poCatalog.ExcludeSubfolders)
                ' A password is sent only for types with values above Other, which are the
                ' restricted types in the list order; any other type gets DBNull.
                .Add("@Password", If(poCatalog.Type > CatalogTypes.Other, poCatalog.Password, DBNull.Value))
            End With

            ' The procedure's integer result becomes the catalog ID, and cmdOK_Click treats any
            ' value not above zero as a failure.
            Return goDatabase.GetInt("spSaveCatalog", 0)
        Catch ex As Exception
            goLog.StartStopProc("frmCatalog.SaveCatalog()", "", ex)
            If (gbIsIDE) Then
                Stop
            End If
            peResult = Results.Failed
            Return 0
        End Try
    End Function

    <DebuggerStepThrough()>
    Private Sub cmdBrowse_Click(sender As Object, e As EventArgs) Handles cmdBrowse.Click
        Dim sFolder As String = New Utility().SelectFolderDialog("CatalogURIMRU", "Catalog", "")

        ' An empty result means no folder was chosen, so the current URI is kept.
        If (sFolder.Length > 0) Then
            txtURI.Text = sFolder
        End If
    End Sub

    <DebuggerStepThrough()>
    Private Sub lstTypes_DrawItem(sender As Object, e As DrawItemEventArgs) Handles lstTypes.DrawItem
        ' Index is -1 when there is no item to draw, and nothing is painted then.
        If e.Index >= 0 Then
            Dim sText As String = lstTypes.Items(e.Index).ToString
            Dim objForeColor = e.ForeColor

            ' The icon is a square 2 pixels shorter than the row, at the row's top-left corner.
            ' The text starts at x = height + 5, so a 24-pixel row gets a 22x22 icon and text at x
            ' = 29.
            Dim imgRectangle As Rectangle = New Rectangle(e.Bounds.Location, New Size(e.Bounds.Height - 2, e.Bounds.Height - 2))

            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit

            ' Only the focused item in the dropdown gets the highlight and focus rectangle; every
            ' other case, including the edit portion, is filled with the list's back colour.
            If e.State.HasFlag(DrawItemState.Focus) AndAlso Not e.State.HasFlag(DrawItemState.ComboBoxEdit) Then
                e.DrawBackground()
                e.DrawFocusRectangle()
            Else
                Using sb As New SolidBrush(lstTypes.BackColor)
                    e.Graphics.FillRectangle(sb, e.Bounds)
                End Using
            End If

            Using sb As New SolidBrush(lstTypes.ForeColor)
                e.Graphics.DrawString(sText, e.Font, sb, e.Bounds.Height + 5, e.Bounds.Y, StringFormat.GenericTypographic)
            End Using

            ' Adding one to the index turns it back into the type value, which selects the icon.
            Select Case e.Index + 1
                Case CInt(CatalogTypes.Movie)
                    e.Graphics.DrawImage(My.Resources.Catalog_Blue_24x24, imgRectangle)
                Case CInt(CatalogTypes.Series)
                    e.Graphics.DrawImage(My.Resources.Catalog_Green_24x24, imgRectangle)
                Case CInt(CatalogTypes.Other)
                    e.Graphics.DrawImage(My.Resources.Catalog_Yellow_24x24, imgRectangle)
                Case CInt(CatalogTypes.RestrictedMovie)
                    e.Graphics.DrawImage(My.Resources.Catalog_Blue_Restricted_24x24, imgRectangle)
                Case CInt(CatalogTypes.RestrictedSeries)
                    e.Graphics.DrawImage(My.Resources.Catalog_Green_Restricted_24x24, imgRectangle)
                Case CInt(CatalogTypes.RestrictedOther)
                    e.Graphics.DrawImage(My.Resources.Catalog_Yellow_Restricted_24x24, imgRectangle)
            End Select
        End If

    End Sub

    Private Sub lstTypes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstTypes.SelectedIndexChanged
        ' The subfolder option is shown only for the two series types.
        Select Case lstTypes.SelectedIndex
            Case CInt(CatalogTypes.Series) - 1, CInt(CatalogTypes.RestrictedSeries) - 1
                chkSubfolders.Visible = True
            Case Else
                chkSubfolders.Visible = False
        End Select

        ' The password field is shown only for the restricted types.
        Select Case lstTypes.SelectedIndex
            Case CInt(CatalogTypes.Movie) - 1, CInt(CatalogTypes.Series) - 1, CInt(CatalogTypes.Other) - 1
                lblPassword.Visible = False
                txtPassword.Visible = False
            Case CInt(CatalogTypes.RestrictedMovie) - 1, CInt(CatalogTypes.RestrictedSeries) - 1, CInt(CatalogTypes.RestrictedOther) - 1
                lblPassword.Visible = True
                txtPassword.Visible = True
        End Select

    End Sub

    Private poCatalog As Catalog
    ''' <summary>
    ''' Both constructors overwrite this default.
    ''' </summary>
    Private peAction As Actions = Actions.Create
    Private peResult As Results = Results.None

End Class
