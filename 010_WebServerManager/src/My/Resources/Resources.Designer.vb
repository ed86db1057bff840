Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("WebServerManager.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property btnTestText1() As String
            Get
                Return ResourceManager.GetString("btnTestText1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btnTestText10() As String
            Get
                Return ResourceManager.GetString("btnTestText10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btnTestText11() As String
            Get
                Return ResourceManager.GetString("btnTestText11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btnTestText2() As String
            Get
                Return ResourceManager.GetString("btnTestText2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btnTestText3() As String
            Get
                Return ResourceManager.GetString("btnTestText3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btnTestText4() As String
            Get
                Return ResourceManager.GetString("btnTestText4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btnTestText5() As String
            Get
                Return ResourceManager.GetString("btnTestText5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btnTestText6() As String
            Get
                Return ResourceManager.GetString("btnTestText6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btnTestText7() As String
            Get
                Return ResourceManager.GetString("btnTestText7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btnTestText8() As String
            Get
                Return ResourceManager.GetString("btnTestText8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btnTestText9() As String
            Get
                Return ResourceManager.GetString("btnTestText9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chkRunningText1() As String
            Get
                Return ResourceManager.GetString("chkRunningText1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chkRunningText10() As String
            Get
                Return ResourceManager.GetString("chkRunningText10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chkRunningText11() As String
            Get
                Return ResourceManager.GetString("chkRunningText11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chkRunningText2() As String
            Get
                Return ResourceManager.GetString("chkRunningText2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chkRunningText3() As String
            Get
                Return ResourceManager.GetString("chkRunningText3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chkRunningText4() As String
            Get
                Return ResourceManager.GetString("chkRunningText4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chkRunningText5() As String
            Get
                Return ResourceManager.GetString("chkRunningText5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chkRunningText6() As String
            Get
                Return ResourceManager.GetString("chkRunningText6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chkRunningText7() As String
            Get
                Return ResourceManager.GetString("chkRunningText7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chkRunningText8() As String
            Get
                Return ResourceManager.GetString("chkRunningText8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chkRunningText9() As String
            Get
                Return ResourceManager.GetString("chkRunningText9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CopyUrl1() As String
            Get
                Return ResourceManager.GetString("CopyUrl1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CopyUrl10() As String
            Get
                Return ResourceManager.GetString("CopyUrl10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CopyUrl11() As String
            Get
                Return ResourceManager.GetString("CopyUrl11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CopyUrl2() As String
            Get
                Return ResourceManager.GetString("CopyUrl2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CopyUrl3() As String
            Get
                Return ResourceManager.GetString("CopyUrl3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CopyUrl4() As String
            Get
                Return ResourceManager.GetString("CopyUrl4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CopyUrl5() As String
            Get
                Return ResourceManager.GetString("CopyUrl5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CopyUrl6() As String
            Get
                Return ResourceManager.GetString("CopyUrl6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CopyUrl7() As String
            Get
                Return ResourceManager.GetString("CopyUrl7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CopyUrl8() As String
            Get
                Return ResourceManager.GetString("CopyUrl8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CopyUrl9() As String
            Get
                Return ResourceManager.GetString("CopyUrl9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FormName1() As String
            Get
                Return ResourceManager.GetString("FormName1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FormName10() As String
            Get
                Return ResourceManager.GetString("FormName10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FormName11() As String
            Get
                Return ResourceManager.GetString("FormName11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FormName2() As String
            Get
                Return ResourceManager.GetString("FormName2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FormName3() As String
            Get
                Return ResourceManager.GetString("FormName3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FormName4() As String
            Get
                Return ResourceManager.GetString("FormName4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FormName5() As String
            Get
                Return ResourceManager.GetString("FormName5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FormName6() As String
            Get
                Return ResourceManager.GetString("FormName6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FormName7() As String
            Get
                Return ResourceManager.GetString("FormName7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FormName8() As String
            Get
                Return ResourceManager.GetString("FormName8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FormName9() As String
            Get
                Return ResourceManager.GetString("FormName9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidPort1() As String
            Get
                Return ResourceManager.GetString("InvalidPort1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidPort10() As String
            Get
                Return ResourceManager.GetString("InvalidPort10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidPort11() As String
            Get
                Return ResourceManager.GetString("InvalidPort11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidPort2() As String
            Get
                Return ResourceManager.GetString("InvalidPort2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidPort3() As String
            Get
                Return ResourceManager.GetString("InvalidPort3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidPort4() As String
            Get
                Return ResourceManager.GetString("InvalidPort4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidPort5() As String
            Get
                Return ResourceManager.GetString("InvalidPort5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidPort6() As String
            Get
                Return ResourceManager.GetString("InvalidPort6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidPort7() As String
            Get
                Return ResourceManager.GetString("InvalidPort7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidPort8() As String
            Get
                Return ResourceManager.GetString("InvalidPort8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidPort9() As String
            Get
                Return ResourceManager.GetString("InvalidPort9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label1Text1() As String
            Get
                Return ResourceManager.GetString("Label1Text1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label1Text10() As String
            Get
                Return ResourceManager.GetString("Label1Text10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label1Text11() As String
            Get
                Return ResourceManager.GetString("Label1Text11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label1Text2() As String
            Get
                Return ResourceManager.GetString("Label1Text2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label1Text3() As String
            Get
                Return ResourceManager.GetString("Label1Text3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label1Text4() As String
            Get
                Return ResourceManager.GetString("Label1Text4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label1Text5() As String
            Get
                Return ResourceManager.GetString("Label1Text5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label1Text6() As String
            Get
                Return ResourceManager.GetString("Label1Text6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label1Text7() As String
            Get
                Return ResourceManager.GetString("Label1Text7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label1Text8() As String
            Get
                Return ResourceManager.GetString("Label1Text8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label1Text9() As String
            Get
                Return ResourceManager.GetString("Label1Text9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label2Text1() As String
            Get
                Return ResourceManager.GetString("Label2Text1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label2Text10() As String
            Get
                Return ResourceManager.GetString("Label2Text10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label2Text11() As String
            Get
                Return ResourceManager.GetString("Label2Text11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label2Text2() As String
            Get
                Return ResourceManager.GetString("Label2Text2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label2Text3() As String
            Get
                Return ResourceManager.GetString("Label2Text3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label2Text4() As String
            Get
                Return ResourceManager.GetString("Label2Text4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label2Text5() As String
            Get
                Return ResourceManager.GetString("Label2Text5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label2Text6() As String
            Get
                Return ResourceManager.GetString("Label2Text6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label2Text7() As String
            Get
                Return ResourceManager.GetString("Label2Text7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label2Text8() As String
            Get
                Return ResourceManager.GetString("Label2Text8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label2Text9() As String
            Get
                Return ResourceManager.GetString("Label2Text9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label3Text1() As String
            Get
                Return ResourceManager.GetString("Label3Text1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label3Text10() As String
            Get
                Return ResourceManager.GetString("Label3Text10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label3Text11() As String
            Get
                Return ResourceManager.GetString("Label3Text11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label3Text2() As String
            Get
                Return ResourceManager.GetString("Label3Text2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label3Text3() As String
            Get
                Return ResourceManager.GetString("Label3Text3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label3Text4() As String
            Get
                Return ResourceManager.GetString("Label3Text4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label3Text5() As String
            Get
                Return ResourceManager.GetString("Label3Text5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label3Text6() As String
            Get
                Return ResourceManager.GetString("Label3Text6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label3Text7() As String
            Get
                Return ResourceManager.GetString("Label3Text7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label3Text8() As String
            Get
                Return ResourceManager.GetString("Label3Text8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label3Text9() As String
            Get
                Return ResourceManager.GetString("Label3Text9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lblIDText1() As String
            Get
                Return ResourceManager.GetString("lblIDText1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lblIDText10() As String
            Get
                Return ResourceManager.GetString("lblIDText10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lblIDText11() As String
            Get
                Return ResourceManager.GetString("lblIDText11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lblIDText2() As String
            Get
                Return ResourceManager.GetString("lblIDText2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lblIDText3() As String
            Get
                Return ResourceManager.GetString("lblIDText3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lblIDText4() As String
            Get
                Return ResourceManager.GetString("lblIDText4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lblIDText5() As String
            Get
                Return ResourceManager.GetString("lblIDText5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lblIDText6() As String
            Get
                Return ResourceManager.GetString("lblIDText6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lblIDText7() As String
            Get
                Return ResourceManager.GetString("lblIDText7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lblIDText8() As String
            Get
                Return ResourceManager.GetString("lblIDText8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lblIDText9() As String
            Get
                Return ResourceManager.GetString("lblIDText9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Start() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Start", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property StopX() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("StopX", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property txtPortText1() As String
            Get
                Return ResourceManager.GetString("txtPortText1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property txtPortText10() As String
            Get
                Return ResourceManager.GetString("txtPortText10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property txtPortText11() As String
            Get
                Return ResourceManager.GetString("txtPortText11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property txtPortText2() As String
            Get
                Return ResourceManager.GetString("txtPortText2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property txtPortText3() As String
            Get
                Return ResourceManager.GetString("txtPortText3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property txtPortText4() As String
            Get
                Return ResourceManager.GetString("txtPortText4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property txtPortText5() As String
            Get
                Return ResourceManager.GetString("txtPortText5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property txtPortText6() As String
            Get
                Return ResourceManager.GetString("txtPortText6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property txtPortText7() As String
            Get
                Return ResourceManager.GetString("txtPortText7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property txtPortText8() As String
            Get
                Return ResourceManager.GetString("txtPortText8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property txtPortText9() As String
            Get
                Return ResourceManager.GetString("txtPortText9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebCheck() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WebCheck", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WebRun1() As String
            Get
                Return ResourceManager.GetString("WebRun1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebRun10() As String
            Get
                Return ResourceManager.GetString("WebRun10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebRun11() As String
            Get
                Return ResourceManager.GetString("WebRun11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebRun2() As String
            Get
                Return ResourceManager.GetString("WebRun2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebRun3() As String
            Get
                Return ResourceManager.GetString("WebRun3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebRun4() As String
            Get
                Return ResourceManager.GetString("WebRun4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebRun5() As String
            Get
                Return ResourceManager.GetString("WebRun5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebRun6() As String
            Get
                Return ResourceManager.GetString("WebRun6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebRun7() As String
            Get
                Return ResourceManager.GetString("WebRun7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebRun8() As String
            Get
                Return ResourceManager.GetString("WebRun8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebRun9() As String
            Get
                Return ResourceManager.GetString("WebRun9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebStop1() As String
            Get
                Return ResourceManager.GetString("WebStop1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebStop10() As String
            Get
                Return ResourceManager.GetString("WebStop10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebStop11() As String
            Get
                Return ResourceManager.GetString("WebStop11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebStop2() As String
            Get
                Return ResourceManager.GetString("WebStop2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebStop3() As String
            Get
                Return ResourceManager.GetString("WebStop3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebStop4() As String
            Get
                Return ResourceManager.GetString("WebStop4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebStop5() As String
            Get
                Return ResourceManager.GetString("WebStop5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebStop6() As String
            Get
                Return ResourceManager.GetString("WebStop6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebStop7() As String
            Get
                Return ResourceManager.GetString("WebStop7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebStop8() As String
            Get
                Return ResourceManager.GetString("WebStop8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebStop9() As String
            Get
                Return ResourceManager.GetString("WebStop9", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
