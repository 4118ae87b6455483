#Region " Option defenitions "

Option Strict On
Option Explicit On 

#End Region

#Region " Imports defenitions "

Imports jp.co.braravel.SSXMLCommon.Environment
Imports jp.co.braravel.DataGridMultiSort
Imports jp.co.braravel.CustomComponent
Imports jp.co.braravel.Common.AppMessage
Imports jp.co.braravel.SSXMLCommon
Imports System.Data.Odbc
Imports jp.co.braravel.WinODBC
Imports System.Data.OleDb
Imports jp.co.braravel.VBUtil

#End Region

Partial Public Class Form_New
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


#End Region

End Class
