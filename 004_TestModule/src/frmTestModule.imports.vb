Option Explicit On 'Visual Basic options
Option Strict On
Imports System.Management
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.Drawing.Text
Imports System.IO.IsolatedStorage
Imports System.IO.Compression


Partial Public Class frmTestModule
    Inherits System.Windows.Forms.Form


End Class
