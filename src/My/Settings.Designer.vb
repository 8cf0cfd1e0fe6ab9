Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "9.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
    End Class
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.WindowsApplication1.My.MySettings
            Get
                Return Global.WindowsApplication1.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace


Friend Module molSYSVAR
    
    Public SYS_CapBeTong As Object
    
    Public SYS_MacThep As Object
    
    Public SYS_Rb As Object
    
    Public SYS_Rs As Object
    
    Public SYS_Eb As Object
    
    Public SYS_Ao As Object
    
    Public SYS_W As Object
    
    Public SYS_Muy_max As Decimal
    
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
