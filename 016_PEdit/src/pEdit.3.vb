Imports System.io
Imports ActiproSoftware.SyntaxEditor
Imports System.Net.Sockets
Imports System.Threading
Imports System.ComponentModel
Imports System.Security.Cryptography

Partial Public Class pEdit
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

#End Region

End Class
