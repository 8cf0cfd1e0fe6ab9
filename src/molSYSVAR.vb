''' <summary>
''' Program-wide state shared by the forms and routines: material values set from the main window's
''' choices, reinforcement ratio limits, file and export paths, and fixed-size arrays that carry
''' sections, force sets and per-story results through loading, design and export.
''' </summary>
Friend Module molSYSVAR
    
    Public SYS_CapBeTong As Object
    
    Public SYS_MacThep As Object
    
    ''' <summary>
    ''' Set with SYS_Eb and SYS_W from the concrete class: B20 gives 11500, 27000000 and 0.758, and
    ''' B30 gives 17000, 32500000 and 0.714.
    ''' </summary>
    Public SYS_Rb As Object
    
    Public SYS_Rs As Object
    
    Public SYS_Eb As Object
    
    Public SYS_Ao As Object
    
    Public SYS_W As Object
    
    Public SYS_Muy_max As Decimal
    
    ''' <summary>
    ''' Defaults to 0.005 and is taken from txtMuyMin when a run starts; at 0.03, a 0.3 by 0.3
    ''' section gets a G_Astt of 0.03 x 0.3 x 0.3.
    ''' </summary>
    Public SYS_Muy_min As Decimal
    
    Public SYS_BDTT_Num As Integer
    
    Public Const SYS_Rsu As Integer = 400000
    
    Public SYS_Mf As Object
    
    Public SYS_Nf As Object
    
    Public SYS_Lf As Object
    
    Public SYS_Chart_Nf As Object
    
    Public SYS_Chart_Mf As Object
    
    Public SYS_Section_SF As Object
    
    Public SYS_TempTD As Tiet_Dien_Info
    
    Public SYS_Error_Code As Integer
    
    Public SYS_MDBFile As Object
    
    Public SYS_Excel_Form As Object
    
    Public SYS_Export_Path As Object
    
    Public RebarNum As Integer
    
    Public Column_Num As Object
    
    Public Story_Num As Object
    
    Public Combo_Num As Object
    
    Public BDTT(100) As Cap_Noi_Luc_Info
    
    Public Rebar_List(1000) As Cot_Thep_Info
    
    ''' <summary>
    ''' Row k, counting from 1 at the lowest story, is story k: column 0 holds its governing case,
    ''' section and result, and columns 1 to G_CaseNum hold its load cases.
    ''' </summary>
    Public DataMatrix(100, 30000) As Column_info
    
    Public Structure Tiet_Dien_Info
        
        Dim A_Cx As Decimal
        
        Dim B_Cy As Decimal
        
        Dim C_nSx As Integer
        
        Dim D_nSy As Integer
        
        Dim E_Fi As Decimal
        
        Dim F_H As Decimal
        
        Dim G_Astt As Decimal
    End Structure
    
    Public Structure Cap_Noi_Luc_Info
        
        Dim A_N As Decimal
        
        Dim B_Mx As Decimal
        
        Dim C_My As Decimal
        
        Dim D_EtaX As Decimal
        
        Dim E_EoX As Decimal
        
        Dim F_EtaY As Decimal
        
        Dim G_EoY As Decimal
        
        ''' <summary>
        ''' The governing case copied into DataMatrix column 0 is the story's case with the smallest
        ''' value here.
        ''' </summary>
        Dim H_SF As Decimal
    End Structure
    
    Public Structure Column_info
        
        Dim A_TD As Tiet_Dien_Info
        
        Dim B_NL As Cap_Noi_Luc_Info
        
        Dim C_ColumnName As String
        
        Dim D_StoryName As String
        
        Dim E_ComboName As String
        
        Dim F_InUsed As Boolean
        
        Dim G_CaseNum As Integer
    End Structure
    
    Public Structure Cot_Thep_Info
        
        Dim A_Fi As Decimal
        
        Dim B_X As Decimal
        
        Dim C_Y As Decimal
        
        Dim D_Si As Decimal
    End Structure
End Module
