#Region " Imports "

Imports DTSPowerSearch.Common
Imports DTSPowerSearch.DtsUtility

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Member Variables "

    'Menus, context menus, and toolbars
#End Region

End Class
