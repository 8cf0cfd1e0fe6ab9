' Resets and displays the shared DataMatrix results. Clear_Data marks every slot it reaches as
' unused with zero cases, and Show_Data_Grid writes one grid row for each story whose slot 0 is in
' use.
Imports System.Math

Module molFunc

    Public Sub Clear_Data()
        Dim i, j As Integer
        For i = 0 To Story_Num
            ' The upper bound is fixed at 30000, so DataMatrix's second dimension must reach 30000
            ' or this loop throws. Story index 0 is cleared too.
            For j = 0 To 30000
                DataMatrix(i, j).F_InUsed = False
                DataMatrix(i, j).G_CaseNum = 0
            Next
        Next
    End Sub

    Public Sub Show_Data_Grid()
        frmMain.DataGrid.Rows.Clear()
        Dim iCount As Integer = 0
        Dim iStory

        ' Starts at 1, so story index 0 is never shown. iCount keeps the grid rows contiguous when
        ' stories are skipped.
        For iStory = 1 To Story_Num
            If DataMatrix(iStory, 0).F_InUsed = True Then
                iCount += 1
                With frmMain.DataGrid
                    .Rows.Add()
                    .Item(0, iCount - 1).Value = DataMatrix(iStory, 0).D_StoryName
                    .Item(1, iCount - 1).Value = DataMatrix(iStory, 0).C_ColumnName
                    .Item(2, iCount - 1).Value = DataMatrix(iStory, 0).A_TD.A_Cx
                    .Item(3, iCount - 1).Value = DataMatrix(iStory, 0).A_TD.B_Cy
                    .Item(4, iCount - 1).Value = DataMatrix(iStory, 0).E_ComboName
                    .Item(5, iCount - 1).Value = Math.Round(DataMatrix(iStory, 0).B_NL.A_N, 1)
                    .Item(6, iCount - 1).Value = Math.Round(DataMatrix(iStory, 0).B_NL.B_Mx, 1)
                    .Item(7, iCount - 1).Value = Math.Round(DataMatrix(iStory, 0).B_NL.C_My, 1)
                    ' G_Astt is shown times 10000, so 0.0025 appears as 25.
                    .Item(8, iCount - 1).Value = Math.Round(100 * 100 * DataMatrix(iStory, 0).A_TD.G_Astt, 1)
                    .Item(9, iCount - 1).Value = 2 * DataMatrix(iStory, 0).A_TD.C_nSx + 2 * DataMatrix(iStory, 0).A_TD.D_nSy - 4 & " f" & Int(100 * 10 * DataMatrix(iStory, 0).A_TD.E_Fi)
                    ' Uses 100*E_Fi as the diameter, while the column 9 label uses 1000*E_Fi.
                    ' Example: 10 bars with E_Fi = 0.02 give 10 * π * 2² / 4 ≈ 31.4.
                    .Item(10, iCount - 1).Value = Math.Round((2 * DataMatrix(iStory, 0).A_TD.C_nSx + 2 * DataMatrix(iStory, 0).A_TD.D_nSy - 4) * PI * ((100 * DataMatrix(iStory, 0).A_TD.E_Fi) ^ 2) / 4, 1)
                    .Item(11, iCount - 1).Value = Math.Round(DataMatrix(iStory, 0).B_NL.H_SF, 2)
                End With
            End If
        Next
    End Sub

End Module
