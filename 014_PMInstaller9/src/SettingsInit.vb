' Works out the addresses of four remote services: the license file service, the update-manager
' downloads location, the license service and the statistics service. Each property starts from
' Production and lets an environment setting from the server configuration replace it, when that
' configuration exists. It then passes the chosen environment to a location lookup that returns
' the address.
Imports BRANODEX.Webservice.Base
Imports BRANODEX.Configuration


Friend NotInheritable Class SettingsInit

    Public Shared ReadOnly Property GetLicenseFileServiceUri() As Uri
        Get
            Dim licFileEnv = OtapEnvironments.Production
            ' Exceptions from the configuration service are switched off while the setting is
            ' read. The flag is then set to True again, not back to its previous value.
            ConfigService.Current.RaiseException = False
            ' With no server settings at all, the Production default stays. The default passed to
            ' ValueOf also covers a missing key.
            If ConfigService.Current.ServerSettings IsNot Nothing Then
                licFileEnv = ConfigService.Current.ServerSettings.ValueOf(
                    "BRANODEX.LicenseFileService.Environment", OtapEnvironments.Production)
            End If
            ConfigService.Current.RaiseException = True
            Return BRANODEX.WebServices.LicenseFileServiceLocation.GetLicenseFileServiceUriByOtapEnvironment(licFileEnv)
        End Get
    End Property

    Public Shared ReadOnly Property UpdateManagerDownloadsUri() As Uri
        Get
            Dim DownloadsLocationenv = OtapEnvironments.Production
            ConfigService.Current.RaiseException = False
            If ConfigService.Current.ServerSettings IsNot Nothing Then
                DownloadsLocationenv = ConfigService.Current.ServerSettings.ValueOf(
                    "BRANODEX.DownloadsService.Environment", OtapEnvironments.Production)
            End If
            ConfigService.Current.RaiseException = True
            ' For example, a DownloadsService setting naming another environment yields that
            ' environment's downloads address, and no setting yields Production's.
            Return UpdateManagerDownloadsLocation _
                .GetUpdateManagerDownloadsLocationByOtapEnvironment(DownloadsLocationenv) _
                .Uri
        End Get
    End Property

    Public Shared ReadOnly Property LicenseServiceUri() As Uri
        Get
            Dim env = OtapEnvironments.Production
            ConfigService.Current.RaiseException = False
            If ConfigService.Current.ServerSettings IsNot Nothing Then
                env = ConfigService.Current.ServerSettings.ValueOf(
                    "BRANODEX.LicenseService.Environment", OtapEnvironments.Production)
            End If
            ConfigService.Current.RaiseException = True
            Return LicenseServiceLocation.GetLicenseServiceLocationByOtapEnvironment(env).Uri
        End Get

    End Property

    Public Shared ReadOnly Property StatisticsServiceUri() As Uri
        Get
            Dim env = OtapEnvironments.Production
            ConfigService.Current.RaiseException = False
            If ConfigService.Current.ServerSettings IsNot Nothing Then
                ' This key only chooses the environment. The address itself comes from the same
                ' license service lookup used above.
                env = ConfigService.Current.ServerSettings.ValueOf(
                    "BRANODEX.Statistiek.Environment", OtapEnvironments.Production)
            End If
            ConfigService.Current.RaiseException = True
            Return LicenseServiceLocation.GetLicenseServiceLocationByOtapEnvironment(env).Uri
        End Get
    End Property

End Class
