' Opens an Access database chosen by the user and reads its unit setting, column names and story
' data into shared globals and the main form. It also looks up column section sizes and writes one
' story's results into a copy of an Excel template. OpenFileMDB sets SYS_MDBFile, then reads units
' before stories, because story heights are scaled by SYS_Lf. Each reader opens its own Jet OLE DB
' connection on SYS_MDBFile, fills a DataSet and closes the connection in Finally. Export treats
' DataMatrix slot 0 of a story as the summary and slots 1 to G_CaseNum as the load cases.
Imports System.Data.OleDb
Imports System.Math
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Module molFile
    Public Sub OpenFileMDB()
        With frmMain.OpenFileDialog1
            Dim str As String
            ' FileName is cleared first, so a cancelled dialog leaves an empty path, File.Exists
            ' returns False and nothing is loaded.
            .FileName = ""
            .Filter = "Database file (*.mdb)|*.mdb"
            .ShowDialog()
            str = .FileName
            If (System.IO.File.Exists(str) = True) Then
                SYS_MDBFile = str
                ' Order matters: the unit factors must be set before Liet_Ke_Ten_Tang multiplies
                ' story heights by SYS_Lf.
                Lay_He_So_Doi_Don_Vi()
                Liet_Ke_Ten_Cot()
                Liet_Ke_Ten_Tang()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Lists the first field of each Column Connectivity Data row in lstSColumn. Both list boxes
    ''' are cleared first, so opening another file replaces the entries instead of appending to
    ''' them.
    ''' </summary>
    Public Sub Liet_Ke_Ten_Cot()
        Dim Db_Conn As New OleDbConnection
        Dim DB_Adapter As New OleDbDataAdapter
        Dim DB_DataSet As New DataSet
        Dim nRow As Integer

        'Connect Database
        Db_Conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;data source= " & SYS_MDBFile
        Db_Conn.Open()

        Try
            '1. Lay thong tin
            DB_Adapter = New OleDbDataAdapter("Select * from [Column Connectivity Data]", Db_Conn)
            DB_Adapter.Fill(DB_DataSet, "Column Connectivity Data")
            With frmMain
                .lstDColumn.Items.Clear()
                .lstSColumn.Items.Clear()
                For nRow = 1 To DB_DataSet.Tables("Column Connectivity Data").Rows.Count Step 1
                    ' The loop counter starts at 1, so nRow - 1 gives the 0-based row index.
                    .lstSColumn.Items.Add(DB_DataSet.Tables("Column Connectivity Data").Rows(nRow - 1)(0))
                Next
            End With
        Finally
            Db_Conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Sets Story_Num to the Story Data row count minus one and stores each story name and scaled
    ''' height in DataMatrix slot 0.
    ''' </summary>
    Public Sub Liet_Ke_Ten_Tang()
        Dim Db_Conn As New OleDbConnection
        Dim DB_Adapter As New OleDbDataAdapter
        Dim DB_DataSet As New DataSet
        Dim nRow

        'Connect Database
        Db_Conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;data source= " & SYS_MDBFile
        Db_Conn.Open()

        Try
            '2. Lay thong tin
            DB_Adapter = New OleDbDataAdapter("Select * from [Story Data]", Db_Conn)
            DB_Adapter.Fill(DB_DataSet, "Story Data")
            Story_Num = DB_DataSet.Tables("Story Data").Rows.Count - 1
            For nRow = 1 To Story_Num Step 1
                ' Table order is reversed: with 4 rows Story_Num is 3, and rows 0, 1, 2 go to
                ' story indices 3, 2, 1. Story index 0 is not written here.
                DataMatrix(Story_Num + 1 - nRow, 0).D_StoryName = DB_DataSet.Tables("Story Data").Rows(nRow - 1)(0)
                ' The height in the second field is converted by SYS_Lf, so 300 under KN-cm
                ' becomes 3.
                DataMatrix(Story_Num + 1 - nRow, 0).A_TD.F_H = DB_DataSet.Tables("Story Data").Rows(nRow - 1)(1) * SYS_Lf
            Next
        Finally
            Db_Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Takes the unit string from the third field of the first Control Parameters row and sets the
    ''' force factor SYS_Nf and the length factor SYS_Lf, with the moment factor SYS_Mf equal to
    ''' their product. A string not listed leaves the previous factors unchanged.
    ''' </summary>
    Public Sub Lay_He_So_Doi_Don_Vi()
        'Bien
        Dim Db_Conn As New OleDbConnection
        Dim DB_Adapter As New OleDbDataAdapter
        Dim DB_DataSet As New DataSet

        'Connect Database
        Db_Conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;data source= " & SYS_MDBFile
        Db_Conn.Open()

        Try
            DB_Adapter = New OleDbDataAdapter("Select * from [Control Parameters]", Db_Conn)
            DB_Adapter.Fill(DB_DataSet, "Control Parameters")

            ' Example: "Ton-cm" gives SYS_Nf = 10, SYS_Lf = 0.01 and SYS_Mf = 0.1.
            Select Case DB_DataSet.Tables("Control Parameters").Rows(0)(2)
                Case "KN-m"
                    SYS_Nf = 1 : SYS_Lf = 1 : SYS_Mf = SYS_Nf * SYS_Lf
                Case "KN-cm"
                    SYS_Nf = 1 : SYS_Lf = 0.01 : SYS_Mf = SYS_Nf * SYS_Lf
                Case "KN-mm"
                    SYS_Nf = 1 : SYS_Lf = 0.001 : SYS_Mf = SYS_Nf * SYS_Lf
                Case "N-m"
                    SYS_Nf = 0.001 : SYS_Lf = 1 : SYS_Mf = SYS_Nf * SYS_Lf
                Case "N-cm"
                    SYS_Nf = 0.001 : SYS_Lf = 0.01 : SYS_Mf = SYS_Nf * SYS_Lf
                Case "N-mm"
                    SYS_Nf = 0.001 : SYS_Lf = 0.001 : SYS_Mf = SYS_Nf * SYS_Lf
                Case "Ton-m"
                    SYS_Nf = 10 : SYS_Lf = 1 : SYS_Mf = SYS_Nf * SYS_Lf
                Case "Ton-cm"
                    SYS_Nf = 10 : SYS_Lf = 0.01 : SYS_Mf = SYS_Nf * SYS_Lf
                Case "Ton-mm"
                    SYS_Nf = 10 : SYS_Lf = 0.001 : SYS_Mf = SYS_Nf * SYS_Lf
                Case "Kgf-m"
                    SYS_Nf = 0.01 : SYS_Lf = 1 : SYS_Mf = SYS_Nf * SYS_Lf
                Case "Kgf-cm"
                    SYS_Nf = 0.01 : SYS_Lf = 0.01 : SYS_Mf = SYS_Nf * SYS_Lf
                Case "Kgf-mm"
                    SYS_Nf = 0.01 : SYS_Lf = 0.001 : SYS_Mf = SYS_Nf * SYS_Lf
            End Select
        Finally
            Db_Conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Takes the section name in field 5 of the Frame Section Assignments row for this story and
    ''' line, then finds that name in Frame Section Properties. It returns fields 6 and 7 of that
    ''' row, scaled by SYS_Lf, as A_Cx and B_Cy, and leaves the other fields at their defaults.
    ''' </summary>
    Public Function Lay_Tiet_Dien_Cot(ByVal tStoryName As String, ByVal tColumnName As String) As Tiet_Dien_Info
        'Bien
        Dim Db_Conn As New OleDbConnection
        Dim DB_Adapter As New OleDbDataAdapter
        Dim DB_DataSet As New DataSet
        Dim DB_DataRow() As DataRow
        Dim DB_Table As DataTable
        Dim chuoi As String
        'Connect Database
        Db_Conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;data source= " & SYS_MDBFile
        Db_Conn.Open()

        Try
            DB_Adapter = New OleDbDataAdapter("Select * from [Frame Section Assignments]", Db_Conn)
            DB_Adapter.Fill(DB_DataSet, "Frame Section Assignments")
            DB_Table = DB_DataSet.Tables("Frame Section Assignments")
            ' Single quotes are doubled so that names containing apostrophes stay valid inside the
            ' Select filter literals. Only the first matching row is used.
            DB_DataRow = DB_Table.Select("Story = '" & tStoryName.Trim.Replace("'", "''") & "'and Line ='" & tColumnName.Trim.Replace("'", "''") & "'")
            chuoi = "SectionName ='" & DB_DataRow(0)(5).ToString.Replace("'", "''") & "'"

            DB_Adapter = Nothing
            DB_Adapter = New OleDbDataAdapter("Select * from [Frame Section Properties]", Db_Conn)
            ' The second table is filled into the same DataSet under its own name, so both tables
            ' sit side by side.
            DB_Adapter.Fill(DB_DataSet, "Frame Section Properties")
            DB_Table = DB_DataSet.Tables("Frame Section Properties")

            DB_DataRow = DB_Table.Select(chuoi)
            Lay_Tiet_Dien_Cot.A_Cx = DB_DataRow(0)(6) * SYS_Lf
            Lay_Tiet_Dien_Cot.B_Cy = DB_DataRow(0)(7) * SYS_Lf
        Finally
            Db_Conn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Fills a copy of the SYS_Excel_Form template for story StoryID. It writes the header and
    ''' section data from slot 0 and one sheet row per load case, and shows progress on the main
    ''' form while it runs.
    ''' </summary>
    Public Sub Export(ByVal StoryID)
        Dim ExcelApp As Excel.Application
        Dim ExcelWB As Excel.Workbook
        Dim ExcelWS As Excel.Worksheet
        ExcelApp = New Excel.Application()
        Dim TargetName
        TargetName = SYS_Export_Path & frmMain.txtColumnName.Text & " " & DataMatrix(StoryID, 0).D_StoryName.Trim & ".xlsm"
        ' The third argument allows overwriting, so exporting the same column and story again
        ' replaces the earlier workbook.
        System.IO.File.Copy(SYS_Excel_Form, TargetName, True)

        ExcelWB = ExcelApp.Workbooks.Open(TargetName)
        ExcelWS = ExcelWB.Worksheets(1)

        '1.1 Buoc 1
        Dim iStt As Integer
        ' Each case slot gets a copy of slot 0's section before Tinh_He_So_An_Toan runs on it with
        ' that case's forces. As a result, every case is evaluated on the same section.
        For iStt = 1 To DataMatrix(StoryID, 0).G_CaseNum
            DataMatrix(StoryID, iStt).A_TD = DataMatrix(StoryID, 0).A_TD
            Tinh_He_So_An_Toan(DataMatrix(StoryID, iStt).A_TD, DataMatrix(StoryID, iStt).B_NL)
        Next

        '1.2 Buoc 1
        ExcelWS.Cells(3, 3) = frmMain.txtColumnName.Text
        ExcelWS.Cells(4, 3) = DataMatrix(StoryID, 0).D_StoryName
        'Nhap vat lieu
        ExcelWS.Cells(7, 6) = SYS_CapBeTong
        ExcelWS.Cells(9, 6) = SYS_MacThep
        ExcelWS.Cells(12, 11) = DataMatrix(StoryID, 0).A_TD.A_Cx
        ExcelWS.Cells(13, 11) = DataMatrix(StoryID, 0).A_TD.B_Cy
        ExcelWS.Cells(14, 11) = SYS_Ao
        'Bo tri thep
        ExcelWS.Cells(16, 11) = DataMatrix(StoryID, 0).A_TD.C_nSx
        ExcelWS.Cells(17, 11) = DataMatrix(StoryID, 0).A_TD.D_nSy
        ' E_Fi is written times 1000, so 0.02 appears as 20.
        ExcelWS.Cells(18, 11) = DataMatrix(StoryID, 0).A_TD.E_Fi * 1000

        '1.3 Buoc 1
        ExcelWS.Cells(23, 2) = DataMatrix(StoryID, 0).C_ColumnName
        ExcelWS.Cells(23, 4) = DataMatrix(StoryID, 0).A_TD.F_H
        ExcelWS.Cells(23, 6) = DataMatrix(StoryID, 0).E_ComboName
        ExcelWS.Cells(23, 8) = DataMatrix(StoryID, 0).B_NL.A_N
        ExcelWS.Cells(23, 10) = DataMatrix(StoryID, 0).B_NL.B_Mx
        ExcelWS.Cells(23, 12) = DataMatrix(StoryID, 0).B_NL.C_My

        'Load data ======
        Dim iTop As Integer
        frmMain.ProgressBar1.Maximum = DataMatrix(StoryID, 0).G_CaseNum
        frmMain.ProgressBar1.Minimum = 0
        frmMain.lblStatus.Text = "Exporting... : " & DataMatrix(StoryID, 0).D_StoryName.Trim
        ' Case rows start at sheet row 63 (62 + iTop), one row per case. The progress bar maximum
        ' equals the case count, so the bar fills on the last case.
        For iTop = 1 To DataMatrix(StoryID, 0).G_CaseNum
            ExcelWS.Cells(62 + iTop, 2) = iTop
            ExcelWS.Cells(62 + iTop, 4) = DataMatrix(StoryID, iTop).C_ColumnName
            ExcelWS.Cells(62 + iTop, 6) = DataMatrix(StoryID, iTop).E_ComboName
            ExcelWS.Cells(62 + iTop, 8) = DataMatrix(StoryID, iTop).B_NL.A_N
            ExcelWS.Cells(62 + iTop, 10) = DataMatrix(StoryID, iTop).B_NL.B_Mx
            ExcelWS.Cells(62 + iTop, 12) = DataMatrix(StoryID, iTop).B_NL.C_My
            ' Example: nSx = 3, nSy = 4 and E_Fi = 0.02 give 2*3 + 2*4 - 4 = 10 and the label
            ' "10f20". Str puts a leading space before positive numbers, hence the Trim calls.
            ExcelWS.Cells(62 + iTop, 14) = Str(2 * DataMatrix(StoryID, iTop).A_TD.C_nSx + 2 * DataMatrix(StoryID, iTop).A_TD.D_nSy - 4).Trim & "f" & Str(Int(DataMatrix(StoryID, iTop).A_TD.E_Fi * 1000)).Trim
            ' The same bar count times the area of one bar of diameter E_Fi*1000: 10 * π * 20² / 4
            ' ≈ 3141.6.
            ExcelWS.Cells(62 + iTop, 16) = (2 * DataMatrix(StoryID, iTop).A_TD.C_nSx + 2 * DataMatrix(StoryID, iTop).A_TD.D_nSy - 4) * PI * ((DataMatrix(StoryID, iTop).A_TD.E_Fi * 1000) ^ 2) / 4
            ExcelWS.Cells(62 + iTop, 18) = DataMatrix(StoryID, iTop).B_NL.H_SF

            'Set the progress bar's value to the loop counter's value.
            frmMain.ProgressBar1.Value = iTop
        Next
        frmMain.ProgressBar1.Value = 0
        frmMain.lblStatus.Text = "Ready"

        ' Saves the copied workbook at TargetName; the template file itself is not opened.
        ExcelWB.Save()
        ExcelWB.Close()
        ExcelApp.Quit()

    End Sub

End Module
