' Stand-in for Microsoft.Office.Interop.Excel, Excel's automation classes, which no registry serves and
' which cannot run here. Only the members that molFile.Export calls; the cells are written into the
' opened workbook file through ClosedXML.
Imports ClosedXML.Excel

Namespace Global.Microsoft.Office.Interop.Excel

    Public Class Application
        Public ReadOnly Workbooks As New Workbooks

        ' Closes what is still open, unsaved, as Excel does when it is ended.
        Public Sub Quit()
            For Each wb In Workbooks.DangMo.ToArray()
                wb.Close()
            Next
        End Sub
    End Class

    Public Class Workbooks
        Friend ReadOnly DangMo As New List(Of Workbook)

        Public Function Open(ByVal Filename As String) As Workbook
            Dim wb As New Workbook(Me, New XLWorkbook(Filename))
            DangMo.Add(wb)
            Return wb
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly Sach As Workbooks
        Private ReadOnly Tep As XLWorkbook

        Friend Sub New(ByVal tSach As Workbooks, ByVal tTep As XLWorkbook)
            Sach = tSach
            Tep = tTep
        End Sub

        ' Index counts from 1, as in Excel.
        Public ReadOnly Property Worksheets(ByVal Index As Object) As Worksheet
            Get
                Return New Worksheet(Tep.Worksheet(CInt(Index)))
            End Get
        End Property

        Public Sub Save()
            Tep.Save()
        End Sub

        Public Sub Close()
            Tep.Dispose()
            Sach.DangMo.Remove(Me)
        End Sub
    End Class

    Public Class Worksheet
        Private ReadOnly Trang As IXLWorksheet

        Friend Sub New(ByVal tTrang As IXLWorksheet)
            Trang = tTrang
        End Sub

        ' Like Excel, text that reads as a number is stored as that number.
        Public WriteOnly Property Cells(ByVal RowIndex As Object, ByVal ColumnIndex As Object) As Object
            Set(ByVal value As Object)
                Dim so As Double
                If TypeOf value Is String AndAlso Double.TryParse(value, so) Then value = so
                Trang.Cell(CInt(RowIndex), CInt(ColumnIndex)).Value = XLCellValue.FromObject(value)
            End Set
        End Property
    End Class
End Namespace
