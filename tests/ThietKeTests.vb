''' <summary>
''' Covers loading a model, choosing columns and running the design on the models in data. Loading
''' fills the column list, the story count, and the story names and heights in DataMatrix rows 1 to
''' 3 from the bottom. A run puts the load cases of the chosen columns in columns 1 to 6 of each
''' story's row and the governing one in column 0, then fills the grid and the story list. The
''' Ton-cm model must match the kN-m model once its units are converted.
''' </summary>
Public Class ThietKeTests

    <Fact>
    Public Sub Load_ListsColumnsAndStoriesFromTheBottom()
        Chay(Sub()
                 Nap("frame-kN-m.mdb")
                 Assert.Equal({"C1", "C2", "C3"}, Chinh().lstSColumn.Items.Cast(Of String))
                 Assert.Equal(3, Story_Num)
                 Assert.Equal({"STORY1", "STORY2", "STORY3"}, {DataMatrix(1, 0).D_StoryName, DataMatrix(2, 0).D_StoryName, DataMatrix(3, 0).D_StoryName})
                 Assert.Equal({3.6D, 3.3D, 3.3D}, {DataMatrix(1, 0).A_TD.F_H, DataMatrix(2, 0).A_TD.F_H, DataMatrix(3, 0).A_TD.F_H})
             End Sub)
    End Sub

    <Fact>
    Public Sub Load_TonCm_GivesTheSameModelInKNAndM()
        Dim kq As New List(Of Decimal)
        ' Both files hold one model in different units. The six values from kN-m are pinned, and
        ' the Ton-cm run must give exactly the same ones.
        For Each tep In {"frame-kN-m.mdb", "frame-Ton-cm.mdb"}
            Chay(Sub()
                     Thiet_Ke(tep, "C1")
                     Dim td = Lay_Tiet_Dien_Cot("STORY3", "C1")
                     kq.AddRange({DataMatrix(1, 0).A_TD.F_H, td.A_Cx, td.B_Cy, DataMatrix(1, 2).B_NL.A_N, DataMatrix(1, 2).B_NL.B_Mx, DataMatrix(1, 2).B_NL.C_My})
                 End Sub)
        Next
        Assert.Equal({3.6D, 0.3D, 0.3D, 1420D, 95D, 60D}, kq.Take(6))
        Assert.Equal(kq.Take(6), kq.Skip(6))
    End Sub

    <Fact>
    Public Sub ChooseColumns_DoubleClickAllClearAndFastSelect()
        Chay(Sub()
                 Nap("frame-kN-m.mdb")
                 With Chinh()
                     ' Double-clicking the same item twice adds it once. Fast select then adds C3,
                     ' skips C2 because it is already chosen, and ignores C9, which the model
                     ' lacks.
                     .lstSColumn.SelectedIndex = 1
                     Goi(.lstSColumn, "OnDoubleClick", EventArgs.Empty)
                     Goi(.lstSColumn, "OnDoubleClick", EventArgs.Empty)
                     Assert.Equal({"C2"}, .lstDColumn.Items.Cast(Of String))
                     For Each ten In {"C3", "C2", "C9"}
                         .txtFastSelect.Text = ten
                         Goi(.txtFastSelect, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                     Next
                     Assert.Equal({"C2", "C3"}, .lstDColumn.Items.Cast(Of String))
                     .lstDColumn.SelectedIndex = 0
                     Goi(.lstDColumn, "OnDoubleClick", EventArgs.Empty)
                     Assert.Equal({"C3"}, .lstDColumn.Items.Cast(Of String))
                     ' Gives C1, C2, C3 in model order, although C3 was already chosen.
                     Goi(.butAddAll, "OnClick", EventArgs.Empty)
                     Assert.Equal({"C1", "C2", "C3"}, .lstDColumn.Items.Cast(Of String))
                     Goi(.butClear, "OnClick", EventArgs.Empty)
                     Assert.Equal(0, .lstDColumn.Items.Count)
                 End With
             End Sub)
    End Sub

    <Fact>
    Public Sub Run_GivesEachStoryItsGoverningCaseAndBars()
        Chay(Sub()
                 Thiet_Ke("frame-kN-m.mdb", "C1", "C2")
                 Assert.Equal(1650D, DataMatrix(1, 1).B_NL.A_N)
                 Assert.Equal(3, Chinh().DataGrid.Rows.Count)
                 Assert.Equal({"STORY1", "STORY2", "STORY3"}, Chinh().cboStory.Items.Cast(Of String))
                 For k = 1 To 3
                     Assert.Equal(6, DataMatrix(k, 0).G_CaseNum)
                     ' Cap_Noi_Luc_Info is a structure, so nl is a copy and recomputing its factor
                     ' leaves DataMatrix unchanged. Each factor is worked out with the story's
                     ' final section at the minimum ratio. The case with the smallest factor must
                     ' be the one copied into column 0.
                     Dim sf(6) As Decimal
                     For t = 1 To 6
                         Dim td = DataMatrix(k, 0).A_TD, nl = DataMatrix(k, t).B_NL
                         Tinh_He_So_An_Toan_Theo_Muy(td, nl, SYS_Muy_min)
                         sf(t) = nl.H_SF
                     Next
                     Dim nhoNhat = Enumerable.Range(1, 6).OrderBy(Function(t) sf(t)).First()
                     Assert.Equal(DataMatrix(k, nhoNhat).C_ColumnName & DataMatrix(k, nhoNhat).E_ComboName, DataMatrix(k, 0).C_ColumnName & DataMatrix(k, 0).E_ComboName)
                     Assert.Equal(DataMatrix(k, 0).D_StoryName, Chinh().DataGrid.Item(0, k - 1).Value)
                     Assert.Equal(DataMatrix(k, 0).E_ComboName, Chinh().DataGrid.Item(4, k - 1).Value)
                     ' The bar label reads as a count, a space, f and a diameter figure.
                     Assert.Matches("^\d+ f\d+$", Chinh().DataGrid.Item(9, k - 1).Value)
                 Next
             End Sub)
    End Sub

    <Fact>
    Public Sub Run_TakesMuyMinAsTypedBeforeIt()
        Dim thep As New List(Of Decimal)
        ' A ratio is typed before Run. At 0.03, STORY3's steel area must equal 0.03 x 0.3 x 0.3 =
        ' 0.0027, and at 0.005 it stays below that. The box is reset so later tests start from
        ' 0.005.
        For Each muy In {"0.005", "0.03"}
            Chay(Sub()
                     Chinh().Show()
                     Chinh().txtMuyMin.Text = muy
                     Thiet_Ke("frame-kN-m.mdb", "C1")
                     thep.Add(DataMatrix(3, 0).A_TD.G_Astt)
                     Chinh().txtMuyMin.Text = "0.005"
                 End Sub)
        Next
        Assert.True(thep(0) < 0.03D * 0.3D * 0.3D)
        Assert.Equal(0.03D * 0.3D * 0.3D, thep(1))
    End Sub

    <Fact>
    Public Sub Run_LeavesOutStoriesWithoutTheChosenColumns()
        Chay(Sub()
                 ' C3 is found only on STORY1, so stories 2 and 3 are marked unused and left out
                 ' of the grid and the story list.
                 Thiet_Ke("frame-kN-m.mdb", "C3")
                 Assert.Equal({True, False, False}, {DataMatrix(1, 0).F_InUsed, DataMatrix(2, 0).F_InUsed, DataMatrix(3, 0).F_InUsed})
                 Assert.Equal(1, Chinh().DataGrid.Rows.Count)
                 Assert.Equal({"STORY1"}, Chinh().cboStory.Items.Cast(Of String))
             End Sub)
    End Sub

    <Fact>
    Public Sub OtherCombinations_ListEveryCaseOfTheStory()
        Chay(Sub()
                 Thiet_Ke("frame-kN-m.mdb", "C1", "C2")
                 Chinh().cboStory.SelectedItem = "STORY1"
                 Goi(Chinh().butCacTHKhac, "OnClick", EventArgs.Empty)
                 With Chinh().DataGrid
                     Assert.Equal(6, .Rows.Count)
                     For t = 1 To 6
                         Assert.Equal("STORY1", .Item(0, t - 1).Value)
                         Assert.Equal(DataMatrix(1, t).E_ComboName, .Item(4, t - 1).Value)
                         ' The grid shows one row per case of the selected story, with the factor
                         ' rounded to 2 places.
                         Assert.Equal(Math.Round(DataMatrix(1, t).B_NL.H_SF, 2), .Item(11, t - 1).Value)
                         Assert.True(DataMatrix(1, t).B_NL.H_SF > 0)
                     Next
                 End With
             End Sub)
    End Sub
End Class
