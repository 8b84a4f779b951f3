' Declares, within the main form class, a context menu field whose events handlers can bind to
' through WithEvents.
Imports Microsoft.VisualBasic
Imports System
Imports System.ComponentModel
Imports System.Threading
Imports System.Net.Sockets
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.IO.Ports
Imports System.Security.Cryptography
Imports ADODB

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Form Designer"

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to this menu's events; the field stays Nothing until
    ''' something assigns it.
    ''' </summary>
    Public WithEvents notifyMenu1 As System.Windows.Forms.ContextMenu

#End Region

End Class
