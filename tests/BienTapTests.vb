''' <summary>
''' Drives the diagram window and the section editor that open from the main window after designing
''' C1 and C2 of the kN-m model. Steps run on the windows' thread through Chay, and a dialog from
''' the program is handed to a handler that edits it. Afterwards the test checks the grid and
''' DataMatrix. The diagram test looks for drawn colours; the editor tests check which sizes are
''' accepted and which stories an edit reaches.
''' </summary>
Public Class BienTapTests

    ''' <summary>
    ''' Scans pixels until the first whose ARGB equals the colour, so true means the colour was
    ''' drawn somewhere.
    ''' </summary>
    Private Shared Function Co_Mau(ByVal anh As Bitmap, ByVal mau As Color) As Boolean
        For x = 0 To anh.Width - 1
            For y = 0 To anh.Height - 1
                If anh.GetPixel(x, y).ToArgb() = mau.ToArgb() Then Return True
            Next
        Next
        Return False
    End Function

    ' Runs C1 and C2 of the kN-m model, clicks grid row hang, hands the editor to xuLy and then
    ' reads the grid's column cot.
    Private Shared Function Sua(ByVal hang As Integer, ByVal xuLy As Action(Of frmSectionEditor), Optional ByVal cot As Integer = 0) As Object()
        Dim luoi As Object() = Nothing
        Chay(Sub()
                 Thiet_Ke("frame-kN-m.mdb", "C1", "C2")
                 ' Rows follow the stories from the bottom, so clicking row 2 opens the editor for
                 ' STORY3.
                 Goi(Chinh().DataGrid, "OnCellClick", New DataGridViewCellEventArgs(0, hang))
                 luoi = Chinh().DataGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(cot).Value).ToArray()
             End Sub, Sub(f) xuLy(f))
        Return luoi
    End Function

    <Fact>
    Public Sub Diagram_DrawsEnvelopeAndLoadPoint()
        Dim anh As Bitmap = Nothing
        Chay(Sub()
                 Thiet_Ke("frame-kN-m.mdb", "C1", "C2")
                 Chinh().cboStory.SelectedItem = "STORY2"
                 Goi(Chinh().butVeBDTT, "OnClick", EventArgs.Empty)
             End Sub, Sub(f)
                          anh = CType(f, frmChart).picChart.Image
                          f.Close()
                      End Sub)
        ' Message boxes belong to the Windows Forms assembly, so Chay closes the two captioned
        ' WindowsApplication1; only the program's own diagram window reaches the handler.
        Assert.Equal({"WindowsApplication1", "WindowsApplication1", "Biểu đồ tương tác"}, HopThoai)
        Assert.True(Co_Mau(anh, Color.Blue))
        Assert.True(Co_Mau(anh, Color.Red))
    End Sub

    <Fact>
    Public Sub Editor_ShowsTheStoryAndRedrawsOnlyAcceptedSizes()
        Dim thay As New List(Of String)
        Sua(2, Sub(f)
                   thay.AddRange({f.lblStoryName.Text, f.txtCx.Text, f.txtCy.Text, f.cboNCx.Text, f.cboNCy.Text, f.cboFi.Text})
                   Assert.True(Co_Mau(f.picSection.Image, Color.Violet))
                   ' A zero width is refused with a notice and the box goes back to 0.3. A width
                   ' of 0.6 is accepted and makes the picture twice as wide as the 0.3 depth.
                   Go(f.txtCx, "0")
                   thay.Add(f.txtCx.Text)
                   Go(f.txtCx, "0.6")
                   thay.Add(f.picSection.Width / f.picSection.Height)
                   ' Five bars along Cx and three along Cy give 2*5 + 2*3 - 4 = 12 bars around the
                   ' perimeter.
                   f.cboNCx.SelectedItem = "5"
                   Goi(f.cboNCx, "OnDropDownClosed", EventArgs.Empty)
                   thay.Add(RebarNum)
                   ' A non-numeric depth is reset to 0.3 when the bar drop-down closes.
                   f.txtCy.Text = "x"
                   Goi(f.cboNCy, "OnDropDownClosed", EventArgs.Empty)
                   thay.Add(f.txtCy.Text)
                   f.Close()
               End Sub)
        Assert.Equal({"STORY3", "0.3", "0.3", "3", "3", "22", "0.3", "2", "12", "0.3"}, thay)
        Assert.Contains("Thông báo:", HopThoai)
    End Sub

    <Fact>
    Public Sub Ok_RechecksTheStoryWithTheGoverningCasesOwnColumn()
        Dim truoc As Decimal
        Dim sf = Sua(0, Sub(f)
                            truoc = DataMatrix(1, 0).B_NL.H_SF
                            Go(f.txtCx, "0.8")
                            f.txtCy.Text = "0.8"
                            Goi(f.butOK, "OnClick", EventArgs.Empty)
                        End Sub, 11)
        ' With a larger 0.8 by 0.8 section, story 1's factor in grid column 11 must rise above its
        ' old rounded value. The governing case is then picked again from all six cases; here it
        ' is C2's.
        Assert.True(sf(0) > Math.Round(truoc, 2))
        Assert.Equal({0.8D, 0.8D}, {DataMatrix(1, 0).A_TD.A_Cx, DataMatrix(1, 0).A_TD.B_Cy})
        Dim us = Enumerable.Range(1, 6).OrderBy(Function(t) DataMatrix(1, t).B_NL.H_SF).First()
        Assert.Equal({"C2", DataMatrix(1, us).E_ComboName}, {DataMatrix(1, 0).C_ColumnName, DataMatrix(1, 0).E_ComboName})
        Assert.Equal("C2", DataMatrix(1, us).C_ColumnName)
    End Sub

    <Fact>
    Public Sub ApplyToAll_SetsEveryStorysSectionButNotItsHeight()
        Dim cy = Sua(2, Sub(f)
                            Go(f.txtCx, "0.5")
                            f.txtCy.Text = "0.6"
                            Goi(f.butApDungTatCa, "OnClick", EventArgs.Empty)
                        End Sub, 3)
        ' Grid column 3 shows the depth of each story.
        Assert.Equal({0.6D, 0.6D, 0.6D}, cy)
        For k = 1 To 3
            Assert.Equal({0.5D, 0.6D}, {DataMatrix(k, 0).A_TD.A_Cx, DataMatrix(k, 0).A_TD.B_Cy})
        Next
        Assert.Equal({3.6D, 3.3D, 3.3D}, {DataMatrix(1, 0).A_TD.F_H, DataMatrix(2, 0).A_TD.F_H, DataMatrix(3, 0).A_TD.F_H})
    End Sub

    <Fact>
    Public Sub ApplyAbove_LeavesLowerStoriesAsTheyWere()
        Dim cx = Sua(1, Sub(f)
                            Go(f.txtCx, "0.5")
                            Goi(f.butApDungTangTren, "OnClick", EventArgs.Empty)
                        End Sub, 2)
        ' Editing STORY2 and applying upward changes STORY2 and STORY3 only, while STORY1 keeps
        ' 0.4.
        Assert.Equal({0.4D, 0.5D, 0.5D}, cx)
        Assert.Equal({0.4D, 0.5D, 0.5D}, {DataMatrix(1, 0).A_TD.A_Cx, DataMatrix(2, 0).A_TD.A_Cx, DataMatrix(3, 0).A_TD.A_Cx})
    End Sub
End Class
