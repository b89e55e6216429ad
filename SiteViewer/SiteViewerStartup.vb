''' <summary>
''' Declares an empty startup class with no members.
''' </summary>
Public Class SiteViewerStartup

End Class
