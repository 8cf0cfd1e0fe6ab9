''' <summary>
''' Draws the two pictures this program shows: a chart of section points (axial force N against
''' resultant moment) and a scaled cross-section with rebar circles. Add_Line and Add_SNode each
''' open a Graphics on the given bitmap, draw one shape and dispose everything they created. The
''' Doi_* functions convert between values and chart pixels using the shared scale factors
''' SYS_Chart_Mf and SYS_Chart_Nf and a 30-pixel margin, so Draw_BDTT sets those factors before
''' converting any point. Each drawing routine builds a new bitmap and assigns it to its picture box
''' at the end.
''' </summary>
Module molDraw
    Public Sub Add_Line(ByRef bm As Bitmap, ByVal X1 As Decimal, ByVal Y1 As Decimal, ByVal X2 As Decimal, ByVal Y2 As Decimal, ByVal tColor As Color, ByVal tWidth As Integer)
        Dim drawGraphics As Graphics
        Dim drawPen As New Pen(tColor, tWidth)
        drawGraphics = Graphics.FromImage(bm)

        drawGraphics.DrawLine(drawPen, X1, Y1, X2, Y2)
        drawPen.Dispose()
        drawGraphics.Dispose()
    End Sub

    Public Sub Add_SNode(ByRef bm As Bitmap, ByVal X As Decimal, ByVal Y As Decimal, ByVal D As Decimal)
        Dim drawGraphics As Graphics
        Dim drawPen As New Pen(Color.Red, 2)
        Dim drawBrush As New SolidBrush(Color.Violet)

        drawGraphics = Graphics.FromImage(bm)

        ' Offsetting the bounding box by D/2 centres a circle of diameter D on (X, Y). The fill is
        ' drawn after the outline, so it covers the inner half of the red stroke.
        drawGraphics.DrawEllipse(drawPen, X - D / 2, Y - D / 2, D, D)
        drawGraphics.FillEllipse(drawBrush, X - D / 2, Y - D / 2, D, D)
        drawBrush.Dispose()
        drawPen.Dispose()
        drawGraphics.Dispose()
    End Sub

    Public Function Doi_M_X(ByVal M)
        ' For example, with SYS_Chart_Mf = 2 and M = 10, X is 10*2+30 = 50.
        Return M * SYS_Chart_Mf + 30
    End Function

    Public Function Doi_N_Y(ByVal N)
        Dim H
        H = frmChart.picChart.Height
        ' Pixel Y grows downward, so N is subtracted from the height to plot upward. With H = 400,
        ' SYS_Chart_Nf = 2 and N = 50, Y is 400-100-30 = 270.
        Return H - N * SYS_Chart_Nf - 30
    End Function

    Public Function Doi_X_M(ByVal X)
        ' Inverse of Doi_M_X.
        Return (X - 30) / SYS_Chart_Mf
    End Function

    Public Function Doi_Y_N(ByVal Y)
        Dim H
        H = frmChart.picChart.Height
        ' Inverse of Doi_N_Y.
        Return (H - 30 - Y) / SYS_Chart_Nf
    End Function

    ''''' Ve bieu do tuong tac dan hoi
    Public Sub Draw_BDTT(ByVal TD As Tiet_Dien_Info, ByVal NL As Cap_Noi_Luc_Info)
        Dim pW As Integer = frmChart.picChart.Width
        Dim pH As Integer = frmChart.picChart.Height
        Dim objBitmap As Bitmap = New Bitmap(pW, pH)

        Dim i As Integer
        Dim Mx_toi_han, My_toi_han, X1, Y1, M_
        Dim N1, N2, M1, M2
        Dim X2, Y2

        Call Tinh_He_So_Uon_Doc(TD, NL)

        N2 = NL.A_N
        Mx_toi_han = N2 * NL.D_EtaX * NL.E_EoX
        My_toi_han = N2 * NL.F_EtaY * NL.G_EoY
        ' M_ is the resultant of the two moment products and is plotted against N2.
        M_ = (Mx_toi_han ^ 2 + My_toi_han ^ 2) ^ 0.5

        ' Mx is the first Atan2 argument, so the angle in degrees is measured from the My axis.
        Call Tinh_BDTT(TD, Math.Atan2(Mx_toi_han, My_toi_han) * 180 / Math.PI)

        Call MsgBox(TD.F_H)
        Call MsgBox(NL.D_EtaX)

        N1 = 0
        M1 = 0
        ' Both maxima start at 0, so the scale always includes the origin.
        For i = 0 To SYS_BDTT_Num
            If N1 < BDTT(i).A_N Then
                N1 = BDTT(i).A_N
            End If
            If M1 < (BDTT(i).B_Mx ^ 2 + BDTT(i).C_My ^ 2) ^ 0.5 Then
                M1 = (BDTT(i).B_Mx ^ 2 + BDTT(i).C_My ^ 2) ^ 0.5
            End If
        Next

        ' These factors fit the largest values inside a 30-pixel margin on each side. For example,
        ' with pH = 460 and N1 = 200, SYS_Chart_Nf is 2.
        SYS_Chart_Nf = (pH - 60) / N1
        SYS_Chart_Mf = (pW - 60) / M1

        ' Each step joins point i to point i+1, so the loop stops one entry short of SYS_BDTT_Num.
        For i = 0 To SYS_BDTT_Num - 1
            N1 = BDTT(i).A_N
            M1 = (BDTT(i).B_Mx ^ 2 + BDTT(i).C_My ^ 2) ^ 0.5
            X1 = Doi_M_X(M1)
            Y1 = Doi_N_Y(N1)
            N1 = BDTT(i + 1).A_N
            M1 = (BDTT(i + 1).B_Mx ^ 2 + BDTT(i + 1).C_My ^ 2) ^ 0.5
            ' A segment whose end point has negative N is not drawn.
            If N1 < 0 Then
            Else
                X2 = Doi_M_X(M1)
                Y2 = Doi_N_Y(N1)

                Call Add_Line(objBitmap, X1, Y1, X2, Y2, Color.Blue, 2)

            End If

        Next

        X1 = Doi_M_X(M_)
        Y1 = Doi_N_Y(N2)
        ' Draws a 10-pixel red plus sign at the load point.
        Call Add_Line(objBitmap, X1 - 5, Y1, X1 + 5, Y1, Color.Red, 4)
        Call Add_Line(objBitmap, X1, Y1 - 5, X1, Y1 + 5, Color.Red, 4)

        ' He toa do Oxy
        M1 = Doi_M_X(0)
        N1 = Doi_N_Y(0)
        ' Draws a brown ray from the origin through the load point, extended twenty times so it
        ' reaches past the curve.
        M2 = Doi_M_X(M_ * 20)
        N2 = Doi_N_Y(N2 * 20)
        Call Add_Line(objBitmap, M1, N1, M2, N2, Color.Brown, 1)

        Call Add_Line(objBitmap, 30, pH - 30, pW - 20, pH - 30, Color.Black, 1)
        Call Add_Line(objBitmap, 30, pH - 30, 30, 20, Color.Black, 1)

        frmChart.picChart.Image = objBitmap

    End Sub

    Public Sub Draw_Section(ByVal TD As molSYSVAR.Tiet_Dien_Info)
        Dim i As Integer
        ' The larger dimension sets the scale, so the section fits the panel height minus 60
        ' pixels.
        If TD.A_Cx < TD.B_Cy Then
            SYS_Section_SF = (frmSectionEditor.picSectionGround.Height - 60) / TD.B_Cy
        Else
            SYS_Section_SF = (frmSectionEditor.picSectionGround.Height - 60) / TD.A_Cx
        End If

        With frmSectionEditor.picSection
            .Height = TD.B_Cy * SYS_Section_SF
            .Width = TD.A_Cx * SYS_Section_SF
            ' Centres the section inside its panel.
            .Top = frmSectionEditor.picSectionGround.Height / 2 - .Height / 2
            .Left = frmSectionEditor.picSectionGround.Width / 2 - .Width / 2
        End With

        Dim pW As Integer = frmSectionEditor.picSection.Width
        Dim pH As Integer = frmSectionEditor.picSection.Height
        Dim objBitmap As Bitmap = New Bitmap(pW, pH)


        Call Xac_Dinh_Toa_Do_Cot_Thep(TD)

        For i = 1 To RebarNum
            ' Rebar coordinates are taken from the section centre. Because pixel Y grows downward,
            ' a positive C_Y is drawn below the centre, and A_Fi is scaled to the circle diameter.
            Call Add_SNode(objBitmap, Rebar_List(i).B_X * SYS_Section_SF + pW / 2, Rebar_List(i).C_Y * SYS_Section_SF + pH / 2, Rebar_List(i).A_Fi * SYS_Section_SF)
        Next

        frmSectionEditor.picSection.Image = objBitmap

    End Sub

End Module
