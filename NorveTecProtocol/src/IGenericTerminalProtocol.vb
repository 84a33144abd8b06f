Imports RDPProp

''' <summary>
''' Every member is abstract, so each terminal tab type supplies all of this behaviour and the
''' interface itself holds no state.
''' </summary>
Public Interface IGenericTerminalProtocol

    ' ==== Call Toolstrip & Menu Events ====
    Sub CallSaveToFavorites()
    ''' <summary>
    ''' The Call* members return nothing, so a host cannot learn from the call whether the
    ''' action succeeded.
    ''' </summary>
    Sub CallChangeDisplayName()
    Sub CallScreenCapture()
    Sub CallScreenRegionCapture()
    Sub CallConnect()
    Sub CallReconnect()
    Sub CallDisconnect()
    Sub CallClose()


    ' protocol manager uses this.replace, or fully terminate control and relaunch new one.
    Sub Reset(ByVal NewTabText As String, Optional ByVal properties As RDPConnectionProperties = Nothing)

    ' when connection disconnects, this is called, so
    ' it's the objects responsibility to serialize and
    ' determine when to clear itself from cache
    Function SuspendProtocolAndGetCacheReference() As Object

    ' closes the terminal inside the tab control or params and
    ' returns if window may close after call. (e.g. if form is
    ' being configured, don't close window)
    Function CloseTerminalControl() As Boolean
    ''' <summary>
    ''' Size is a structure, so an implementation can never return Nothing here.
    ''' </summary>
    Function GetConnectionWindowSize() As System.Drawing.Size
    Sub SetConnectionAsNotNew()
    Sub FocusToTerminalOrConnectionProperties()

    ' update most recently used items
    Sub UpdateMRU(ByVal MRUList As System.Collections.ArrayList)

    ' update all active toolstrips e.g. connect button on mru list
    Sub UpdateToolStripAndMenus(Optional ByVal raise As Boolean = True)

    Sub RaiseTitleBarChanged()
    Sub RaiseConnectionMenuChanged()

    ' state of the current object
    ReadOnly Property ShouldBeCached() As Boolean
    ''' <summary>
    ''' Read-only here, so the host can read these states but not set them through this
    ''' interface.
    ''' </summary>
    ReadOnly Property IsConnected() As Boolean
    ReadOnly Property IsAutoReconnecting() As Boolean
    ReadOnly Property HasEverConnected() As Boolean
    ReadOnly Property SaveToFavoritesState() As Boolean
    ReadOnly Property ReconnectState() As Boolean
    ReadOnly Property DisconnectState() As Boolean

    ' button desc
    ReadOnly Property ReconnectStateText() As String


    ' terminal
    Property DisableMRUUpdating() As Boolean
    ''' <summary>
    ''' Settable by the host, unlike the state properties above.
    ''' </summary>
    Property InlineAutoComplete() As Boolean
    Property TerminalVisibility() As Boolean


End Interface
