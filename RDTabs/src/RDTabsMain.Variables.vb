Option Strict On
Option Explicit On
Option Infer Off

Imports System
Imports rdpcontrol
Imports Microsoft.Win32
Imports System.Threading
Imports System.Security.Principal
Imports System.Security.Cryptography
Imports System.Drawing.Imaging

Partial Public Class RDTabsMain
    Inherits System.Windows.Forms.Form

#Region "Variables"

#Region "Menu"
#End Region '/Menu

#Region "Timers"
#End Region '/Timers


#Region "Tab Selector"
#End Region '/Tab Selector

#Region "Panels"
#End Region '/Panels

#Region "Menu Panels"
#End Region '/Menu Panels

#Region "Notify Icon"
#End Region '/Notify Icon

#Region "Menu Items"
#End Region '/Menu Items

#End Region '/Variables

End Class
