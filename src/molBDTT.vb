' Builds a strength envelope for a rectangular reinforced section and uses it to rate one load
' case. The envelope is a list of points, each holding an axial force with moments Mx and My.
' Tinh_BDTT picks a builder by the moment angle. Each builder first lays out the bars with
' Xac_Dinh_Toa_Do_Cot_Thep, filling the shared Rebar_List and RebarNum. It then moves the neutral
' axis across the section in SYS_BDTT_Num steps and writes concrete plus bar resultants into BDTT.
' Tinh_He_So_An_Toan magnifies the moments, rebuilds BDTT at the resulting angle and intersects
' the load ray with it. Tinh_He_So_An_Toan_Theo_Muy sizes the bars from a steel ratio before doing
' that.
Option Explicit On
Imports WindowsApplication1.molSYSVAR
Module molBDTT

    ''' <summary>
    ''' Anfa is in degrees. It measures the moment direction from the My axis toward the Mx axis, as
    ''' set up by the Atan2 call in Tinh_He_So_An_Toan. Only exactly 0 and exactly 90 reach the
    ''' single-axis builders.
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
    ''' Coordinates are measured from the section centre. Each bar centre sits SYS_Ao + Fi/2 in from
    ''' the faces. Bars run down the right side, leftward along the bottom, up the left side, then
    ''' rightward along the top.
    ''' </summary>
    Sub Xac_Dinh_Toa_Do_Cot_Thep(ByVal TD As Tiet_Dien_Info)
        Dim Rebar_i As Integer
        ' Corner bars are shared by two sides, hence the minus 4. Example: nSx = 4 and nSy = 3
        ' gives 10 bars.
        RebarNum = TD.C_nSx * 2 + TD.D_nSy * 2 - 4
        For Rebar_i = 1 To RebarNum
            Rebar_List(Rebar_i).A_Fi = TD.E_Fi
        Next
        ' Centre-to-centre spacing along a side, which needs at least two bars per side. A single
        ' bar would divide by zero.
        Dim Step_X = (TD.A_Cx - 2 * SYS_Ao - TD.E_Fi) / (TD.C_nSx - 1)
        Dim Step_Y = (TD.B_Cy - 2 * SYS_Ao - TD.E_Fi) / (TD.D_nSy - 1)

        ' Right column, indices 1..nSy, running top to bottom. Index 1 has Y = +(nSy-1)/2 steps.
        For Rebar_i = 1 To TD.D_nSy
            Rebar_List(Rebar_i).B_X = TD.A_Cx / 2 - SYS_Ao - TD.E_Fi / 2
            Rebar_List(Rebar_i).C_Y = ((TD.D_nSy + 1) / 2 - Rebar_i) * Step_Y
        Next
        ' Bottom row, nSx-1 bars. It starts one step left of the bottom-right corner, which is
        ' already taken, and ends at the bottom-left corner.
        For Rebar_i = TD.D_nSy + 1 To TD.C_nSx + TD.D_nSy - 1
            Rebar_List(Rebar_i).C_Y = (-TD.B_Cy / 2) + SYS_Ao + TD.E_Fi / 2
            Rebar_List(Rebar_i).B_X = ((TD.C_nSx - 1) / 2 - Rebar_i + TD.D_nSy) * Step_X
        Next
        ' Left column, nSy-1 bars. It starts one step above the bottom-left corner and ends at the
        ' top-left corner.
        For Rebar_i = TD.C_nSx + TD.D_nSy To TD.C_nSx + 2 * TD.D_nSy - 2
            Rebar_List(Rebar_i).B_X = (-TD.A_Cx / 2) + SYS_Ao + TD.E_Fi / 2
            Rebar_List(Rebar_i).C_Y = ((Rebar_i - TD.C_nSx) - 1.5 * TD.D_nSy + 1.5) * Step_Y
        Next
        ' Top row, nSx-2 bars, lying strictly between the two top corners. The last index equals
        ' RebarNum.
        For Rebar_i = TD.C_nSx + 2 * TD.D_nSy - 1 To 2 * TD.C_nSx + 2 * TD.D_nSy - 4
            Rebar_List(Rebar_i).C_Y = TD.B_Cy / 2 - SYS_Ao - TD.E_Fi / 2
            Rebar_List(Rebar_i).B_X = (Rebar_i - 1.5 * TD.C_nSx - 2 * TD.D_nSy + 2.5) * Step_X
        Next
    End Sub
    ''' <summary>
    ''' Neutral axis parallel to Y. It moves from the right face x = Cx/2, where there is no
    ''' compression, to the left face, where the whole section is compressed. Because of this, only
    ''' My is produced and Mx stays zero.
    ''' </summary>
    Sub Tinh_BDTT_0(ByVal TD As Tiet_Dien_Info)
        Call Xac_Dinh_Toa_Do_Cot_Thep(TD)
        Dim Cx As Object = TD.A_Cx, Cy As Object = TD.B_Cy
        Dim x0 As Object = Cx / 2, x9 As Object = -Cx / 2
        Dim step_x2, Ati, Mx_Ati, My_Ati, N_Ati, Si, Ksi, tong_N, tong_Mx, tong_My, Ac, x_xi, x_Rebar, Rebar_F As Object
        Dim i, xi As Integer
        ' Area of a single bar. All bars share this diameter.
        Rebar_F = Math.PI * (TD.E_Fi ^ 2) / 4
        For i = 0 To SYS_BDTT_Num
            ' Position of the neutral axis at step i. It moves evenly from +Cx/2 at i = 0 to -Cx/2
            ' at i = SYS_BDTT_Num.
            step_x2 = x0 + ((x9 - x0) * i) / SYS_BDTT_Num
            ' Midpoint of the compressed strip between step_x2 and Cx/2. Example: Cx = 0.4 and
            ' step_x2 = 0 gives Ac = 0.1 and area 0.2·Cy.
            Ac = Cx / 4 + step_x2 / 2
            Ati = ((Cx / 2) - step_x2) * Cy
            N_Ati = SYS_Rb * Ati
            Mx_Ati = 0
            My_Ati = SYS_Rb * Ati * Ac
            x_xi = Cx / 2 - step_x2
            tong_N = 0
            tong_Mx = 0
            tong_My = 0
            For xi = 1 To RebarNum
                x_Rebar = Cx / 2 - Rebar_List(xi).B_X
                ' Ratio of compression depth to the bar's depth, both measured from the compressed
                ' right face.
                Ksi = (x_xi / x_Rebar)
                ' Bar stress from relative depth. It is zero when Ksi = SYS_W, grows as Ksi falls
                ' below SYS_W and turns negative above it. The clamp keeps it within ±SYS_Rs.
                Si = SYS_Rsu * (SYS_W / Ksi - 1) / (1 - (SYS_W / 1.1))
                If Si > SYS_Rs Then Si = SYS_Rs
                If Si < -SYS_Rs Then Si = -SYS_Rs
                ' Positive Si is subtracted from the concrete's compressive force, so it acts as
                ' tension.
                tong_N = tong_N - Si * Rebar_F
                tong_My = tong_My - Si * Rebar_F * Rebar_List(xi).B_X
            Next
            BDTT(i).A_N = N_Ati + tong_N
            BDTT(i).B_Mx = Mx_Ati + tong_Mx
            BDTT(i).C_My = My_Ati + tong_My
        Next
    End Sub
    ''' <summary>
    ''' Same sweep as Tinh_BDTT_0 but with the axis parallel to X. The axis moves from the top face
    ''' y = Cy/2 down to the bottom face, so only Mx is produced.
    ''' </summary>
    Sub Tinh_BDTT_90(ByVal TD As Tiet_Dien_Info)
        Call Xac_Dinh_Toa_Do_Cot_Thep(TD)
        Dim Cx As Object = TD.A_Cx, Cy As Object = TD.B_Cy
        Dim y0 As Object = Cy / 2, y9 As Object = -Cy / 2
        Dim N_Ati, Ati, Mx_Ati, My_Ati, Rebar_F, Si, Ksi, tong_N, tong_Mx, step_y2, y_xi, tong_My, Ac, y_Rebar As Object
        Dim i, xi As Integer
        Rebar_F = Math.PI * (TD.E_Fi ^ 2) / 4
        For i = 0 To SYS_BDTT_Num
            step_y2 = y0 + ((i) * (y9 - y0)) / SYS_BDTT_Num
            Ac = Cy / 4 + step_y2 / 2
            Ati = ((Cy / 2) - step_y2) * Cx
            N_Ati = SYS_Rb * Ati
            Mx_Ati = SYS_Rb * Ati * Ac
            My_Ati = 0
            y_xi = Cy / 2 - step_y2
            tong_N = 0
            tong_Mx = 0
            tong_My = 0
            For xi = 1 To RebarNum
                y_Rebar = Cy / 2 - Rebar_List(xi).C_Y
                Ksi = (y_xi / y_Rebar)
                Si = SYS_Rsu * (SYS_W / Ksi - 1) / (1 - (SYS_W / 1.1))
                If Si > SYS_Rs Then Si = SYS_Rs
                If Si < -SYS_Rs Then Si = -SYS_Rs
                tong_N = tong_N - Si * Rebar_F
                tong_Mx = tong_Mx - Si * Rebar_F * Rebar_List(xi).C_Y
                ' Reset on every bar, so My for this angle is always zero.
                tong_My = 0
            Next
            BDTT(i).A_N = N_Ati + tong_N
            BDTT(i).B_Mx = Mx_Ati + tong_Mx
            BDTT(i).C_My = My_Ati + tong_My
        Next
    End Sub

    ''' <summary>
    ''' Inclined neutral axis y = Alpha·x + step_y2. The compressed zone is cut from the top-right
    ''' corner: first a triangle, then a triangle less one or two overhanging triangles. Used when
    ''' the axis reaches the top-left corner no later than the bottom-right one.
    ''' </summary>
    Sub Tinh_BDTT_TH1(ByVal TD As Tiet_Dien_Info, ByVal Anfa As Decimal)
        Call Xac_Dinh_Toa_Do_Cot_Thep(TD)
        Dim Cx As Object = TD.A_Cx, Cy As Object = TD.B_Cy
        Dim K, lamda, K2, lamda2, K3, lamda3 As Object
        'Tinh cac tham so Alpha,K,lamda
        Dim Rebar_F As Object = Math.PI * (TD.E_Fi ^ 2) / 4
        ' Slope of the neutral axis. It is negative for 0° < Anfa < 90°, so the line falls to the
        ' right.
        Dim Alpha As Object = -1 / Math.Tan(Anfa * Math.PI / 180)
        ' Intercepts of the line y = Alpha * x + c through each corner: x3 top-right, x4 top-left,
        ' x5 bottom-right, x6 bottom-left. x3 is also the reference line for bar depths.
        Dim x3 As Object = Cy / 2 - Alpha * Cx / 2
        Dim x4 As Object = Cy / 2 + Alpha * Cx / 2
        Dim x5 As Object = -Cy / 2 - Alpha * Cx / 2
        Dim x6 As Object = -Cy / 2 + Alpha * Cx / 2

        Dim step_y2, Canh_X, Canh_Y, F_Nen, F_Nhom_A, F_Nhom_B, F_Nhom_C, x_xi, x_Rebar As Object
        Dim Si, Ksi As Object
        Dim i, Rebar_i As Integer
        'Ket thuc tinh cac tham so Alpha,K,lamda
        For i = 0 To SYS_BDTT_Num
            ' The intercept moves from x3, where nothing is compressed, to x6, where everything is
            ' compressed. Example: Cx = 0.4, Cy = 0.6 and Anfa = 45° give x3 = 0.5, x4 = 0.1, x5 =
            ' -0.1 and x6 = -0.5.
            step_y2 = x3 + ((x6 - x3) * i) / SYS_BDTT_Num
            ' Canh_X is the length cut along the top edge from the top-right corner. Canh_Y is the
            ' length cut down the right edge. They are the legs of the triangle formed by the axis
            ' and the extended top and right faces.
            Canh_X = Cx / 2 - (Cy / 2 - step_y2) / Alpha
            Canh_Y = (Cy / 2 - Alpha * Cx / 2) - step_y2
            Dim N_Nen As Object = 0, Mx_Nen As Object = 0, My_Nen As Object = 0
            'Truong hop 1
            If x3 > step_y2 And step_y2 >= x4 Then
                F_Nen = Canh_X * Canh_Y / 2
                lamda = Cx / 2 - Canh_X / 3
                K = Cy / 2 - Canh_Y / 3
                N_Nen = SYS_Rb * F_Nen
                Mx_Nen = SYS_Rb * F_Nen * K
                My_Nen = SYS_Rb * F_Nen * lamda
            End If
            ' The axis has passed the top-left corner. Triangle B is the part of the big triangle
            ' beyond the left face, found by similar triangles with scale (Canh_X - Cx)/Canh_X.
            If x4 > step_y2 And step_y2 >= x5 Then
                lamda = Cx / 2 - Canh_X / 3
                K = Cy / 2 - Canh_Y / 3
                lamda2 = -Cx / 6 - Canh_X / 3
                K2 = Cy / 2 - (Canh_X - Cx) * Canh_Y / (3 * Canh_X)
                F_Nhom_A = Canh_Y * Canh_X / 2
                F_Nhom_B = (Canh_X - Cx) ^ 2 * Canh_Y / (2 * Canh_X)
                F_Nen = F_Nhom_A - F_Nhom_B
                N_Nen = SYS_Rb * F_Nen
                Mx_Nen = SYS_Rb * (F_Nhom_A * K - F_Nhom_B * K2)
                My_Nen = SYS_Rb * (F_Nhom_A * lamda - F_Nhom_B * lamda2)
            End If
            ' The axis has also passed the bottom-right corner, so triangle C below the bottom
            ' face is removed too. At step_y2 = x6 in the 45° example, Canh_X = Canh_Y = 1.0,
            ' giving 0.5 - 0.18 - 0.08 = 0.24 = Cx·Cy.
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
                N_Nen = SYS_Rb * F_Nen
                Mx_Nen = SYS_Rb * (F_Nhom_A * K - F_Nhom_B * K2 - F_Nhom_C * K3)
                My_Nen = SYS_Rb * (F_Nhom_A * lamda - F_Nhom_B * lamda2 - F_Nhom_C * lamda3)
            End If

            Dim Rebar_N3 As Object = 0, Rebar_Mx3 As Object = 0, Rebar_My3 As Object = 0
            ' Perpendicular distance from the top-right corner, the most compressed point, to the
            ' neutral axis.
            x_xi = Math.Abs(Alpha * Cx / 2 - Cy / 2 + step_y2) / (Alpha ^ 2 + 1) ^ 0.5
            For Rebar_i = 1 To RebarNum
                ' Perpendicular distance from the bar to the line through the top-right corner
                ' parallel to the neutral axis. x_xi is that distance for the neutral axis itself,
                ' so x_xi over it is the bar's relative compression depth.
                x_Rebar = Math.Abs(Alpha * Rebar_List(Rebar_i).B_X - Rebar_List(Rebar_i).C_Y + x3) / (Alpha ^ 2 + 1) ^ 0.5
                Ksi = x_xi / x_Rebar
                Si = SYS_Rsu * (SYS_W / Ksi - 1) / (1 - (SYS_W / 1.1))
                If Si > SYS_Rs Then Si = SYS_Rs
                If Si < -SYS_Rs Then Si = -SYS_Rs
                ' Sign convention as in Tinh_BDTT_0. Bar Y offsets feed Mx and bar X offsets feed
                ' My, matching K and lamda for the concrete.
                Rebar_N3 = Rebar_N3 - Si * Rebar_F
                Rebar_Mx3 = Rebar_Mx3 - Si * Rebar_F * Rebar_List(Rebar_i).C_Y
                Rebar_My3 = Rebar_My3 - Si * Rebar_F * Rebar_List(Rebar_i).B_X
            Next
            BDTT(i).A_N = N_Nen + Rebar_N3
            BDTT(i).B_Mx = Mx_Nen + Rebar_Mx3
            BDTT(i).C_My = My_Nen + Rebar_My3
        Next
    End Sub

    ''' <summary>
    ''' Same as Tinh_BDTT_TH1 for steeper axes, which reach the bottom-right corner before the
    ''' top-left one. Only the middle region differs: it removes the bottom overhang C instead of
    ''' the left overhang B.
    ''' </summary>
    Sub Tinh_BDTT_TH2(ByVal TD As Tiet_Dien_Info, ByVal Anfa As Decimal)
        Call Xac_Dinh_Toa_Do_Cot_Thep(TD)
        Dim Cx As Object = TD.A_Cx, Cy As Object = TD.B_Cy
        Dim K, lamda, K2, lamda2, K3, lamda3 As Object
        'Tinh cac tham so Alpha,K,lamda
        Dim Rebar_F As Object = Math.PI * (TD.E_Fi ^ 2) / 4
        Dim Alpha As Object = -1 / Math.Tan(Anfa * Math.PI / 180)
        ' Here x4 is the bottom-right intercept and x5 the top-left one, so the order stays x3 >
        ' x4 >= x5 > x6.
        Dim x3 As Object = Cy / 2 - Alpha * Cx / 2
        Dim x4 As Object = -Cy / 2 - Alpha * Cx / 2
        Dim x5 As Object = Cy / 2 + Alpha * Cx / 2
        Dim x6 As Object = -Cy / 2 + Alpha * Cx / 2

        Dim step_y2, Canh_X, Canh_Y, F_Nen, F_Nhom_A, F_Nhom_B, F_Nhom_C, x_xi, x_Rebar As Object
        Dim Si, Ksi As Object
        Dim i, Rebar_i As Integer
        'Ket thuc tinh cac tham so Alpha,K,lamda
        For i = 0 To SYS_BDTT_Num
            step_y2 = x3 + ((x6 - x3) * i) / SYS_BDTT_Num
            Canh_X = Cx / 2 - (Cy / 2 - step_y2) / Alpha
            Canh_Y = (Cy / 2 - Alpha * Cx / 2) - step_y2
            Dim N_Nen As Object = 0, Mx_Nen As Object = 0, My_Nen As Object = 0
            'Truong hop 1
            If x3 > step_y2 And step_y2 >= x4 Then
                F_Nen = Canh_X * Canh_Y / 2
                lamda = Cx / 2 - Canh_X / 3
                K = Cy / 2 - Canh_Y / 3
                N_Nen = SYS_Rb * F_Nen
                Mx_Nen = SYS_Rb * F_Nen * K
                My_Nen = SYS_Rb * F_Nen * lamda
            End If
            ' Between the bottom-right and top-left corners only the part below the bottom face,
            ' triangle C, lies outside the section.
            If x4 > step_y2 And step_y2 >= x5 Then
                lamda = Cx / 2 - Canh_X / 3
                K = Cy / 2 - Canh_Y / 3
                lamda3 = Cx / 2 - (Canh_Y - Cy) * Canh_X / (3 * Canh_Y)
                K3 = -Cy / 6 - Canh_Y / 3
                F_Nhom_A = Canh_Y * Canh_X / 2
                F_Nhom_C = (Canh_Y - Cy) ^ 2 * Canh_X / (2 * Canh_Y)
                F_Nen = F_Nhom_A - F_Nhom_C
                N_Nen = SYS_Rb * F_Nen
                Mx_Nen = SYS_Rb * (F_Nhom_A * K - F_Nhom_C * K3)
                My_Nen = SYS_Rb * (F_Nhom_A * lamda - F_Nhom_C * lamda3)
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
                N_Nen = SYS_Rb * F_Nen
                Mx_Nen = SYS_Rb * (F_Nhom_A * K - F_Nhom_B * K2 - F_Nhom_C * K3)
                My_Nen = SYS_Rb * (F_Nhom_A * lamda - F_Nhom_B * lamda2 - F_Nhom_C * lamda3)
            End If

            Dim Rebar_N3 As Object = 0, Rebar_Mx3 As Object = 0, Rebar_My3 As Object = 0
            x_xi = Math.Abs(Alpha * Cx / 2 - Cy / 2 + step_y2) / (Alpha ^ 2 + 1) ^ 0.5
            For Rebar_i = 1 To RebarNum
                x_Rebar = Math.Abs(Alpha * Rebar_List(Rebar_i).B_X - Rebar_List(Rebar_i).C_Y + x3) / (Alpha ^ 2 + 1) ^ 0.5
                Ksi = x_xi / x_Rebar
                Si = SYS_Rsu * (SYS_W / Ksi - 1) / (1 - (SYS_W / 1.1))
                If Si > SYS_Rs Then Si = SYS_Rs
                If Si < -SYS_Rs Then Si = -SYS_Rs
                Rebar_N3 = Rebar_N3 - Si * Rebar_F
                Rebar_Mx3 = Rebar_Mx3 - Si * Rebar_F * Rebar_List(Rebar_i).C_Y
                Rebar_My3 = Rebar_My3 - Si * Rebar_F * Rebar_List(Rebar_i).B_X
            Next
            BDTT(i).A_N = N_Nen + Rebar_N3
            BDTT(i).B_Mx = Mx_Nen + Rebar_Mx3
            BDTT(i).C_My = My_Nen + Rebar_My3
        Next
    End Sub
    ''' <summary>
    ''' Computes a magnification factor and design eccentricity for each axis and writes them back
    ''' into NL. Effective length is taken as 0.7·F_H.
    ''' </summary>
    Sub Tinh_He_So_Uon_Doc(ByVal TD As Tiet_Dien_Info, ByRef NL As Cap_Noi_Luc_Info)
        Dim Eo_Max, DoLechTam_eo, Ha, E, I2, N_cr As Object
        'X
        DoLechTam_eo = NL.B_Mx / Math.Abs(NL.A_N)
        ' Minimum eccentricity. Example: F_H = 3.6 and Cy = 0.3 give max(0.0042, 0.01) = 0.01.
        Ha = Math.Max(0.7 * TD.F_H / 600, TD.B_Cy / 30)
        Eo_Max = Math.Max(DoLechTam_eo, Ha)
        ' Example: Eo_Max = 0.01 and Cy = 0.3 give (0.002 + 0.315)/(0.015 + 0.3) ≈ 1.006.
        E = (0.2 * Eo_Max + 1.05 * TD.B_Cy) / (1.5 * Eo_Max + TD.B_Cy)
        I2 = TD.A_Cx * TD.B_Cy ^ 3 / 12
        N_cr = 2.5 * E * SYS_Eb * I2 / (0.7 * TD.F_H) ^ 2
        ' Slenderness below 8 skips magnification; 3.6 * 0.7 / 0.3 = 8.4 would magnify. Eta grows
        ' without bound as A_N nears N_cr.
        If TD.F_H * 0.7 / TD.B_Cy < 8 Then
            NL.D_EtaX = 1
        Else
            NL.D_EtaX = 1 / (1 - NL.A_N / N_cr)
        End If
        NL.E_EoX = Eo_Max

        'Y
        DoLechTam_eo = NL.C_My / Math.Abs(NL.A_N)
        Ha = Math.Max(0.7 * TD.F_H / 600, TD.A_Cx / 30)
        Eo_Max = Math.Max(DoLechTam_eo, Ha)
        E = (0.2 * Eo_Max + 1.05 * TD.A_Cx) / (1.5 * Eo_Max + TD.A_Cx)
        I2 = TD.B_Cy * TD.A_Cx ^ 3 / 12
        N_cr = 2.5 * E * SYS_Eb * I2 / (0.7 * TD.F_H) ^ 2
        If TD.F_H * 0.7 / TD.A_Cx < 8 Then
            NL.F_EtaY = 1
        Else
            NL.F_EtaY = 1 / (1 - NL.A_N / N_cr)
        End If
        NL.G_EoY = Eo_Max

    End Sub
    ''' <summary>
    ''' Needs the magnification results first, because they set the magnified moments and therefore
    ''' the envelope angle.
    ''' </summary>
    Sub Tinh_He_So_An_Toan(ByVal TD As Tiet_Dien_Info, ByRef NL As Cap_Noi_Luc_Info)
        Call Tinh_He_So_Uon_Doc(TD, NL)
        Dim M_Z, Mx_toi_han, My_toi_han, M_i, N_, KC_Gioi_Han, KC_Tac_Dung As Object
        Dim Ty_So_N_M, M_, N_i As Object
        Dim i As Integer
        N_ = NL.A_N
        ' EoX and EoY are never below Ha, so both moments are nonzero whenever N is, and M_ > 0.
        Mx_toi_han = N_ * NL.D_EtaX * NL.E_EoX
        My_toi_han = N_ * NL.F_EtaY * NL.G_EoY
        M_ = (Mx_toi_han ^ 2 + My_toi_han ^ 2) ^ 0.5
        Ty_So_N_M = N_ / M_
        ' Atan2 of (Mx, My) sends My = 0 to 90°, which builds Mx only, and Mx = 0 to 0°, which
        ' builds My only. Equal moments give 45°.
        Call Tinh_BDTT(TD, Math.Atan2(Mx_toi_han, My_toi_han) * 180 / Math.PI)
        Dim N_max As Object = 0, M_max As Object = 0
        ' Largest N and largest resultant moment on the envelope, used to scale the distances
        ' below. Both start at 0, so negative values never count.
        For i = 0 To SYS_BDTT_Num
            N_i = BDTT(i).A_N
            M_i = ((BDTT(i).B_Mx) ^ 2 + (BDTT(i).C_My) ^ 2) ^ 0.5
            If N_max < N_i Then
                N_max = N_i
            End If
            If M_max < M_i Then
                M_max = M_i
            End If
        Next

        ' Walks adjacent envelope points looking for where N/M passes from at or below the load's
        ' ratio to above it.
        For i = 0 To SYS_BDTT_Num - 1
            N_i = BDTT(i).A_N
            M_i = ((BDTT(i).B_Mx) ^ 2 + (BDTT(i).C_My) ^ 2) ^ 0.5
            Dim N_i1 As Object = BDTT(i + 1).A_N
            Dim M_i1 As Object = ((BDTT(i + 1).B_Mx) ^ 2 + (BDTT(i + 1).C_My) ^ 2) ^ 0.5
            ' Condition for a crossing between point i and point i + 1.
            If ((N_i / M_i <= Ty_So_N_M) And (N_i1 / M_i1 > Ty_So_N_M)) Then
                ' Intersects the load ray N = Ty_So_N_M * M with the envelope segment from point i
                ' to point i + 1. M_Z is the resultant moment at that crossing.
                M_Z = (M_i / (M_i - M_i1) + (N_i / (N_i1 - N_i))) / (Ty_So_N_M / (N_i1 - N_i) + (1 / (M_i - M_i1)))
                Dim N_Z As Object = Ty_So_N_M * M_Z
                KC_Gioi_Han = ((N_Z / N_max) ^ 2 + (M_Z / M_max) ^ 2) ^ 0.5
                KC_Tac_Dung = ((N_ / N_max) ^ 2 + (M_ / M_max) ^ 2) ^ 0.5
                ' Both points lie on the same ray, so dividing by N_max and M_max cancels out
                ' and SF equals M_Z / M_. Example: a crossing at M_Z = 200 with M_ = 100 gives
                ' SF = 2. If no segment crosses, H_SF keeps its earlier value. With several
                ' crossings, the last one wins.
                NL.H_SF = KC_Gioi_Han / KC_Tac_Dung ' SF
            End If

        Next

    End Sub
    ''' <summary>
    ''' Chooses bar count and diameter from the steel ratio tMuy, then runs the full safety check.
    ''' </summary>
    Sub Tinh_He_So_An_Toan_Theo_Muy(ByRef TD As Tiet_Dien_Info, ByRef NL As Cap_Noi_Luc_Info, ByVal tMuy As Decimal)
        Dim phuongAfi, Astt As Object
        ' One bar per 120 of side after scaling by 1000, plus one. Example: A_Cx = 0.4 gives
        ' Int(3.33) + 1 = 4.
        ' TD is ByRef, so the caller keeps the bar counts, diameter and Astt chosen here.
        TD.C_nSx = Int(TD.A_Cx * 1000 / 120) + 1
        TD.D_nSy = Int(TD.B_Cy * 1000 / 120) + 1
        ' Total steel area. The diameter below spreads it evenly over the perimeter bars. Example:
        ' 0.4 by 0.6 with tMuy = 0.02 gives Astt = 0.0048 over 16 bars.
        Astt = tMuy * TD.A_Cx * TD.B_Cy
        phuongAfi = Astt / (2 * TD.C_nSx + 2 * TD.D_nSy - 4)
        ' Diameter from single-bar area. In the example, 0.0003 per bar gives Fi ≈ 0.0195.
        TD.E_Fi = (4 * phuongAfi / Math.PI) ^ 0.5
        Call Tinh_He_So_An_Toan(TD, NL)
        TD.G_Astt = Astt
    End Sub
End Module
