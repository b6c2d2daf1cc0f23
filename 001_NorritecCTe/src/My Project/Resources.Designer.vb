' Written by hand in the form the resource designer generates (the SDK build does not generate it):
' the strings of My Project/Resources.resx, embedded as Norritec.CTe.Resources.resources.
Namespace My.Resources

    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Norritec.CTe.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property AddonName() As String
            Get
                Return ResourceManager.GetString("AddonName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CompanyName() As String
            Get
                Return ResourceManager.GetString("CompanyName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CompanyShortName() As String
            Get
                Return ResourceManager.GetString("CompanyShortName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CompanyActivationURL() As String
            Get
                Return ResourceManager.GetString("CompanyActivationURL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ActivationProxyServerOrIp() As String
            Get
                Return ResourceManager.GetString("ActivationProxyServerOrIp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ActivationProxyPort() As String
            Get
                Return ResourceManager.GetString("ActivationProxyPort", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CompanyBC() As String
            Get
                Return ResourceManager.GetString("CompanyBC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CompanyDownloads() As String
            Get
                Return ResourceManager.GetString("CompanyDownloads", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MyMenus() As String
            Get
                Return ResourceManager.GetString("MyMenus", resourceCulture)
            End Get
        End Property

    End Module

End Namespace
