Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' Strongly typed access to the resources of Bellavo.SPC.Client.Messaggi.resources.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Messaggi

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Bellavo.SPC.Client.Messaggi", GetType(Messaggi).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property msgAuthenticationFailed() As String
            Get
                Return ResourceManager.GetString("msgAuthenticationFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgAuthenticationGenericError() As String
            Get
                Return ResourceManager.GetString("msgAuthenticationGenericError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgCheckFilesToDownloadError() As String
            Get
                Return ResourceManager.GetString("msgCheckFilesToDownloadError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgCheckOrderLoadError() As String
            Get
                Return ResourceManager.GetString("msgCheckOrderLoadError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgCheckOrderStatusError() As String
            Get
                Return ResourceManager.GetString("msgCheckOrderStatusError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgCodiceAziendaNonSpecificato() As String
            Get
                Return ResourceManager.GetString("msgCodiceAziendaNonSpecificato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgConfirmDeleteReportItems() As String
            Get
                Return ResourceManager.GetString("msgConfirmDeleteReportItems", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgConfirmResetReport() As String
            Get
                Return ResourceManager.GetString("msgConfirmResetReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgDDTDownloadConfirm() As String
            Get
                Return ResourceManager.GetString("msgDDTDownloadConfirm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgDDTDownloadError() As String
            Get
                Return ResourceManager.GetString("msgDDTDownloadError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgEditDDTStatusError() As String
            Get
                Return ResourceManager.GetString("msgEditDDTStatusError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgEditOrderStatusError() As String
            Get
                Return ResourceManager.GetString("msgEditOrderStatusError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgExitConfirm() As String
            Get
                Return ResourceManager.GetString("msgExitConfirm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgIntervalloVerificaNonSpecificato() As String
            Get
                Return ResourceManager.GetString("msgIntervalloVerificaNonSpecificato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgIntervalloVerificaNonValido() As String
            Get
                Return ResourceManager.GetString("msgIntervalloVerificaNonValido", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgOrderDownloadConfirm() As String
            Get
                Return ResourceManager.GetString("msgOrderDownloadConfirm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgOrderDownloadError() As String
            Get
                Return ResourceManager.GetString("msgOrderDownloadError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgOrderLoadConfirm() As String
            Get
                Return ResourceManager.GetString("msgOrderLoadConfirm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgOrderProcessConfirm() As String
            Get
                Return ResourceManager.GetString("msgOrderProcessConfirm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgParametersSettingsError() As String
            Get
                Return ResourceManager.GetString("msgParametersSettingsError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgPasswordNotValid() As String
            Get
                Return ResourceManager.GetString("msgPasswordNotValid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgPathCartelleNonSpecificato() As String
            Get
                Return ResourceManager.GetString("msgPathCartelleNonSpecificato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgProxyPortNonValida() As String
            Get
                Return ResourceManager.GetString("msgProxyPortNonValida", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgRestartApplication() As String
            Get
                Return ResourceManager.GetString("msgRestartApplication", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgShowNotifyWarning() As String
            Get
                Return ResourceManager.GetString("msgShowNotifyWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgURLWebServiceNonSpecificato() As String
            Get
                Return ResourceManager.GetString("msgURLWebServiceNonSpecificato", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgUpdateConfirm() As String
            Get
                Return ResourceManager.GetString("msgUpdateConfirm", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
