Imports System.Reflection
Imports System.Diagnostics.FileVersionInfo
Imports GDSCommon.GDSCommon
Public Class frmAbout

    Private mOemLogo As System.Drawing.Image

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitForm()
    End Sub

    ''' <summary>
    ''' Runs after InitializeComponent because it writes to controls created there.
    ''' </summary>
    Private Sub InitForm()
        Dim strVersion As String

        lblCopyRight.Text = GetVersionInfo(Reflection.Assembly.GetEntryAssembly.Location).LegalCopyright

        ' note: when setting My Project\Assembly Information, set File Version to something reasonable such as 4.0.0.0 
        ' even though it isn't true (it should be the same as course number)
        strVersion = GetVersionInfo(Reflection.Assembly.GetEntryAssembly.Location).FileVersion & vbNewLine & _
                      GetVersionInfo(Reflection.Assembly.GetEntryAssembly.Location).Comments
        lblInfo.Text = "Version: " & strVersion
        ' Shown by another program, the title names that program.
        If Reflection.Assembly.GetEntryAssembly IsNot Reflection.Assembly.GetExecutingAssembly Then Me.Text = "About " & Application.ProductName
        Try
            ' The executable's last write time serves as the build date; failures are ignored so
            ' the dialog opens without a date line.
            strVersion = System.IO.Directory.GetLastWriteTime((System.Windows.Forms.Application.ExecutablePath).ToString).ToString("MMMM d, yyyy")
            lblInfo.Text = lblInfo.Text & vbNewLine & strVersion
        Catch ex As Exception

        End Try

        If GDSIsOEM() Then
            Using imgFile As System.Drawing.Image = System.Drawing.Image.FromFile(GDSSharedPath() & "Oem\oem_logo.jpg")
                mOemLogo = New System.Drawing.Bitmap(imgFile)
            End Using
            PreciseLogo.Image = mOemLogo
        End If
        Dim a As AppDomain, i As Assembly, aTmp() As String, j As Integer
        a = AppDomain.CurrentDomain
        strVersion = ""
        For Each i In a.GetAssemblies
            ' Each comma-separated part of the full name, such as Version= or Culture=, gets its
            ' own line; a blank line separates assemblies.
            aTmp = i.FullName.Split(","c)
            For j = 0 To aTmp.Length - 1
                strVersion = strVersion & aTmp(j) & vbNewLine
            Next
            strVersion = strVersion & vbNewLine
        Next
        txtInfo.Text = strVersion
    End Sub

    Private Sub frmAbout_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        If mOemLogo IsNot Nothing Then
            mOemLogo.Dispose()
            mOemLogo = Nothing
        End If
    End Sub

End Class
