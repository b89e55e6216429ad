''' <summary>
''' Shares folder paths, presentstation and the allok flag across all code.
''' </summary>
Module Module1
    Public mapspath As String = ""
    Public setuppath As String = ""
    Public stationspath As String = ""
    Public presentstation As String
    Public programpath As String
    Public allok As Boolean
End Module
