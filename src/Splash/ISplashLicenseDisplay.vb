' Contract for a splash display that is handed a BmsLicense to show.
Namespace Splash
Public Interface ISplashLicenseDisplay
    Sub UpdateLicense(License As Belnorex.Core.Licensing.BmsLicense)
End Interface
End Namespace
