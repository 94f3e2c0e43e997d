' An about dialog that shows application details passed in by the caller, lists the loaded
' assemblies with their versions, and offers links to an update check and a privacy dialog. The
' caller fills an Application object and passes it to the second constructor. Form_Load then
' copies its values into labels and list view rows.
Imports System.Reflection
Imports System.Collections.ObjectModel

Public Class frmAbout
  Inherits [Inherits].Forms.FormBase

  ''' <summary>
  ''' Set only by the constructor that takes an Application. Form_Load reads Icon and Assemblies
  ''' from it, so both must be set before the form is shown.
  ''' </summary>
  Private poApplication As Application

  Public Class Application

    Property Icon As Icon
    Property Name As String = ""
    Property Description As String = ""
    Property Version As String = ""
    Property Copyright As String = ""
    Property User As String = ""
    Property License As String = ""
    Property DotNETVersion As String = ""
    Property Assemblies As ReadOnlyCollection(Of Assembly)

  End Class

  Public Sub New()

    ' This call is required by the designer.
    InitializeComponent()

    Me.pbFadeMode = False

  End Sub

  Public Sub New(oApplication As Application)

    ' This call is required by the designer.
    InitializeComponent()

    poApplication = oApplication

    Me.pbFadeMode = False

  End Sub

  Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    Try

      goLog.StartProc("frmAbout.Form_Load()")

      ' The three widths follow the list's width; a 300-pixel list gets 125, 100 and 50 pixels.
      lvAssemblies.Columns.Add("", lvAssemblies.Width \ 3 + 25)
      lvAssemblies.Columns.Add("", lvAssemblies.Width \ 3)
      lvAssemblies.Columns.Add("", lvAssemblies.Width \ 3 - 50)

      imgIcon.Image = poApplication.Icon.ToBitmap
      lblProductName.Text = poApplication.Name
      lblDescription.Text = poApplication.Description
      lblVersion.Text = "v" & poApplication.Version
      lblCopyright.Text = poApplication.Copyright
      lblUser.Text = poApplication.User
      lblLicense.Text = poApplication.License

      lblCopyright.Left = ClientRectangle.Width - lblCopyright.Width

      For Each oAssembly In poApplication.Assemblies

        ' An assembly's full name reads "Name, Version=a.b.c.d, Culture=…", so item 0 is the name
        ' and item 1 holds the version.
        Dim aAssembly = oAssembly.ToString.Split(","c)
        If Not aAssembly(0).Contains("VisualBasic") AndAlso Not aAssembly(0).Contains("EnterpriseServices") AndAlso Not aAssembly(0).Contains("Remoting") Then

          With lvAssemblies.Items.Add(aAssembly(0))

            If aAssembly(0).StartsWith("Normeto") Then
              Dim aVer = aAssembly(1).Split("="c)(1).Split("."c)
              .SubItems.Add($"v{Convert.ToInt32(aVer(0)).ToString("00")}.{Convert.ToInt32(aVer(1)).ToString("00")}.{Convert.ToInt32(aVer(2)).ToString("00")}.{Convert.ToInt32(aVer(3)).ToString}")
            Else
              .SubItems.Add(" v" & aAssembly(1).Split("="c)(1))
            End If
            ' Shows the hash code of the Assembly object, padded to at least eight digits.
            .SubItems.Add(oAssembly.GetHashCode.ToString("00000000"))

          End With

        End If

      Next

      goLog.StopProc("", Nothing, Debugging.ErrorState.Notification, True)

    Catch ex As Exception
      goLog.StopProc("", ex, Debugging.ErrorState.Notification, True)
      If gbIsIDE Then Debugger.Break()
    End Try

  End Sub

  Private Sub lnkUpdates_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkUpdates.LinkClicked
    Try

      goLog.StartProc("frmAbout.lnkUpdates_LinkClicked()")

      Dim oUpdate As New Update(True)
      oUpdate.CheckForUpdate(Normeto.Update.Context.frmUpdate, gbIsDeveloper, False, True)

      goLog.StopProc("", Nothing, Debugging.ErrorState.Notification, True)

    Catch ex As Exception
      goLog.StopProc("", ex, Debugging.ErrorState.Notification, True)
      If gbIsIDE Then Debugger.Break()
    End Try

  End Sub

  Private Sub lnkPrivacy_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkPrivacy.LinkClicked

    ' Using disposes the privacy dialog once its modal display closes.
    Using frmPrivacy As New frmPrivacy()
      frmPrivacy.ShowDialog()
    End Using

  End Sub

End Class
