''' <summary>
''' Exposes one app-wide settings instance, created by clsSettings.LoadSettings when the module
''' initializes.
''' </summary>
Module MyAppSettingsModule
  Friend g_AppSettings As clsSettings = clsSettings.LoadSettings()
End Module
