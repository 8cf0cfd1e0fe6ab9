Public Class frmSectionEditor

    '--------------------------------------------------------------------------------------------------------------------------------------------------------------
    'Hàm thực hiện cập nhật dữ liệu cho Tiết diện vật liệu
    Sub UpdateTD()
        ' Cx and Cy are taken, as the Enter handlers check them, only when numeric and above 0;
        ' otherwise the box shows the last accepted value again.
        If IsNumeric(txtCx.Text) AndAlso txtCx.Text > 0 Then
            SYS_TempTD.A_Cx = CDec(txtCx.Text)      'update data
        Else
            txtCx.Text = SYS_TempTD.A_Cx
        End If
        If IsNumeric(txtCy.Text) AndAlso txtCy.Text > 0 Then
            SYS_TempTD.B_Cy = CDec(txtCy.Text)
        Else
            txtCy.Text = SYS_TempTD.B_Cy
        End If
        SYS_TempTD.C_nSx = CInt(cboNCx.Text)
        SYS_TempTD.D_nSy = CInt(cboNCy.Text)
        ' Bar diameter is chosen in millimetres and stored in metres like Cx and Cy; 16 becomes
        ' 0.016.
        SYS_TempTD.E_Fi = CDec(CDbl(cboFi.Text) / 1000)
        Draw_Section(SYS_TempTD)
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------------------------------
    'cập nhật lại khi chọn các giá trị trong cbo cbo
    Private Sub cboNCy_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNCy.DropDownClosed
        UpdateTD()
    End Sub
    Private Sub cboNCx_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNCx.DropDownClosed
        UpdateTD()
    End Sub
    '--------------------------------------------------------------------------------------------------------------------------------------------------------------
    'trwongf hợp nhấn OK
    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Dim I, J
        UpdateTD()      'Cx, Cy as typed, even without Enter
        ' If no storey name matches the label, J stays 1, so storey 1 is recalculated and the
        ' edited section is not stored in any row.
        J = 1
        For I = 1 To Story_Num
            If DataMatrix(I, 0).D_StoryName = lblStoryName.Text Then
                DataMatrix(I, 0).A_TD = SYS_TempTD
                J = I
                Exit For
            End If
        Next
        Kiem_Tra_Lai(J)
        Call Show_Data_Grid()
        Me.Close()      ' exit 
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------------------------
    'Tính lại hệ số an toàn mọi trường hợp của tầng J, lấy trường hợp bất lợi nhất
    Sub Kiem_Tra_Lai(ByVal J As Integer)
        Dim mCaseNum As Integer
        Dim MinSF As Object = 10000               'biến lưu trữ giá trị nhỏ nhất của hệ số an toàn
        Dim mMinNumber As Object = 1              'biến lưu trữ vị trí bắt đầu mà có hệ số an toàn nhỏ nhất
        mCaseNum = DataMatrix(J, 0).G_CaseNum     'lây tổng số trường hợp đang có trong Code
        For K As Integer = 1 To mCaseNum
            ' Every load case takes the storey's new section before its safety factor is
            ' recalculated.
            DataMatrix(J, K).A_TD = DataMatrix(J, 0).A_TD                               'cập nhật lại tiết diện
            Tinh_He_So_An_Toan(DataMatrix(J, K).A_TD, DataMatrix(J, K).B_NL)  'thuc hien tính toán lại hệ số an toàn
            ' Strict comparison keeps the first case on ties; with zero cases the loop is skipped
            ' and case 1 is still copied below.
            If MinSF > DataMatrix(J, K).B_NL.H_SF Then
                MinSF = DataMatrix(J, K).B_NL.H_SF
                mMinNumber = K
            End If
        Next
        ' Column 0 holds the storey's governing result; it must be set before Show_Data_Grid runs.
        DataMatrix(J, 0).B_NL = DataMatrix(J, mMinNumber).B_NL             'tìm vị trí có hệ số an toàn nhỏ nhất và cấp giá trị cho nó
        DataMatrix(J, 0).C_ColumnName = DataMatrix(J, mMinNumber).C_ColumnName
        DataMatrix(J, 0).E_ComboName = DataMatrix(J, mMinNumber).E_ComboName
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------------------------
    'Áp dụng tiết diện và thép đang sửa cho các tầng từ tầng tuTang trở lên; mỗi tầng giữ chiều cao của nó
    Sub Ap_Dung(ByVal tuTang As Integer)
        UpdateTD()
        For I As Integer = tuTang To Story_Num
            If DataMatrix(I, 0).F_InUsed Then
                DataMatrix(I, 0).A_TD.A_Cx = SYS_TempTD.A_Cx
                DataMatrix(I, 0).A_TD.B_Cy = SYS_TempTD.B_Cy
                DataMatrix(I, 0).A_TD.C_nSx = SYS_TempTD.C_nSx
                DataMatrix(I, 0).A_TD.D_nSy = SYS_TempTD.D_nSy
                DataMatrix(I, 0).A_TD.E_Fi = SYS_TempTD.E_Fi
                Kiem_Tra_Lai(I)
            End If
        Next
        Call Show_Data_Grid()
        Me.Close()
    End Sub
    'Áp dụng cho tất cả các tầng
    Private Sub butApDungTatCa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butApDungTatCa.Click
        Ap_Dung(1)
    End Sub
    'Áp dụng cho các tầng trên
    Private Sub butApDungTangTren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butApDungTangTren.Click
        For I As Integer = 1 To Story_Num
            If DataMatrix(I, 0).D_StoryName = lblStoryName.Text Then
                Ap_Dung(I)
                Exit For
            End If
        Next
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------------------------
    'Text box for enter values
    Private Sub txtCx_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCx.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim a As Object = txtCx.Text
            ' OrElse skips the comparison when the text is not numeric.
            If Not IsNumeric(a) OrElse a <= 0 Then
                MsgBox("Cx phải có giá trị lớn hơn 0!!!", MsgBoxStyle.Critical, "Thông báo:")
                With txtCx
                    ' Restores the last accepted value and selects it so typing replaces it.
                    .Text = SYS_TempTD.A_Cx
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                    .Focus()
                End With
                Exit Sub
            End If
            UpdateTD()
        End If
    End Sub
    Private Sub txtCy_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCy.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim a As Object = txtCy.Text
            If Not IsNumeric(a) OrElse a <= 0 Then
                MsgBox("Cy phải có giá trị lớn hơn 0!!!", MsgBoxStyle.Critical, "Thông báo:")
                With txtCy
                    .Text = SYS_TempTD.B_Cy
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                    .Focus()
                End With
                Exit Sub
            End If
            UpdateTD()
        End If
    End Sub
    Private Sub cboFi_DropDownClosed(ByVal sender As Object, ByVal e As EventArgs) Handles cboFi.DropDownClosed
        UpdateTD()
    End Sub
End Class
