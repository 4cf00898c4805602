Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("dll_selnetra.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up the company catalog CSV data.
        '''</summary>
        Friend ReadOnly Property BDTAireM3rCatCom() As String
            Get
                Return ResourceManager.GetString("BDTAireM3rCatCom", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the endpoint catalog CSV data.
        '''</summary>
        Friend ReadOnly Property BDTAireM3rCatEndPoint() As String
            Get
                Return ResourceManager.GetString("BDTAireM3rCatEndPoint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the message catalog CSV data.
        '''</summary>
        Friend ReadOnly Property BDTAireM3rCatMsg() As String
            Get
                Return ResourceManager.GetString("BDTAireM3rCatMsg", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the product catalog CSV data.
        '''</summary>
        Friend ReadOnly Property BDTAireM3rCatPro() As String
            Get
                Return ResourceManager.GetString("BDTAireM3rCatPro", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the configuration CSV data.
        '''</summary>
        Friend ReadOnly Property BDTAireM3rCfg() As String
            Get
                Return ResourceManager.GetString("BDTAireM3rCfg", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the service catalog CSV data.
        '''</summary>
        Friend ReadOnly Property BDTAireM3rCatSvc() As String
            Get
                Return ResourceManager.GetString("BDTAireM3rCatSvc", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
