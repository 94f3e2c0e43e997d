' Holds one download-history record and turns it into two forms. Join flattens it into a delimited
' line of date, ID, URL and title. ToLVI builds a list-view row with date, ID and title, without
' the URL.
Imports System.Net.Mail
Imports Normeto.Inherits

Public Class History
#Region "Properties"

    Public Property Title As String = ""
    Public Property VideoID As String = ""
    Public Property URL As String = ""
    Public Property Created As DateTime

    Public ReadOnly Property Join(Optional ByVal sSeperator As String = "|") As String
        Get
            Return String.Format("{0}{1}{2}{3}{4}{5}{6}", Created.ToString("MM/dd/yyyy"), sSeperator, VideoID, sSeperator, URL, sSeperator, Title)
        End Get
    End Property

    Public ReadOnly Property ToLVI As ListViewItem
        Get
            Dim lvi As New ListViewItem(Created.ToString("MM/dd/yyyy"))
            lvi.SubItems.Add(VideoID)
            lvi.SubItems.Add(Title)
            lvi.Tag = VideoID
            Return lvi
        End Get
    End Property

#End Region
End Class
