Option Strict On
Option Explicit On


Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "8.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("769")>  _
        Public Property WindowWidth() As Integer
            Get
                Return CType(Me("WindowWidth"),Integer)
            End Get
            Set
                Me("WindowWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("559")>  _
        Public Property WindowHeight() As Integer
            Get
                Return CType(Me("WindowHeight"),Integer)
            End Get
            Set
                Me("WindowHeight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property WindowState() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("WindowState"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("WindowState") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Favorites_OpenInNewTab() As Boolean
            Get
                Return CType(Me("Favorites_OpenInNewTab"),Boolean)
            End Get
            Set
                Me("Favorites_OpenInNewTab") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Favorites_AutoConnect() As Boolean
            Get
                Return CType(Me("Favorites_AutoConnect"),Boolean)
            End Get
            Set
                Me("Favorites_AutoConnect") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MRUServers() As Global.RDPMRU.MRUCollection
            Get
                Return CType(Me("MRUServers"),Global.RDPMRU.MRUCollection)
            End Get
            Set
                Me("MRUServers") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property WindowFullScreen() As Boolean
            Get
                Return CType(Me("WindowFullScreen"),Boolean)
            End Get
            Set
                Me("WindowFullScreen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property NewTabsOnRight() As Boolean
            Get
                Return CType(Me("NewTabsOnRight"),Boolean)
            End Get
            Set
                Me("NewTabsOnRight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FavoritesFolders() As Global.RDPFavorites.FavoritesFolder
            Get
                Return CType(Me("FavoritesFolders"),Global.RDPFavorites.FavoritesFolder)
            End Get
            Set
                Me("FavoritesFolders") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FavoritesCollection() As Global.RDPFavorites.Favorites
            Get
                Return CType(Me("FavoritesCollection"),Global.RDPFavorites.Favorites)
            End Get
            Set
                Me("FavoritesCollection") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property InlineAutocomplete() As Boolean
            Get
                Return CType(Me("InlineAutocomplete"),Boolean)
            End Get
            Set
                Me("InlineAutocomplete") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-21")>  _
        Public Property WindowX() As Integer
            Get
                Return CType(Me("WindowX"),Integer)
            End Get
            Set
                Me("WindowX") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-21")>  _
        Public Property WindowY() As Integer
            Get
                Return CType(Me("WindowY"),Integer)
            End Get
            Set
                Me("WindowY") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FullScreenHideMenuBar() As Boolean
            Get
                Return CType(Me("FullScreenHideMenuBar"),Boolean)
            End Get
            Set
                Me("FullScreenHideMenuBar") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property WarnClosingApplication() As Boolean
            Get
                Return CType(Me("WarnClosingApplication"),Boolean)
            End Get
            Set
                Me("WarnClosingApplication") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property WarnClosingTab() As Boolean
            Get
                Return CType(Me("WarnClosingTab"),Boolean)
            End Get
            Set
                Me("WarnClosingTab") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.norvetec.com/tech/tools/rdtabs/checkver.aspx")>  _
        Public ReadOnly Property UpdateURL() As String
            Get
                Return CType(Me("UpdateURL"),String)
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property UpgradeOldSettings() As Boolean
            Get
                Return CType(Me("UpgradeOldSettings"),Boolean)
            End Get
            Set
                Me("UpgradeOldSettings") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SavePasswords() As Boolean
            Get
                Return CType(Me("SavePasswords"),Boolean)
            End Get
            Set
                Me("SavePasswords") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property AutoUpdateCheck() As Boolean
            Get
                Return CType(Me("AutoUpdateCheck"),Boolean)
            End Get
            Set
                Me("AutoUpdateCheck") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("60")>  _
        Public Property AutoUpdateDelay() As Integer
            Get
                Return CType(Me("AutoUpdateDelay"),Integer)
            End Get
            Set
                Me("AutoUpdateDelay") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DefaultConnection() As Global.RDPProp.RDPConnectionProperties
            Get
                Return CType(Me("DefaultConnection"),Global.RDPProp.RDPConnectionProperties)
            End Get
            Set
                Me("DefaultConnection") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("12")>  _
        Public Property AutoUpdateRecheckDelay() As Integer
            Get
                Return CType(Me("AutoUpdateRecheckDelay"),Integer)
            End Get
            Set
                Me("AutoUpdateRecheckDelay") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property RemoveServerFromMRUOnFailure() As Boolean
            Get
                Return CType(Me("RemoveServerFromMRUOnFailure"),Boolean)
            End Get
            Set
                Me("RemoveServerFromMRUOnFailure") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property OnTabCloseSwitchFocusToTheRight() As Boolean
            Get
                Return CType(Me("OnTabCloseSwitchFocusToTheRight"),Boolean)
            End Get
            Set
                Me("OnTabCloseSwitchFocusToTheRight") = value
            End Set
        End Property
        
        <Global.System.Configuration.DefaultSettingValueAttribute("http://www.norvetec.com/tech/tools/ErrorReport.aspx"),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ErrorReportURL() As String
            Get
                Return CType(Me("ErrorReportURL"),String)
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CreateFatalExceptionReportOnDesktop() As Boolean
            Get
                Return CType(Me("CreateFatalExceptionReportOnDesktop"),Boolean)
            End Get
            Set
                Me("CreateFatalExceptionReportOnDesktop") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property SysKey_ShowNotification() As Boolean
            Get
                Return CType(Me("SysKey_ShowNotification"),Boolean)
            End Get
            Set
                Me("SysKey_ShowNotification") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1000")>  _
        Public Property SysKey_HideDelay() As Integer
            Get
                Return CType(Me("SysKey_HideDelay"),Integer)
            End Get
            Set
                Me("SysKey_HideDelay") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("RControlKey")>  _
        Public Property SysKey_FirstKey() As Global.System.Windows.Forms.Keys
            Get
                Return CType(Me("SysKey_FirstKey"),Global.System.Windows.Forms.Keys)
            End Get
            Set
                Me("SysKey_FirstKey") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("New Connection")>  _
        Public Property DisplayNameNewConnection() As String
            Get
                Return CType(Me("DisplayNameNewConnection"),String)
            End Get
            Set
                Me("DisplayNameNewConnection") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("%D")>  _
        Public Property DisplayNameConnecting() As String
            Get
                Return CType(Me("DisplayNameConnecting"),String)
            End Get
            Set
                Me("DisplayNameConnecting") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("%D")>  _
        Public Property DisplayNameConnected() As String
            Get
                Return CType(Me("DisplayNameConnected"),String)
            End Get
            Set
                Me("DisplayNameConnected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("%D")>  _
        Public Property DisplayNameDisconnected() As String
            Get
                Return CType(Me("DisplayNameDisconnected"),String)
            End Get
            Set
                Me("DisplayNameDisconnected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SysKey_UseSysKeys() As Boolean
            Get
                Return CType(Me("SysKey_UseSysKeys"),Boolean)
            End Get
            Set
                Me("SysKey_UseSysKeys") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property LimitLengthOfTabTitle() As Boolean
            Get
                Return CType(Me("LimitLengthOfTabTitle"),Boolean)
            End Get
            Set
                Me("LimitLengthOfTabTitle") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("16")>  _
        Public Property TabTitleLength() As Decimal
            Get
                Return CType(Me("TabTitleLength"),Decimal)
            End Get
            Set
                Me("TabTitleLength") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Favorites_EnableInlineFavorites() As Boolean
            Get
                Return CType(Me("Favorites_EnableInlineFavorites"),Boolean)
            End Get
            Set
                Me("Favorites_EnableInlineFavorites") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Favorites_AppStartFolder() As String
            Get
                Return CType(Me("Favorites_AppStartFolder"),String)
            End Get
            Set
                Me("Favorites_AppStartFolder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Favorites_AppStartFavorite() As String
            Get
                Return CType(Me("Favorites_AppStartFavorite"),String)
            End Get
            Set
                Me("Favorites_AppStartFavorite") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<?xml version=""1.0"" encoding=""utf-16""?>"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"<ArrayOfKeys xmlns:xsi=""http://www.w3.org/2001/XMLSche"& _ 
            "ma-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"">"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"  <Keys>LControlKey</Keys>"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"  <Keys>RControlKey</Key"& _ 
            "s>"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"  <Keys>LMenu</Keys>"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"  <Keys>RMenu</Keys>"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"</ArrayOfKeys>")>  _
        Public ReadOnly Property SysKey_FirstKeyList() As Global.RDKeysCollection.KeysCollection
            Get
                Return CType(Me("SysKey_FirstKeyList"),Global.RDKeysCollection.KeysCollection)
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("680")>  _
        Public Property DetachedTabDefaultHeight() As Decimal
            Get
                Return CType(Me("DetachedTabDefaultHeight"),Decimal)
            End Get
            Set
                Me("DetachedTabDefaultHeight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("900")>  _
        Public Property DetachedTabDefaultWidth() As Decimal
            Get
                Return CType(Me("DetachedTabDefaultWidth"),Decimal)
            End Get
            Set
                Me("DetachedTabDefaultWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5")>  _
        Public Property RedialPauseInSeconds() As Decimal
            Get
                Return CType(Me("RedialPauseInSeconds"),Decimal)
            End Get
            Set
                Me("RedialPauseInSeconds") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("200")>  _
        Public Property TabSelector_ThumbnailWidth() As Decimal
            Get
                Return CType(Me("TabSelector_ThumbnailWidth"),Decimal)
            End Get
            Set
                Me("TabSelector_ThumbnailWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("200")>  _
        Public Property TabSelector_ThumbnailHeight() As Decimal
            Get
                Return CType(Me("TabSelector_ThumbnailHeight"),Decimal)
            End Get
            Set
                Me("TabSelector_ThumbnailHeight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("20")>  _
        Public Property MRULength() As Decimal
            Get
                Return CType(Me("MRULength"),Decimal)
            End Get
            Set
                Me("MRULength") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property HideSplashScreen() As Boolean
            Get
                Return CType(Me("HideSplashScreen"),Boolean)
            End Get
            Set
                Me("HideSplashScreen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("10")>  _
        Public Property RedialRetryMax() As Decimal
            Get
                Return CType(Me("RedialRetryMax"),Decimal)
            End Get
            Set
                Me("RedialRetryMax") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Favorites_AppStartEnabled() As Boolean
            Get
                Return CType(Me("Favorites_AppStartEnabled"),Boolean)
            End Get
            Set
                Me("Favorites_AppStartEnabled") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowInTaskBar() As Boolean
            Get
                Return CType(Me("ShowInTaskBar"),Boolean)
            End Get
            Set
                Me("ShowInTaskBar") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ShowIconInTaskTray() As Boolean
            Get
                Return CType(Me("ShowIconInTaskTray"),Boolean)
            End Get
            Set
                Me("ShowIconInTaskTray") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5")>  _
        Public Property ReconnectionPauseInSeconds() As Decimal
            Get
                Return CType(Me("ReconnectionPauseInSeconds"),Decimal)
            End Get
            Set
                Me("ReconnectionPauseInSeconds") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("20")>  _
        Public Property ReconnectionRetryMax() As Decimal
            Get
                Return CType(Me("ReconnectionRetryMax"),Decimal)
            End Get
            Set
                Me("ReconnectionRetryMax") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Favorites_AppStartAutoConnect() As Boolean
            Get
                Return CType(Me("Favorites_AppStartAutoConnect"),Boolean)
            End Get
            Set
                Me("Favorites_AppStartAutoConnect") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property WarnBeforeClosingAllTabsInATabPane() As Boolean
            Get
                Return CType(Me("WarnBeforeClosingAllTabsInATabPane"),Boolean)
            End Get
            Set
                Me("WarnBeforeClosingAllTabsInATabPane") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property WarnBeforeClosingAllTabsExceptActiveTabInATabPane() As Boolean
            Get
                Return CType(Me("WarnBeforeClosingAllTabsExceptActiveTabInATabPane"),Boolean)
            End Get
            Set
                Me("WarnBeforeClosingAllTabsExceptActiveTabInATabPane") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property WarnBeforeClosingAllTabsEverywhere() As Boolean
            Get
                Return CType(Me("WarnBeforeClosingAllTabsEverywhere"),Boolean)
            End Get
            Set
                Me("WarnBeforeClosingAllTabsEverywhere") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("20")>  _
        Public Property DoubleKeypressSuppressionInterval() As Integer
            Get
                Return CType(Me("DoubleKeypressSuppressionInterval"),Integer)
            End Get
            Set
                Me("DoubleKeypressSuppressionInterval") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("240")>  _
        Public Property NextInstanceStartMaxRetries() As Integer
            Get
                Return CType(Me("NextInstanceStartMaxRetries"),Integer)
            End Get
            Set
                Me("NextInstanceStartMaxRetries") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("500")>  _
        Public Property NextInstanceStartRetryDelay() As Integer
            Get
                Return CType(Me("NextInstanceStartRetryDelay"),Integer)
            End Get
            Set
                Me("NextInstanceStartRetryDelay") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property HiddenMenuBarRequiesClickToReturn() As Boolean
            Get
                Return CType(Me("HiddenMenuBarRequiesClickToReturn"),Boolean)
            End Get
            Set
                Me("HiddenMenuBarRequiesClickToReturn") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TabSelector_AutoSelectActiveTab() As Boolean
            Get
                Return CType(Me("TabSelector_AutoSelectActiveTab"),Boolean)
            End Get
            Set
                Me("TabSelector_AutoSelectActiveTab") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TabSelector_AlwaysHighlightKeyboardFocus() As Boolean
            Get
                Return CType(Me("TabSelector_AlwaysHighlightKeyboardFocus"),Boolean)
            End Get
            Set
                Me("TabSelector_AlwaysHighlightKeyboardFocus") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property StealFocusAfterSuccessfullyConnecting() As Boolean
            Get
                Return CType(Me("StealFocusAfterSuccessfullyConnecting"),Boolean)
            End Get
            Set
                Me("StealFocusAfterSuccessfullyConnecting") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property MiddleClickClosesTab() As Boolean
            Get
                Return CType(Me("MiddleClickClosesTab"),Boolean)
            End Get
            Set
                Me("MiddleClickClosesTab") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AutomaticallyShowConsoleWindowOnOutput() As Boolean
            Get
                Return CType(Me("AutomaticallyShowConsoleWindowOnOutput"),Boolean)
            End Get
            Set
                Me("AutomaticallyShowConsoleWindowOnOutput") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AutomaticallyCloseTabOnDisconnection() As Boolean
            Get
                Return CType(Me("AutomaticallyCloseTabOnDisconnection"),Boolean)
            End Get
            Set
                Me("AutomaticallyCloseTabOnDisconnection") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property WarnTSGatewayDisabled() As Boolean
            Get
                Return CType(Me("WarnTSGatewayDisabled"),Boolean)
            End Get
            Set
                Me("WarnTSGatewayDisabled") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Favorites_OpenInNewTabException_ActiveTabNotConnected() As Boolean
            Get
                Return CType(Me("Favorites_OpenInNewTabException_ActiveTabNotConnected"),Boolean)
            End Get
            Set
                Me("Favorites_OpenInNewTabException_ActiveTabNotConnected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Favorites_OpenInNewTabException_ActiveTabNeverConnected() As Boolean
            Get
                Return CType(Me("Favorites_OpenInNewTabException_ActiveTabNeverConnected"),Boolean)
            End Get
            Set
                Me("Favorites_OpenInNewTabException_ActiveTabNeverConnected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property UseLeftNewTabButton() As Boolean
            Get
                Return CType(Me("UseLeftNewTabButton"),Boolean)
            End Get
            Set
                Me("UseLeftNewTabButton") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1900-01-01")>  _
        Public Property Update_LastCheckTimestamp() As Date
            Get
                Return CType(Me("Update_LastCheckTimestamp"),Date)
            End Get
            Set
                Me("Update_LastCheckTimestamp") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Update_LastUpdateReady() As Boolean
            Get
                Return CType(Me("Update_LastUpdateReady"),Boolean)
            End Get
            Set
                Me("Update_LastUpdateReady") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Update_LastUpdateURL() As String
            Get
                Return CType(Me("Update_LastUpdateURL"),String)
            End Get
            Set
                Me("Update_LastUpdateURL") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property EnableKeyboardHook() As Boolean
            Get
                Return CType(Me("EnableKeyboardHook"),Boolean)
            End Get
            Set
                Me("EnableKeyboardHook") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property EnableMouseHook() As Boolean
            Get
                Return CType(Me("EnableMouseHook"),Boolean)
            End Get
            Set
                Me("EnableMouseHook") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ErrorReportGUID() As Global.System.Guid
            Get
                Return CType(Me("ErrorReportGUID"),Global.System.Guid)
            End Get
            Set
                Me("ErrorReportGUID") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CacheConnectionProperties() As Boolean
            Get
                Return CType(Me("CacheConnectionProperties"),Boolean)
            End Get
            Set
                Me("CacheConnectionProperties") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LastComputerHash() As String
            Get
                Return CType(Me("LastComputerHash"),String)
            End Get
            Set
                Me("LastComputerHash") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.RDTabs.My.MySettings
            Get
                Return Global.RDTabs.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
