' Stand-in for Microsoft Excel's interop library (Microsoft.Office.Interop.Excel), which needs Excel
' and COM and can't be had here. It holds only what formview.ThreadProc calls: a workbook of one
' sheet whose Paste takes the clipboard's text (tab between cells, a new line between rows) and whose
' SaveAs writes those rows to the file, tab-separated. Like Excel, a sheet refuses a name that is empty,
' over 31 characters long or holds one of : \ / ? * [ ].
Imports System
Imports System.Collections.Generic
Imports System.IO
Imports System.Windows.Forms

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlFileFormat
        xlWorkbookNormal = -4143
    End Enum

    Public Enum XlSaveAsAccessMode
        xlExclusive = 3
    End Enum

    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks

        Public Sub Quit()
        End Sub
    End Class

    Public Class Workbooks
        Public Function Add(Optional ByVal Template As Object = Nothing) As Workbook
            Return New Workbook
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Worksheets As New Sheets

        Public Sub SaveAs(ByVal Filename As Object, Optional ByVal FileFormat As Object = Nothing,
                          Optional ByVal AccessMode As XlSaveAsAccessMode = XlSaveAsAccessMode.xlExclusive)
            Dim lines As New List(Of String)
            For Each row As String() In Worksheets.Item(1).Rows
                lines.Add(String.Join(vbTab, row))
            Next
            File.WriteAllLines(CStr(Filename), lines)
        End Sub

        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly sheet As New Worksheet With {.Name = "Sheet1"}

        Public Function Item(ByVal Index As Object) As Worksheet
            Return sheet
        End Function
    End Class

    Public Class Worksheet
        Private sheetName As String

        Public Property Name As String
            Get
                Return sheetName
            End Get
            Set(ByVal value As String)
                If value = "" OrElse value.Length > 31 OrElse value.IndexOfAny(":\/?*[]".ToCharArray()) >= 0 Then
                    Throw New System.Runtime.InteropServices.COMException("The sheet name is not valid: " & value)
                End If
                sheetName = value
            End Set
        End Property
        Public ReadOnly Property Rows As New List(Of String())
        Public ReadOnly Property Columns As New Range

        Public Sub Paste()
            Rows.Clear()
            For Each line As String In Clipboard.GetText().Split({vbCrLf, vbLf}, StringSplitOptions.None)
                If line <> "" Then Rows.Add(line.Split(ControlChars.Tab))
            Next
        End Sub

        Public Function Range(ByVal Cell1 As Object) As Range
            Return New Range
        End Function
    End Class

    Public Class Range
        Public Sub [Select]()
        End Sub

        Public Sub AutoFit()
        End Sub
    End Class

End Namespace
