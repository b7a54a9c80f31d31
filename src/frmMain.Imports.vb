Imports System.Data.SqlClient
Imports System.Windows.Forms.DataGridViewColumn
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports Microsoft.Reporting.WinForms

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

End Class
