''' <summary>
''' EMPTY SPLASH SCREEN. DO NOT ADD ANYTHING HERE. NO SHOWN CONTROLS. BUT BE ANNOYING.
''' </summary>
Public Class SplashScreenWorkaroundForFrameworkException

End Class
