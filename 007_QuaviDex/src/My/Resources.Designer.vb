Namespace My.Resources

    ''' <summary>Tekstovite na serverot (My\Resources.resx).</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("QuaviDex.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property ActivatedScenario() As String
            Get
                Return ResourceManager.GetString("ActivatedScenario", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Automatic() As String
            Get
                Return ResourceManager.GetString("Automatic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MailMessage1() As String
            Get
                Return ResourceManager.GetString("MailMessage1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mail_CantAttach() As String
            Get
                Return ResourceManager.GetString("Mail_CantAttach", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Mail_CantFindAttachment() As String
            Get
                Return ResourceManager.GetString("Mail_CantFindAttachment", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SentFromPC() As String
            Get
                Return ResourceManager.GetString("SentFromPC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Trigger() As String
            Get
                Return ResourceManager.GetString("Trigger", resourceCulture)
            End Get
        End Property

    End Module

End Namespace
