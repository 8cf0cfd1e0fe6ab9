Imports ClosedXML.Excel

''' <summary>
''' Checks the Excel export. One copy of the template is written per used story, named from the
''' column name box and the story, with the materials, section, governing case and six load cases in
''' fixed cells. With no template, the export is refused with a notice and the folder stays empty.
''' </summary>
Public Class XuatTests

    <Fact>
    Public Sub Export_WritesACopyOfTheTemplatePerStoryWithTheRunsValues()
        Dim thuMuc = IO.Path.Combine(IO.Path.GetTempPath(), "xuat-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(thuMuc)
        Chay(Sub()
                 Thiet_Ke("frame-kN-m.mdb", "C1", "C2")
                 Chinh().txtColumnName.Text = "Cot A"
                 SYS_Export_Path = thuMuc & "\"
                 For i = 1 To Story_Num
                     If DataMatrix(i, 0).F_InUsed Then Export(i)
                 Next
                 ' The name box goes back to C-1 so later tests see the default.
                 Chinh().txtColumnName.Text = "C-1"
             End Sub)
        Assert.Equal({"Cot A STORY1.xlsm", "Cot A STORY2.xlsm", "Cot A STORY3.xlsm"}, IO.Directory.GetFiles(thuMuc).Select(Function(t) IO.Path.GetFileName(t)).OrderBy(Function(t) t))
        For k = 1 To 3
            Using tep As New XLWorkbook(IO.Path.Combine(thuMuc, "Cot A STORY" & k & ".xlsm"))
                Dim o = Function(dia As String) tep.Worksheet(1).Cell(dia).Value.ToString()
                Dim so = Function(dia As String) CDec(tep.Worksheet(1).Cell(dia).Value.GetNumber())
                Dim td = DataMatrix(k, 0).A_TD
                Assert.Equal({"Cot A", "STORY" & k, "B20", "AII"}, {o("C3"), o("C4"), o("F7"), o("F9")})
                ' The diameter lands in K18 multiplied by 1000, and the default Ao text 0.025
                ' reads back as a number.
                Assert.Equal({td.A_Cx, td.B_Cy, 0.025D, td.C_nSx, td.D_nSy, td.E_Fi * 1000}, {so("K12"), so("K13"), so("K14"), so("K16"), so("K17"), so("K18")})
                Assert.Equal({DataMatrix(k, 0).C_ColumnName, DataMatrix(k, 0).E_ComboName}, {o("B23"), o("F23")})
                Assert.Equal(DataMatrix(k, 0).B_NL.A_N, so("H23"))
                For t = 1 To 6
                    Dim nl = DataMatrix(k, t).B_NL
                    ' Rows 63 to 68 hold cases 1 to 6, numbered in column B. Column N gives the
                    ' bar count as 2*nSx + 2*nSy - 4, so 3 by 3 bars of 0.022 read 8f22.
                    Assert.Equal({t.ToString(), DataMatrix(k, t).C_ColumnName, DataMatrix(k, t).E_ComboName}, {o("B" & 62 + t), o("D" & 62 + t), o("F" & 62 + t)})
                    Assert.Equal({nl.A_N, nl.B_Mx, nl.C_My, nl.H_SF}, {so("H" & 62 + t), so("J" & 62 + t), so("L" & 62 + t), so("R" & 62 + t)})
                    Assert.Equal((2 * td.C_nSx + 2 * td.D_nSy - 4) & "f" & Int(td.E_Fi * 1000), o("N" & 62 + t))
                Next
                ' Row 69 stays empty, so nothing is written past the six cases.
                Assert.Equal("", o("B69"))
            End Using
        Next
    End Sub

    <Fact>
    Public Sub Export_WithoutTemplate_IsRefusedAndWritesNothing()
        Dim mau = SYS_Excel_Form
        Dim thuMuc = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "xuat-" & Guid.NewGuid().ToString("N"))).FullName
        Chay(Sub()
                 Thiet_Ke("frame-kN-m.mdb", "C1")
                 SYS_Export_Path = thuMuc
                 ' A template path inside a folder that does not exist makes the export show its
                 ' notice and write nothing.
                 SYS_Excel_Form = IO.Path.Combine(IO.Path.GetTempPath(), "khong-co", "ExcelForm.xlsm")
                 Goi(Chinh().butExport, "OnClick", EventArgs.Empty)
             End Sub)
        SYS_Excel_Form = mau
        Assert.Equal({"Thông báo:"}, HopThoai)
        Assert.Empty(IO.Directory.GetFileSystemEntries(thuMuc))
    End Sub
End Class
