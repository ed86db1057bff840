Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Web_report.Resources", GetType(Resources).Assembly)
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
        
        Friend ReadOnly Property AllUsersReport() As String
            Get
                Return ResourceManager.GetString("AllUsersReport", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property AtArea() As String
            Get
                Return ResourceManager.GetString("AtArea", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property AtDoor() As String
            Get
                Return ResourceManager.GetString("AtDoor", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property AtReader() As String
            Get
                Return ResourceManager.GetString("AtReader", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property AtSite() As String
            Get
                Return ResourceManager.GetString("AtSite", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DepartmentReport() As String
            Get
                Return ResourceManager.GetString("DepartmentReport", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property EachDay() As String
            Get
                Return ResourceManager.GetString("EachDay", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repCard() As String
            Get
                Return ResourceManager.GetString("repCard", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repCode() As String
            Get
                Return ResourceManager.GetString("repCode", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repController() As String
            Get
                Return ResourceManager.GetString("repController", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repDoor() As String
            Get
                Return ResourceManager.GetString("repDoor", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repEvent() As String
            Get
                Return ResourceManager.GetString("repEvent", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repFI() As String
            Get
                Return ResourceManager.GetString("repFI", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repFinger() As String
            Get
                Return ResourceManager.GetString("repFinger", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repFO() As String
            Get
                Return ResourceManager.GetString("repFO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repFrom() As String
            Get
                Return ResourceManager.GetString("repFrom", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repID() As String
            Get
                Return ResourceManager.GetString("repID", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repPageNumber() As String
            Get
                Return ResourceManager.GetString("repPageNumber", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repPrintDate() As String
            Get
                Return ResourceManager.GetString("repPrintDate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repReader() As String
            Get
                Return ResourceManager.GetString("repReader", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repRemote() As String
            Get
                Return ResourceManager.GetString("repRemote", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repTag() As String
            Get
                Return ResourceManager.GetString("repTag", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repTime() As String
            Get
                Return ResourceManager.GetString("repTime", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repTo() As String
            Get
                Return ResourceManager.GetString("repTo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property repUser() As String
            Get
                Return ResourceManager.GetString("repUser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SingleUserReport() As String
            Get
                Return ResourceManager.GetString("SingleUserReport", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property TAInOutDepartmentReport() As String
            Get
                Return ResourceManager.GetString("TAInOutDepartmentReport", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property TASingleUserInOutReport() As String
            Get
                Return ResourceManager.GetString("TASingleUserInOutReport", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property TAUsersInOutReport() As String
            Get
                Return ResourceManager.GetString("TAUsersInOutReport", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
