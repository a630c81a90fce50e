''' <summary>
''' Shared settings: two constant paths, a day count and a search flag.
''' </summary>
Public Class GlobalVariable
    Public Const excelpath As String = ""
    Public Const csvpath As String = ""
    Public Shared leftdays = 0
    Public Shared enableSearch
End Class
