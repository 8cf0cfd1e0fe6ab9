' Bisects between SYS_Muy_max and SYS_Muy_min on NL.H_SF, then rounds TD.E_Fi up to the next value
' in Arr_Fi and recomputes.
Imports System.Math

Module molTinhThep
    Public Sub Tinh_Thep(ByRef TD As Tiet_Dien_Info, ByRef NL As Cap_Noi_Luc_Info)
        Dim Arr_Fi() As Object = {0.01, 0.012, 0.014, 0.016, 0.018, 0.02, 0.022, 0.025, 0.028, 0.03, 0.032}
        Dim _Muy_max As Object = SYS_Muy_max
        Dim _Muy_min As Object = SYS_Muy_min
        Dim Muybs As Object
        Call Tinh_He_So_An_Toan_Theo_Muy(TD, NL, _Muy_max)
        ' Below 1 even at the maximum, so no search; NL keeps that result.
        If NL.H_SF < 1 Then
        Else
            Call Tinh_He_So_An_Toan_Theo_Muy(TD, NL, _Muy_min)
            If NL.H_SF > 1 Then
            Else
                ' Five halvings cut the interval to 1/32 of its width, keeping H_SF >= 1 at
                ' _Muy_max.
                For k As Integer = 1 To 5
                    Muybs = (_Muy_max + _Muy_min) / 2
                    Call Tinh_He_So_An_Toan_Theo_Muy(TD, NL, Muybs)
                    If NL.H_SF >= 1 Then
                        _Muy_max = Muybs
                    Else
                        _Muy_min = Muybs
                    End If
                Next
                ' Recomputes so NL reflects _Muy_max, not the last midpoint.
                Call Tinh_He_So_An_Toan_Theo_Muy(TD, NL, _Muy_max)
            End If
        End If
        ' If E_Fi exceeds 0.032, nothing is rounded or recomputed.
        For k As Integer = 0 To 10
            If TD.E_Fi <= Arr_Fi(k) Then
                TD.E_Fi = Arr_Fi(k)
                Call Tinh_He_So_An_Toan(TD, NL)
                Exit For
            End If
        Next
    End Sub
End Module
