Imports System.Data.OleDb

Public Class frmMain

 
    Private Sub cboCapBeTong_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCapBeTong.SelectedIndexChanged
        ' The grade text goes into the shared setting, and SYS_Rb and SYS_Eb come from the fixed
        ' table below. A text that is not listed leaves both at their earlier values, yet SYS_W is
        ' still recomputed from whatever SYS_Rb holds.
        SYS_CapBeTong = cboCapBeTong.Text
        'Get Rb, Eb, w
        Select Case SYS_CapBeTong
            Case "B15"
                SYS_Rb = 8500
                SYS_Eb = 23000000

            Case "B20"
                SYS_Rb = 11500
                SYS_Eb = 27000000
            Case "B22.5"
                SYS_Rb = 13000
                SYS_Eb = 29000000
            Case "B25"
                SYS_Rb = 14500
                SYS_Eb = 30000000
            Case "B30"
                SYS_Rb = 17000
                SYS_Eb = 32500000
            Case "B35"
                SYS_Rb = 19500
                SYS_Eb = 34500000
            Case "B40"
                SYS_Rb = 22000
                SYS_Eb = 36000000
            Case "B45"
                SYS_Rb = 25000
                SYS_Eb = 37500000
            Case "B50"
                SYS_Rb = 27500
                SYS_Eb = 39000000
            Case "B55"
                SYS_Rb = 30000
                SYS_Eb = 39500000
            Case "B60"
                SYS_Rb = 33000
                SYS_Eb = 40000000
        End Select
        ' SYS_W falls as SYS_Rb rises. For B20, Rb 11500 gives 0.85 - 0.008 × 11.5 = 0.758.
        SYS_W = 0.85 - (0.008 * SYS_Rb / 1000)
    End Sub

    Private Sub cboMacThep_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMacThep.SelectedIndexChanged
        ' Only "AII" and "AIII" set SYS_Rs; any other text keeps the previous value.
        SYS_MacThep = cboMacThep.Text
        ' Set Rs for main longitudual steel
        Select Case SYS_MacThep
            Case "AII"
                SYS_Rs = 280000
            Case "AIII"
                SYS_Rs = 365000
        End Select
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Default Setting
        cboCapBeTong.SelectedIndex = 1 ' B20
        cboMacThep.SelectedIndex = 0
        'Muy default
        SYS_Muy_min = txtMuyMin.Text
        ' The text is converted to a number using the current culture; Run reads the three boxes
        ' again as it starts. Non-numeric text throws.
        SYS_Muy_max = txtMuyMax.Text
        SYS_Ao = txtAo.Text
        'Biểu đồ số lớp thép
        SYS_BDTT_Num = 10

        'Get path of Excel Form


        SYS_Excel_Form = Environment.CurrentDirectory
        ' The backslash is added only when missing, so a working directory at a drive root does
        ' not end up with a doubled separator.
        If Microsoft.VisualBasic.Right(SYS_Excel_Form, 1) <> "\" Then
            SYS_Excel_Form = SYS_Excel_Form & "\"
        End If
        ' The template is looked for under the process working directory, not the executable's
        ' folder, so starting the program from another directory changes where it is searched.
        SYS_Excel_Form = SYS_Excel_Form & "Data\ExcelForm.xlsm"

        ' A missing template only warns here and loading continues; butExport_Click checks again
        ' before exporting.
        If System.IO.File.Exists(SYS_Excel_Form) = False Then
            MsgBox("Không tìm thấy file excel mẫu, việc xuất báo cáo sẽ không thực hiện được!", MsgBoxStyle.Critical, "Thông báo:")
        End If
        ' This is the starting folder for the export folder dialog; butExport_Click replaces it
        ' with the last folder chosen.
        SYS_Export_Path = "D:\"

    End Sub

    ''' <summary>
    ''' End stops the whole program at once, without the normal form closing sequence.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        End
    End Sub

    Private Sub mbutLoadMDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mbutLoadMDB.Click
        OpenFileMDB()
    End Sub

    Private Sub butAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAddAll.Click
        ' Clearing first makes this a replace, not an append, so pressing it twice leaves no
        ' duplicates and lstDColumn ends as a copy of lstSColumn in the same order.
        lstDColumn.Items.Clear()
        For i = 1 To lstSColumn.Items.Count
            lstDColumn.Items.Add(lstSColumn.Items(i - 1))
        Next
    End Sub

    Private Sub butClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClear.Click
        lstDColumn.Items.Clear()
    End Sub

    Private Sub lstDColumn_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDColumn.DoubleClick
        'Remove 1 column
        If lstDColumn.Items.Count < 1 Then Exit Sub
        If lstDColumn.SelectedIndex < 0 Then Exit Sub
        ' The two checks above keep RemoveAt from ever being given an empty list or index -1.
        lstDColumn.Items.RemoveAt(lstDColumn.SelectedIndex)
    End Sub

    Private Sub lstSColumn_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSColumn.DoubleClick
        If lstSColumn.Items.Count < 1 Then Exit Sub
        If lstSColumn.SelectedIndex < 0 Then Exit Sub
        Dim nColumnValue
        ' The selected name is compared with each chosen entry, and the handler leaves on a match,
        ' so lstDColumn holds each name at most once.
        nColumnValue = lstSColumn.Text
        For i = 1 To lstDColumn.Items.Count
            If nColumnValue = lstDColumn.Items(i - 1) Then Exit Sub
        Next
        lstDColumn.Items.Add(nColumnValue)
    End Sub

    Private Sub txtFastSelect_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFastSelect.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim nC
            nC = txtFastSelect.Text
            ' Selects the typed name in the column list and adds it as a double-click does.
            lstSColumn.SelectedIndex = lstSColumn.FindStringExact(nC)
            lstSColumn_DoubleClick(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Reads the column forces table once and files each record whose column is chosen into
    ''' DataMatrix. Row k is a story, slots 1 to G_CaseNum are its matching records, and slot 0 is
    ''' the story summary. It then checks every case, copies the lowest-H_SF case into slot 0, sizes
    ''' steel for slot 0 only, and refreshes the grid and story list.
    ''' </summary>
    Private Sub butRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRun.Click
        'Declaration of variables used in this subroutine

        Dim DBConnect As New OleDbConnection
        Dim DBAdapter As New OleDbDataAdapter
        Dim DBDataSet As New DataSet
        Dim nTHeader() As DataRow
        Dim nTable As DataTable
        Dim nCase As Integer
        Dim s As String
        Dim Tiet_Dien_Cot As Tiet_Dien_Info
        Dim nClmName

        'Check to make sure ready for calculating
        If SYS_MDBFile = "" Then Exit Sub
        ' Without a database path or at least one chosen column the run silently does nothing.
        If lstDColumn.Items.Count = 0 Then Exit Sub

        'Parameters as typed
        SYS_Muy_min = txtMuyMin.Text
        SYS_Muy_max = txtMuyMax.Text
        SYS_Ao = txtAo.Text

        ' Clear_Data is called after the typed parameters are read and before any DataMatrix entry
        ' is written for this run.
        Clear_Data()

        ' Số lượng cột
        Column_Num = lstDColumn.Items.Count

        ' The connection is opened outside the Try, so a failure to open throws before the Finally
        ' that closes it.
        DBConnect.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;data source= " & SYS_MDBFile 'Points DBConnect to access database
        DBConnect.Open() 'Opens the access database

        Try
            ' The whole table is loaded into memory once; each story below filters this in-memory
            ' copy rather than querying again.
            DBAdapter = New OleDbDataAdapter("Select * from [Column Forces]", DBConnect)
            DBAdapter.Fill(DBDataSet, "Column Forces") ' Assign table to the dataset

            ' Get data of each column
            For k = 1 To Story_Num
                ' Doubling single quotes keeps a story name containing an apostrophe from ending
                ' the filter literal early. Trimming lets padded names still match.
                s = "Story ='" & DataMatrix(k, 0).D_StoryName.Trim().Replace("'", "''") & "'"


                nTable = DBDataSet.Tables("Column Forces")
                nTHeader = nTable.Select(s)

                ' nCase counts matches for this story, and each match takes the next slot 1, 2, 3
                ' and so on, leaving slot 0 for the summary.
                nCase = 0


                For t = 0 To nTHeader.GetUpperBound(0)

                    nClmName = nTHeader(t).Item("Column")

                    For i = 1 To Column_Num
                        ' Exit For after a match ends the scan, so a record is filed once even if
                        ' a name appeared twice in the chosen list.
                        If nClmName = lstDColumn.Items(i - 1) Then
                            nCase = nCase + 1

                            DataMatrix(k, nCase).C_ColumnName = nClmName
                            DataMatrix(k, nCase).E_ComboName = nTHeader(t).Item("Load")


                            ' Get normal force n unit
                            DataMatrix(k, nCase).B_NL.A_N = -nTHeader(t).Item("P") * SYS_Nf

                            ' Moments keep only their size; M2 goes to Mx and M3 to My. The axial
                            ' force above has its sign flipped, so P of -500 is stored as 500 ×
                            ' SYS_Nf.
                            DataMatrix(k, nCase).B_NL.B_Mx = Math.Abs(nTHeader(t).Item("M2") * SYS_Mf)
                            DataMatrix(k, nCase).B_NL.C_My = Math.Abs(nTHeader(t).Item("M3") * SYS_Mf)

                            DataMatrix(k, nCase).F_InUsed = True
                            Exit For
                        End If
                    Next
                Next

                ' A story with no matching record is flagged unused, and every later loop in this
                ' form skips it.
                If nCase = 0 Then
                    DataMatrix(k, 0).F_InUsed = False
                Else
                    DataMatrix(k, 0).F_InUsed = True
                End If
                ' G_CaseNum bounds all later case loops; three matches fill slots 1 to 3 and give
                ' 3.
                DataMatrix(k, 0).G_CaseNum = nCase
            Next
        Finally
            ' Finally closes the connection even when a filter or a field read throws.
            DBConnect.Close()
        End Try

        'Lấy thông tin tiết diện cột theo tầng
        For k = 1 To Story_Num
            'Read infor from MDB
            If DataMatrix(k, 0).F_InUsed = True Then
                ' The section is looked up from the first matched case's column name. Each story
                ' therefore gets one section, which is given to every case before checking.
                Tiet_Dien_Cot = Lay_Tiet_Dien_Cot(DataMatrix(k, 0).D_StoryName, DataMatrix(k, 1).C_ColumnName)
                DataMatrix(k, 0).A_TD.A_Cx = Tiet_Dien_Cot.A_Cx
                DataMatrix(k, 0).A_TD.B_Cy = Tiet_Dien_Cot.B_Cy
            End If


        Next

        'Thực hiện tính toán
        ProgressBar1.Maximum = Story_Num
        ProgressBar1.Minimum = 0


        Dim US, minV
        For k = 1 To Story_Num
            lblStatus.Text = "Đang tính toán: ..."

            ' Case 1 is the default. A case takes over only when its H_SF is below 1000 and below
            ' every earlier one, so values 1.4, 0.9 and 1.1 pick case 2.
            US = 1
            minV = 1000

            If DataMatrix(k, 0).F_InUsed = True Then

                For t = 1 To DataMatrix(k, 0).G_CaseNum
                    DataMatrix(k, t).A_TD = DataMatrix(k, 0).A_TD

                    ' Each case is checked with SYS_Muy_min, which sets the H_SF read right below.
                    Tinh_He_So_An_Toan_Theo_Muy(DataMatrix(k, t).A_TD, DataMatrix(k, t).B_NL, SYS_Muy_min)
                    'Tim truong hop bat loi nhat, gan nguoc lai vao DataMatrix
                    If minV > DataMatrix(k, t).B_NL.H_SF Then
                        minV = DataMatrix(k, t).B_NL.H_SF
                        US = t
                    End If
                Next
                ' The governing case's forces, column and combination go into slot 0, which the
                ' steel step, the grid and the chart read.
                DataMatrix(k, 0).B_NL = DataMatrix(k, US).B_NL

                DataMatrix(k, 0).C_ColumnName = DataMatrix(k, US).C_ColumnName
                DataMatrix(k, 0).E_ComboName = DataMatrix(k, US).E_ComboName

            End If
            ' The bar maximum is Story_Num, so the bar fills once per story whether or not the
            ' story is used.
            ProgressBar1.Value = k

        Next
        ProgressBar1.Value = 0


        ' Chay tinh thep
        For k = 1 To Story_Num

            If DataMatrix(k, 0).F_InUsed = True Then

                ' Steel is sized only for slot 0, the governing case of each used story.
                Tinh_Thep(DataMatrix(k, 0).A_TD, DataMatrix(k, 0).B_NL)

            End If
            ProgressBar1.Value = k
        Next
        ProgressBar1.Value = 0

        Show_Data_Grid()
        lblStatus.Text = "Ready"

        'Lựa chọn tầng vẽ biểu đồ tương tác
        With cboStory
            .Items.Clear()
            For i = 1 To Story_Num
                ' Only used stories are offered for the chart and for listing other cases.
                If DataMatrix(i, 0).F_InUsed Then
                    .Items.Add(DataMatrix(i, 0).D_StoryName)
                End If
            Next
            ' With no story in use the list stays empty and nothing is selected.
            If .Items.Count > 0 Then .SelectedIndex = 0
        End With
    End Sub

    Private Sub DataGrid_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGrid.CellClick

        'Show Section Editor
        For srow = 1 To Story_Num
            ' The first story whose name equals the clicked row's first cell is loaded into the
            ' section editor.
            If DataMatrix(srow, 0).D_StoryName = DataGrid.Item(0, e.RowIndex).Value Then
                Draw_Section(DataMatrix(srow, 0).A_TD)

                With frmSectionEditor
                    .lblStoryName.Text = DataMatrix(srow, 0).D_StoryName
                    .txtCx.Text = DataMatrix(srow, 0).A_TD.A_Cx
                    .txtCy.Text = DataMatrix(srow, 0).A_TD.B_Cy

                    'Set nCx, nCy, nFi
                    For i = 1 To .cboNCx.Items.Count
                        If .cboNCx.Items(i - 1) = DataMatrix(srow, 0).A_TD.C_nSx Then
                            .cboNCx.SelectedIndex = i - 1
                            Exit For
                        End If
                    Next


                    For i = 1 To .cboNCy.Items.Count
                        If .cboNCy.Items(i - 1) = DataMatrix(srow, 0).A_TD.D_nSy Then
                            .cboNCy.SelectedIndex = i - 1
                            Exit For
                        End If
                    Next


                    For i = 1 To .cboFi.Items.Count
                        ' E_Fi is scaled by 1000 to match the list entries, so 0.02 matches an
                        ' entry of 20. With no match the previous selection stays.
                        If .cboFi.Items(i - 1) = DataMatrix(srow, 0).A_TD.E_Fi * 1000 Then
                            .cboFi.SelectedIndex = i - 1
                            Exit For
                        End If
                    Next
                End With
                'Lưu giá trị tạm
                SYS_TempTD = DataMatrix(srow, 0).A_TD
                Exit For
            End If
        Next

        ' The editor opens even when no story matched, showing whatever it held before.
        frmSectionEditor.ShowDialog()


    End Sub

    Private Sub DataGrid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGrid.CellContentClick

    End Sub
    Private Sub butCacTHKhac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCacTHKhac.Click
        If cboStory.SelectedIndex < 0 Then Exit Sub

        Dim usCase, cstory
        'Get active story and active case
        cstory = cboStory.Text
        ' usCase starts at 1, so if no used story has the selected name, story 1's cases are
        ' listed.
        usCase = 1
        'Update all KNTH
        For i = 1 To Story_Num
            If DataMatrix(i, 0).F_InUsed And DataMatrix(i, 0).D_StoryName = cstory Then
                For t = 1 To DataMatrix(i, 0).G_CaseNum
                    DataMatrix(i, t).A_TD = DataMatrix(i, 0).A_TD
                    ' Unlike the run, this check is called without SYS_Muy_min. It recomputes H_SF
                    ' for every case of the story using the story's current section.
                    Tinh_He_So_An_Toan(DataMatrix(i, t).A_TD, DataMatrix(i, t).B_NL)
                Next

                usCase = i
                Exit For
            End If
        Next

        With DataGrid
            ' The grid is rebuilt with one row per case of the chosen story instead of one summary
            ' row per story.
            .Rows.Clear()
            For t = 1 To DataMatrix(usCase, 0).G_CaseNum
                .Rows.Add()
                .Item(0, t - 1).Value = DataMatrix(usCase, 0).D_StoryName
                .Item(1, t - 1).Value = DataMatrix(usCase, t).C_ColumnName
                .Item(2, t - 1).Value = DataMatrix(usCase, t).A_TD.A_Cx
                .Item(3, t - 1).Value = DataMatrix(usCase, t).A_TD.B_Cy
                .Item(4, t - 1).Value = DataMatrix(usCase, t).E_ComboName
                .Item(5, t - 1).Value = Math.Round(DataMatrix(usCase, t).B_NL.A_N, 1)
                .Item(6, t - 1).Value = Math.Round(DataMatrix(usCase, t).B_NL.B_Mx, 1)
                .Item(7, t - 1).Value = Math.Round(DataMatrix(usCase, t).B_NL.C_My, 1)

                ' G_Astt is multiplied by 10000, so 0.0012 shows as 12. The bar count below is
                ' 2·nSx + 2·nSy - 4, so the four corner bars counted on both faces appear once.
                ' With nSx 3, nSy 4 and E_Fi 0.02 that is 10 bars and 10·π·2²/4 = 31.4.
                .Item(8, t - 1).Value = Math.Round(DataMatrix(usCase, t).A_TD.G_Astt * 10000, 1)
                'Đặt số thanh + số mm sẽ giúp có thể copy sang excel file dễ hơn
                'hoặc sang file word , nếu nó chạy theo kiểu className nvv.. thì khi đó phải sửa lại nó

                'Format bố trí thép
                .Item(9, t - 1).Value = (2 * DataMatrix(usCase, t).A_TD.C_nSx + 2 * DataMatrix(usCase, t).A_TD.D_nSy - 4).ToString & " f" & Int(1000 * DataMatrix(usCase, t).A_TD.E_Fi).ToString
                'Tra bang, nho lay rieng tung truong hop
                ' 'Thực hiện tính AS_TK
                .Item(10, t - 1).Value = Math.Round((2 * DataMatrix(usCase, t).A_TD.C_nSx + 2 * DataMatrix(usCase, t).A_TD.D_nSy - 4) * Math.PI * (100 * DataMatrix(usCase, t).A_TD.E_Fi) ^ 2 / 4, 1)
                ' The safety factor is shown to two decimals.
                .Item(11, t - 1).Value = Math.Round(DataMatrix(usCase, t).B_NL.H_SF, 2)
            Next t
        End With

    End Sub

    Private Sub butVeBDTT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butVeBDTT.Click
        Dim cstory As String = cboStory.Text

        For i = 1 To Story_Num
            If DataMatrix(i, 0).D_StoryName = cstory Then
                ' The chart uses slot 0, so it shows the governing case of the first story with
                ' the selected name.
                Draw_BDTT(DataMatrix(i, 0).A_TD, DataMatrix(i, 0).B_NL)
                Exit For
            End If
        Next
        'Chỉ thực hiện vẽ BDTT cho 1 cột
        frmChart.ShowDialog()
    End Sub

    Private Sub butExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExport.Click
        ' With no stories loaded there is nothing to export.
        If Story_Num <= 0 Then Exit Sub

        ' The template is checked again because the warning on load did not stop the program.
        If System.IO.File.Exists(SYS_Excel_Form) = False Then
            MsgBox("Không tìm thấy file excel mẫu, việc xuất báo cáo sẽ không thực hiện được!", MsgBoxStyle.Critical, "Thông báo:")
            Exit Sub
        End If


        With FolderBrowserDialog1
            ' The dialog opens at the last chosen folder; Cancel keeps the previous path.
            .SelectedPath = SYS_Export_Path
            If .ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            SYS_Export_Path = .SelectedPath
        End With
        ' The stored folder is made to end with a separator, as the template path built on load
        ' does.
        If Microsoft.VisualBasic.Right(SYS_Export_Path, 1) <> "\" Then SYS_Export_Path = SYS_Export_Path & "\"

        For i = 1 To Story_Num
            If DataMatrix(i, 0).F_InUsed Then
                ' Export is called once for each used story index, in story order.
                Export(i)
            End If
        Next
    End Sub

End Class
