Option Explicit On
Imports WindowsApplication1.molSYSVAR
Module molBDTT

    ''' <summary>
    ''' Fills BDTT(0 To SYS_BDTT_Num) for one neutral-axis angle in degrees, overwriting the
    ''' previous envelope.
    ''' </summary>
    Sub Tinh_BDTT(ByVal TD As Tiet_Dien_Info, ByVal Anfa As Decimal)
        If Anfa = 0 Then
            Call Tinh_BDTT_0(TD)
        ElseIf Anfa = 90 Then
            Call Tinh_BDTT_90(TD)
        ElseIf Math.Tan(Anfa * Math.PI / 180) >= TD.A_Cx / TD.B_Cy Then
            Call Tinh_BDTT_TH1(TD, Anfa)
        Else
            Call Tinh_BDTT_TH2(TD, Anfa)
        End If
    End Sub
    ''' <summary>
    ''' Writes the module-level RebarNum and Rebar_List, starting at index 1, which every envelope
    ''' routine reads.
    ''' </summary>
    Sub Xac_Dinh_Toa_Do_Cot_Thep(ByVal TD As Tiet_Dien_Info)
        Dim khoang_cach_c1 As Integer
        ' Corner bars are shared by two sides, so 4 are subtracted. Example: 3 by 3 gives 8 bars.
        ' Both counts must be at least 2, because the spacing divides by n - 1.
        RebarNum = TD.C_nSx * 2 + TD.D_nSy * 2 - 4
        For khoang_cach_c1 = 1 To RebarNum
            Rebar_List(khoang_cach_c1).A_Fi = TD.E_Fi
        Next
        ' Bar centres sit SYS_Ao + E_Fi / 2 in from each face, so this is the centre spacing
        ' between the outer bars.
        Dim Step_X = (TD.A_Cx - 2 * SYS_Ao - TD.E_Fi) / (TD.C_nSx - 1)
        Dim Step_Y = (TD.B_Cy - 2 * SYS_Ao - TD.E_Fi) / (TD.D_nSy - 1)

        ' Bars run round the perimeter: right side top to bottom, bottom side right to left, left
        ' side bottom to top, then top side left to right. Each corner is written once.
        For khoang_cach_c1 = 1 To TD.D_nSy
            Rebar_List(khoang_cach_c1).B_X = TD.A_Cx / 2 - SYS_Ao - TD.E_Fi / 2
            Rebar_List(khoang_cach_c1).C_Y = ((TD.D_nSy + 1) / 2 - khoang_cach_c1) * Step_Y
        Next
        For khoang_cach_c1 = TD.D_nSy + 1 To TD.C_nSx + TD.D_nSy - 1
            Rebar_List(khoang_cach_c1).C_Y = (-TD.B_Cy / 2) + SYS_Ao + TD.E_Fi / 2
            Rebar_List(khoang_cach_c1).B_X = ((TD.C_nSx - 1) / 2 - khoang_cach_c1 + TD.D_nSy) * Step_X
        Next
        For khoang_cach_c1 = TD.C_nSx + TD.D_nSy To TD.C_nSx + 2 * TD.D_nSy - 2
            Rebar_List(khoang_cach_c1).B_X = (-TD.A_Cx / 2) + SYS_Ao + TD.E_Fi / 2
            Rebar_List(khoang_cach_c1).C_Y = ((khoang_cach_c1 - TD.C_nSx) - 1.5 * TD.D_nSy + 1.5) * Step_Y
        Next
        For khoang_cach_c1 = TD.C_nSx + 2 * TD.D_nSy - 1 To 2 * TD.C_nSx + 2 * TD.D_nSy - 4
            Rebar_List(khoang_cach_c1).C_Y = TD.B_Cy / 2 - SYS_Ao - TD.E_Fi / 2
            Rebar_List(khoang_cach_c1).B_X = (khoang_cach_c1 - 1.5 * TD.C_nSx - 2 * TD.D_nSy + 2.5) * Step_X
        Next
    End Sub
    Sub Tinh_BDTT_0(ByVal TD As Tiet_Dien_Info)
        Call Xac_Dinh_Toa_Do_Cot_Thep(TD)
        Dim Cx As Object = TD.A_Cx, Cy As Object = TD.B_Cy
        Dim x0 As Object = Cx / 2, x9 As Object = -Cx / 2
        Dim step_x2, Ati, Mx_Ati, My_Ati, Rebar_N, Rebar_Mx, Si_Theo_Chenh_Lech_Bien_Do, tong_N, tong_Mx, tong_My, Ac, x_xi, x_Rebar, Rebar_F As Object
        Dim i, xi As Integer
        Rebar_F = Math.PI * (TD.E_Fi ^ 2) / 4
        For i = 0 To SYS_BDTT_Num
            ' The neutral axis moves from Cx/2 at i = 0 (nothing compressed) to -Cx/2 at i =
            ' SYS_BDTT_Num (all compressed).
            step_x2 = x0 + ((x9 - x0) * i) / SYS_BDTT_Num
            ' Centroid of the compressed strip, midway between the face and the neutral axis.
            Ac = Cx / 4 + step_x2 / 2
            Ati = ((Cx / 2) - step_x2) * Cy
            Rebar_N = SYS_Rb * Ati
            Mx_Ati = 0
            My_Ati = SYS_Rb * Ati * Ac
            x_xi = Cx / 2 - step_x2
            tong_N = 0
            tong_Mx = 0
            tong_My = 0
            For xi = 1 To RebarNum
                x_Rebar = Cx / 2 - Rebar_List(xi).B_X
                Si_Theo_Chenh_Lech_Bien_Do = (x_xi / x_Rebar)
                ' Bar stress from the relative depth, with tension positive, clipped to plus or
                ' minus SYS_Rs. A ratio equal to SYS_W gives zero stress. With SYS_W below 1.1,
                ' smaller ratios give tension.
                Rebar_Mx = SYS_Rsu * (SYS_W / Si_Theo_Chenh_Lech_Bien_Do - 1) / (1 - (SYS_W / 1.1))
                If Rebar_Mx > SYS_Rs Then Rebar_Mx = SYS_Rs
                If Rebar_Mx < -SYS_Rs Then Rebar_Mx = -SYS_Rs
                ' Tension lowers the axial capacity, so the stress is subtracted.
                tong_N = tong_N - Rebar_Mx * Rebar_F
                tong_My = tong_My - Rebar_Mx * Rebar_F * Rebar_List(xi).B_X
            Next
            BDTT(i).A_N = Rebar_N + tong_N
            BDTT(i).B_Mx = Mx_Ati + tong_Mx
            BDTT(i).C_My = My_Ati + tong_My
        Next
    End Sub
    Sub Tinh_BDTT_90(ByVal TD As Tiet_Dien_Info)
        Call Xac_Dinh_Toa_Do_Cot_Thep(TD)
        Dim Cx As Object = TD.A_Cx, Cy As Object = TD.B_Cy
        Dim y0 As Object = Cy / 2, y9 As Object = -Cy / 2
        Dim Rebar_N, Ati, Mx_Ati, My_Ati, Rebar_F, Rebar_Mx, Si_Theo_Chenh_Lech_Bien_Do, tong_N, tong_Mx, step_y2, y_xi, tong_My, Ac, y_Rebar As Object
        Dim i, xi As Integer
        Rebar_F = Math.PI * (TD.E_Fi ^ 2) / 4
        For i = 0 To SYS_BDTT_Num
            step_y2 = y0 + ((i) * (y9 - y0)) / SYS_BDTT_Num
            Ac = Cy / 4 + step_y2 / 2
            Ati = ((Cy / 2) - step_y2) * Cx
            Rebar_N = SYS_Rb * Ati
            Mx_Ati = SYS_Rb * Ati * Ac
            My_Ati = 0
            y_xi = Cy / 2 - step_y2
            tong_N = 0
            tong_Mx = 0
            tong_My = 0
            For xi = 1 To RebarNum
                y_Rebar = Cy / 2 - Rebar_List(xi).C_Y
                Si_Theo_Chenh_Lech_Bien_Do = (y_xi / y_Rebar)
                Rebar_Mx = SYS_Rsu * (SYS_W / Si_Theo_Chenh_Lech_Bien_Do - 1) / (1 - (SYS_W / 1.1))
                If Rebar_Mx > SYS_Rs Then Rebar_Mx = SYS_Rs
                If Rebar_Mx < -SYS_Rs Then Rebar_Mx = -SYS_Rs
                tong_N = tong_N - Rebar_Mx * Rebar_F
                tong_Mx = tong_Mx - Rebar_Mx * Rebar_F * Rebar_List(xi).C_Y
                tong_My = 0
            Next
            BDTT(i).A_N = Rebar_N + tong_N
            BDTT(i).B_Mx = Mx_Ati + tong_Mx
            BDTT(i).C_My = My_Ati + tong_My
        Next
    End Sub

    Sub Tinh_BDTT_TH1(ByVal TD As Tiet_Dien_Info, ByVal Anfa As Decimal)
        Call Xac_Dinh_Toa_Do_Cot_Thep(TD)
        Dim Cx As Object = TD.A_Cx, Cy As Object = TD.B_Cy
        Dim K, lamda, K2, lamda2, K3, lamda3 As Object
        'Tinh cac tham so Alpha,K,lamda
        Dim Rebar_F As Object = Math.PI * (TD.E_Fi ^ 2) / 4
        Dim Alpha As Object = -1 / Math.Tan(Anfa * Math.PI / 180)
        ' Intercepts of the line y = Alpha * x + c through each corner: x3 top-right, x4 top-left,
        ' x5 bottom-right, x6 bottom-left. x2 equals x3 and is the reference line for bar depths.
        Dim x2 As Object = Cy / 2 - Alpha * Cx / 2
        Dim x3 As Object = Cy / 2 - Alpha * Cx / 2
        Dim x4 As Object = Cy / 2 + Alpha * Cx / 2
        Dim x5 As Object = -Cy / 2 - Alpha * Cx / 2
        Dim x6 As Object = -Cy / 2 + Alpha * Cx / 2

        Dim step_y2, Canh_X, Canh_Y, F_Nen, F_Nhom_A, F_Nhom_B, F_Nhom_C, L0, alpha0 As Object
        Dim Rebar_Mx, Si_Theo_Chenh_Lech_Bien_Do As Object
        Dim i, Rebar_i As Integer
        'Ket thuc tinh cac tham so Alpha,K,lamda
        For i = 0 To SYS_BDTT_Num
            ' Sweeps the intercept from the top-right corner (nothing compressed) to the
            ' bottom-left corner (all compressed). At i = 0 no branch below matches, so only steel
            ' contributes.
            step_y2 = x3 + ((x6 - x3) * i) / SYS_BDTT_Num
            ' Legs of the compressed triangle at the top-right corner, along the top edge and the
            ' right edge.
            Canh_X = Cx / 2 - (Cy / 2 - step_y2) / Alpha
            Canh_Y = (Cy / 2 - Alpha * Cx / 2) - step_y2
            Dim Rebar_N2 As Object = 0, Rebar_Mx2 As Object = 0, Rebar_My2 As Object = 0
            'Truong hop 1
            If x3 > step_y2 And step_y2 >= x4 Then
                F_Nen = Canh_X * Canh_Y / 2
                lamda = Cx / 2 - Canh_X / 3
                K = Cy / 2 - Canh_Y / 3
                Rebar_N2 = SYS_Rb * F_Nen
                Rebar_Mx2 = SYS_Rb * F_Nen * K
                Rebar_My2 = SYS_Rb * F_Nen * lamda
            End If
            If x4 > step_y2 And step_y2 >= x5 Then
                lamda = Cx / 2 - Canh_X / 3
                K = Cy / 2 - Canh_Y / 3
                lamda2 = -Cx / 6 - Canh_X / 3
                K2 = Cy / 2 - (Canh_X - Cx) * Canh_Y / (3 * Canh_X)
                F_Nhom_A = Canh_Y * Canh_X / 2
                ' F_Nhom_B is the part of the triangle beyond the left edge, a similar triangle
                ' scaled by (Canh_X - Cx) / Canh_X. lamda2 and K2 give its centroid.
                F_Nhom_B = (Canh_X - Cx) ^ 2 * Canh_Y / (2 * Canh_X)
                F_Nen = F_Nhom_A - F_Nhom_B
                Rebar_N2 = SYS_Rb * F_Nen
                Rebar_Mx2 = SYS_Rb * (F_Nhom_A * K - F_Nhom_B * K2)
                Rebar_My2 = SYS_Rb * (F_Nhom_A * lamda - F_Nhom_B * lamda2)
            End If
            If x5 > step_y2 And step_y2 >= x6 Then
                lamda = Cx / 2 - Canh_X / 3
                K = Cy / 2 - Canh_Y / 3
                lamda2 = -Cx / 6 - Canh_X / 3
                K2 = Cy / 2 - (Canh_X - Cx) * Canh_Y / (3 * Canh_X)
                lamda3 = Cx / 2 - (Canh_Y - Cy) * Canh_X / (3 * Canh_Y)
                K3 = -Cy / 6 - Canh_Y / 3
                F_Nhom_A = Canh_Y * Canh_X / 2
                F_Nhom_B = (Canh_X - Cx) ^ 2 * Canh_Y / (2 * Canh_X)
                ' F_Nhom_C is the part beyond the bottom edge. lamda3 and K3 give its centroid.
                F_Nhom_C = (Canh_Y - Cy) ^ 2 * Canh_X / (2 * Canh_Y)
                F_Nen = F_Nhom_A - F_Nhom_B - F_Nhom_C
                Rebar_N2 = SYS_Rb * F_Nen
                Rebar_Mx2 = SYS_Rb * (F_Nhom_A * K - F_Nhom_B * K2 - F_Nhom_C * K3)
                Rebar_My2 = SYS_Rb * (F_Nhom_A * lamda - F_Nhom_B * lamda2 - F_Nhom_C * lamda3)
            End If

            Dim Rebar_N3 As Object = 0, Rebar_Mx3 As Object = 0, Rebar_My3 As Object = 0
            L0 = Math.Abs(Alpha * Cx / 2 - Cy / 2 + step_y2) / (Alpha ^ 2 + 1) ^ 0.5
            For Rebar_i = 1 To RebarNum
                ' Perpendicular distance from the bar to the line through the top-right corner
                ' parallel to the neutral axis. L0 is that distance for the neutral axis itself,
                ' so L0 over it is the bar's relative compression depth.
                alpha0 = Math.Abs(Alpha * Rebar_List(Rebar_i).B_X - Rebar_List(Rebar_i).C_Y + x2) / (Alpha ^ 2 + 1) ^ 0.5
                Si_Theo_Chenh_Lech_Bien_Do = L0 / alpha0
                Rebar_Mx = SYS_Rsu * (SYS_W / Si_Theo_Chenh_Lech_Bien_Do - 1) / (1 - (SYS_W / 1.1))
                If Rebar_Mx > SYS_Rs Then Rebar_Mx = SYS_Rs
                If Rebar_Mx < -SYS_Rs Then Rebar_Mx = -SYS_Rs
                Rebar_N3 = Rebar_N3 - Rebar_Mx * Rebar_F
                Rebar_Mx3 = Rebar_Mx3 - Rebar_Mx * Rebar_F * Rebar_List(Rebar_i).C_Y
                Rebar_My3 = Rebar_My3 - Rebar_Mx * Rebar_F * Rebar_List(Rebar_i).B_X
            Next
            BDTT(i).A_N = Rebar_N2 + Rebar_N3
            BDTT(i).B_Mx = Rebar_Mx2 + Rebar_Mx3
            BDTT(i).C_My = Rebar_My2 + Rebar_My3
        Next
    End Sub

    Sub Tinh_BDTT_TH2(ByVal TD As Tiet_Dien_Info, ByVal Anfa As Decimal)
        Call Xac_Dinh_Toa_Do_Cot_Thep(TD)
        Dim Cx As Object = TD.A_Cx, Cy As Object = TD.B_Cy
        Dim K, lamda, K2, lamda2, K3, lamda3 As Object
        'Tinh cac tham so Alpha,K,lamda
        Dim Rebar_F As Object = Math.PI * (TD.E_Fi ^ 2) / 4
        Dim Alpha As Object = -1 / Math.Tan(Anfa * Math.PI / 180)
        ' Same intercepts as in TH1, but here x4 is the bottom-right corner and x5 the top-left,
        ' because this axis reaches the bottom-right corner first.
        Dim x2 As Object = Cy / 2 - Alpha * Cx / 2
        Dim x3 As Object = Cy / 2 - Alpha * Cx / 2
        Dim x4 As Object = -Cy / 2 - Alpha * Cx / 2
        Dim x5 As Object = Cy / 2 + Alpha * Cx / 2
        Dim x6 As Object = -Cy / 2 + Alpha * Cx / 2

        Dim step_y2, Canh_X, Canh_Y, F_Nen, F_Nhom_A, F_Nhom_B, F_Nhom_C, L0, alpha_j As Object
        Dim Rebar_Mx, Si_Theo_Chenh_Lech_Bien_Do As Object
        Dim i, Rebar_i As Integer
        'Ket thuc tinh cac tham so Alpha,K,lamda
        For i = 0 To SYS_BDTT_Num
            step_y2 = x3 + ((x6 - x3) * i) / SYS_BDTT_Num
            Canh_X = Cx / 2 - (Cy / 2 - step_y2) / Alpha
            Canh_Y = (Cy / 2 - Alpha * Cx / 2) - step_y2
            Dim Rebar_N2 As Object = 0, Rebar_Mx2 As Object = 0, Rebar_My2 As Object = 0
            'Truong hop 1
            If x3 > step_y2 And step_y2 >= x4 Then
                F_Nen = Canh_X * Canh_Y / 2
                lamda = Cx / 2 - Canh_X / 3
                K = Cy / 2 - Canh_Y / 3
                Rebar_N2 = SYS_Rb * F_Nen
                Rebar_Mx2 = SYS_Rb * F_Nen * K
                Rebar_My2 = SYS_Rb * F_Nen * lamda
            End If
            If x4 > step_y2 And step_y2 >= x5 Then
                lamda = Cx / 2 - Canh_X / 3
                K = Cy / 2 - Canh_Y / 3
                lamda3 = Cx / 2 - (Canh_Y - Cy) * Canh_X / (3 * Canh_Y)
                K3 = -Cy / 6 - Canh_Y / 3
                F_Nhom_A = Canh_Y * Canh_X / 2
                F_Nhom_C = (Canh_Y - Cy) ^ 2 * Canh_X / (2 * Canh_Y)
                F_Nen = F_Nhom_A - F_Nhom_C
                Rebar_N2 = SYS_Rb * F_Nen
                Rebar_Mx2 = SYS_Rb * (F_Nhom_A * K - F_Nhom_C * K3)
                Rebar_My2 = SYS_Rb * (F_Nhom_A * lamda - F_Nhom_C * lamda3)
            End If
            If x5 > step_y2 And step_y2 >= x6 Then
                lamda = Cx / 2 - Canh_X / 3
                K = Cy / 2 - Canh_Y / 3
                lamda2 = -Cx / 6 - Canh_X / 3
                K2 = Cy / 2 - (Canh_X - Cx) * Canh_Y / (3 * Canh_X)
                lamda3 = Cx / 2 - (Canh_Y - Cy) * Canh_X / (3 * Canh_Y)
                K3 = -Cy / 6 - Canh_Y / 3
                F_Nhom_A = Canh_Y * Canh_X / 2
                F_Nhom_B = (Canh_X - Cx) ^ 2 * Canh_Y / (2 * Canh_X)
                F_Nhom_C = (Canh_Y - Cy) ^ 2 * Canh_X / (2 * Canh_Y)
                F_Nen = F_Nhom_A - F_Nhom_B - F_Nhom_C
                Rebar_N2 = SYS_Rb * F_Nen
                Rebar_Mx2 = SYS_Rb * (F_Nhom_A * K - F_Nhom_B * K2 - F_Nhom_C * K3)
                Rebar_My2 = SYS_Rb * (F_Nhom_A * lamda - F_Nhom_B * lamda2 - F_Nhom_C * lamda3)
            End If

            Dim Rebar_N3 As Object = 0, Rebar_Mx3 As Object = 0, Rebar_My3 As Object = 0
            L0 = Math.Abs(Alpha * Cx / 2 - Cy / 2 + step_y2) / (Alpha ^ 2 + 1) ^ 0.5
            For Rebar_i = 1 To RebarNum
                alpha_j = Math.Abs(Alpha * Rebar_List(Rebar_i).B_X - Rebar_List(Rebar_i).C_Y + x2) / (Alpha ^ 2 + 1) ^ 0.5
                Si_Theo_Chenh_Lech_Bien_Do = L0 / alpha_j
                Rebar_Mx = SYS_Rsu * (SYS_W / Si_Theo_Chenh_Lech_Bien_Do - 1) / (1 - (SYS_W / 1.1))
                If Rebar_Mx > SYS_Rs Then Rebar_Mx = SYS_Rs
                If Rebar_Mx < -SYS_Rs Then Rebar_Mx = -SYS_Rs
                Rebar_N3 = Rebar_N3 - Rebar_Mx * Rebar_F
                Rebar_Mx3 = Rebar_Mx3 - Rebar_Mx * Rebar_F * Rebar_List(Rebar_i).C_Y
                Rebar_My3 = Rebar_My3 - Rebar_Mx * Rebar_F * Rebar_List(Rebar_i).B_X
            Next
            BDTT(i).A_N = Rebar_N2 + Rebar_N3
            BDTT(i).B_Mx = Rebar_Mx2 + Rebar_Mx3
            BDTT(i).C_My = Rebar_My2 + Rebar_My3
        Next
    End Sub
    Sub Tinh_He_So_Uon_Doc(ByVal TD As Tiet_Dien_Info, ByRef NL As Cap_Noi_Luc_Info)
        Dim Eo_Max, DoLechTam_eo, Ha, E, I2, FI As Object
        'X
        DoLechTam_eo = NL.B_Mx / Math.Abs(NL.A_N)
        ' Accidental eccentricity is the larger of effective length 0.7 * F_H over 600 and depth
        ' over 30. Example: F_H = 3.6 and B_Cy = 0.3 give 0.0042 and 0.01, so Ha = 0.01.
        Ha = Math.Max(0.7 * CDbl(TD.F_H) / 600, CDbl(TD.B_Cy / 30))
        Eo_Max = Math.Max(DoLechTam_eo, Ha)
        ' Example: Eo_Max = B_Cy gives (0.2 + 1.05) / 2.5 = 0.5, and Eo_Max = 0 gives 1.05.
        E = (0.2 * Eo_Max + 1.05 * CDbl(TD.B_Cy)) / (1.5 * Eo_Max + TD.B_Cy)
        I2 = CDbl(TD.A_Cx) * TD.B_Cy ^ 3 / 12
        FI = 2.5 * E * SYS_Eb * I2 / (0.7 * CDbl(TD.F_H)) ^ 2
        ' Slenderness below 8 skips magnification; 3.6 * 0.7 / 0.3 = 8.4 would magnify. Eta grows
        ' without bound as A_N nears FI.
        If (CDbl(TD.F_H)) * 0.7 / TD.B_Cy < 8 Then
            NL.D_EtaX = 1
        Else
            NL.D_EtaX = 1 / (1 - NL.A_N / FI)
        End If
        NL.E_EoX = Eo_Max

        'Y
        DoLechTam_eo = NL.C_My / Math.Abs(NL.A_N)
        Ha = Math.Max(0.7 * CDbl(TD.F_H) / 600, CDbl(TD.A_Cx / 30))
        Eo_Max = Math.Max(DoLechTam_eo, Ha)
        E = (0.2 * Eo_Max + 1.05 * CDbl(TD.A_Cx)) / (1.5 * Eo_Max + TD.A_Cx)
        I2 = CDbl(TD.B_Cy) * TD.A_Cx ^ 3 / 12
        FI = 2.5 * E * SYS_Eb * I2 / (0.7 * CDbl(TD.F_H)) ^ 2
        If (CDbl(TD.F_H)) * 0.7 / TD.A_Cx < 8 Then
            NL.F_EtaY = 1
        Else
            NL.F_EtaY = 1 / (1 - NL.A_N / FI)
        End If
        NL.G_EoY = Eo_Max

    End Sub
    Sub Tinh_He_So_An_Toan(ByVal TD As Tiet_Dien_Info, ByRef NL As Cap_Noi_Luc_Info)
        Call Tinh_He_So_Uon_Doc(TD, NL)
        Dim M_Z, Mx_toi_han, My_toi_han, Mprie, N_, KC_Gioi_Han, KC_Tac_Dung As Object
        Dim bbtheocy, MZ_X, Ntren_voi_ly_thuyet As Object
        Dim i As Integer
        N_ = NL.A_N
        ' EoX and EoY are never below Ha, so both moments are nonzero whenever N is, and MZ_X > 0.
        Mx_toi_han = N_ * NL.D_EtaX * NL.E_EoX
        My_toi_han = N_ * NL.F_EtaY * NL.G_EoY
        MZ_X = (Mx_toi_han ^ 2 + My_toi_han ^ 2) ^ 0.5
        bbtheocy = N_ / MZ_X
        ' The axis angle follows the magnified moment. With positive moments, Mx = 0 gives 0 (My
        ' only, as in Tinh_BDTT_0) and My = 0 gives 90 (Mx only).
        Call Tinh_BDTT(TD, Math.Atan2(Mx_toi_han, My_toi_han) * 180 / Math.PI)
        ' Largest axial force and largest resultant moment on the envelope. They only scale N and
        ' M to comparable size.
        Dim My_max As Object = 0, FXMmax As Object = 0
        For i = 0 To SYS_BDTT_Num
            Ntren_voi_ly_thuyet = BDTT(i).A_N
            Mprie = ((BDTT(i).B_Mx) ^ 2 + (BDTT(i).C_My) ^ 2) ^ 0.5
            If My_max < Ntren_voi_ly_thuyet Then
                My_max = Ntren_voi_ly_thuyet
            End If
            If FXMmax < Mprie Then
                FXMmax = Mprie
            End If
        Next

        For i = 0 To SYS_BDTT_Num - 1
            Ntren_voi_ly_thuyet = BDTT(i).A_N
            Mprie = ((BDTT(i).B_Mx) ^ 2 + (BDTT(i).C_My) ^ 2) ^ 0.5
            Dim Ntren_voi_ly_thuyet_1 As Object = BDTT(i + 1).A_N
            Dim Mprie1 As Object = ((BDTT(i + 1).B_Mx) ^ 2 + (BDTT(i + 1).C_My) ^ 2) ^ 0.5
            ' Finds the segment where N/M passes from at or below the load ratio to above it.
            If ((Ntren_voi_ly_thuyet / Mprie <= bbtheocy) And (Ntren_voi_ly_thuyet_1 / Mprie1 > bbtheocy)) Then
                ' Intersects the load ray N = bbtheocy * M with the envelope segment from point i
                ' to point i + 1. M_Z is the resultant moment at that crossing.
                M_Z = (Mprie / (Mprie - Mprie1) + (Ntren_voi_ly_thuyet / (Ntren_voi_ly_thuyet_1 - Ntren_voi_ly_thuyet))) / (bbtheocy / (Ntren_voi_ly_thuyet_1 - Ntren_voi_ly_thuyet) + (1 / (Mprie - Mprie1)))
                Dim Mprie0 As Object = bbtheocy * M_Z
                KC_Gioi_Han = ((Mprie0 / My_max) ^ 2 + (M_Z / FXMmax) ^ 2) ^ 0.5
                KC_Tac_Dung = ((N_ / My_max) ^ 2 + (MZ_X / FXMmax) ^ 2) ^ 0.5
                ' Both points lie on the same ray, so dividing by My_max and FXMmax cancels out
                ' and SF equals M_Z / MZ_X. Example: a crossing at M_Z = 200 with MZ_X = 100 gives
                ' SF = 2. If no segment crosses, H_SF keeps its earlier value. With several
                ' crossings, the last one wins.
                NL.H_SF = KC_Gioi_Han / KC_Tac_Dung ' SF
            End If

        Next

    End Sub
    Sub Tinh_He_So_An_Toan_Theo_Muy(ByRef TD As Tiet_Dien_Info, ByRef NL As Cap_Noi_Luc_Info, ByVal tMuy As Decimal)
        Dim nx0, ny0, tsd, phuongAfi, Astt As Object
        ' One bar per 120 of side after scaling by 1000, plus one. Example: A_Cx = 0.4 gives
        ' Int(3.33) + 1 = 4.
        nx0 = Int(TD.A_Cx * 1000 / 120) + 1
        ny0 = Int(TD.B_Cy * 1000 / 120) + 1
        ' TD is ByRef, so the caller keeps the bar counts, diameter and Astt chosen here.
        TD.C_nSx = nx0
        TD.D_nSy = ny0
        tsd = tMuy
        Astt = tsd * TD.A_Cx * TD.B_Cy
        phuongAfi = Astt / (2 * TD.C_nSx + 2 * TD.D_nSy - 4)
        ' Total steel Muy * Cx * Cy is shared equally by all bars, and the diameter comes from one
        ' bar's area. Example: 0.4 by 0.4 with Muy = 0.02 and 12 bars gives Fi of about 0.0184.
        TD.E_Fi = (4 * phuongAfi / Math.PI) ^ 0.5
        Call Tinh_He_So_An_Toan(TD, NL)
        TD.G_Astt = Astt
    End Sub
End Module
