''' <summary>
''' Checks the main window's start-up: the default concrete and steel choices, the material values
''' they set, and the ratio limits. It also checks that one notice appears when no Excel template is
''' found. A second test checks that choosing B30 and AIII updates the values, then puts the
''' defaults back for later tests.
''' </summary>
Public Class BatDauTests

    <Fact>
    Public Sub Start_SetsDefaults_AndWarnsWithoutTemplate()
        Dim cu = Environment.CurrentDirectory, mau = SYS_Excel_Form
        Chay(Sub()
                 ' The temporary folder holds no template, so start-up raises the notice; the
                 ' directory is restored straight after Show.
                 Environment.CurrentDirectory = IO.Path.GetTempPath()
                 Dim f As New frmMain
                 f.Show()
                 Environment.CurrentDirectory = cu
                 Assert.Equal("B20", f.cboCapBeTong.Text)
                 Assert.Equal(11500, SYS_Rb)
                 Assert.Equal(27000000, SYS_Eb)
                 Assert.Equal(0.758, SYS_W, 6)
                 Assert.Equal("AII", SYS_MacThep)
                 Assert.Equal(280000, SYS_Rs)
                 Assert.Equal(0.005D, SYS_Muy_min)
                 Assert.Equal(0.06D, SYS_Muy_max)
                 Assert.Equal("0.025", SYS_Ao)
                 f.Close()
             End Sub)
        SYS_Excel_Form = mau
        Assert.Equal({"Thông báo:"}, HopThoai)
    End Sub

    <Fact>
    Public Sub Materials_SetRbEbWAndRs()
        Chay(Sub()
                 Chinh().Show()
                 Chinh().cboCapBeTong.SelectedItem = "B30"
                 Chinh().cboMacThep.SelectedItem = "AIII"
                 Assert.Equal(17000, SYS_Rb)
                 Assert.Equal(32500000, SYS_Eb)
                 Assert.Equal(0.714, SYS_W, 6)
                 Assert.Equal(365000, SYS_Rs)
                 Chinh().cboCapBeTong.SelectedItem = "B20"
                 Chinh().cboMacThep.SelectedItem = "AII"
             End Sub)
    End Sub
End Class
