Partial Public Class GPL_WebBrowser

#Region " Windows Form Designer generated code "

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If

        Try
            MyBase.Dispose(disposing)

        Catch ex As Exception

        End Try

    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents browser As System.Windows.Forms.WebBrowser
    Friend WithEvents urlComboBox As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.browser = New System.Windows.Forms.WebBrowser
        Me.urlComboBox = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'browser
        '
        Me.browser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.browser.Location = New System.Drawing.Point(0, 21)
        Me.browser.Size = New System.Drawing.Size(289, 273)
        Me.browser.TabIndex = 0
        '
        'urlComboBox
        '
        Me.urlComboBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.urlComboBox.Location = New System.Drawing.Point(0, 0)
        Me.urlComboBox.Name = "urlComboBox"
        Me.urlComboBox.Size = New System.Drawing.Size(289, 21)
        Me.urlComboBox.TabIndex = 1
        '
        'WebBrowser
        '
        Me.Controls.Add(Me.browser)
        Me.Controls.Add(Me.urlComboBox)
        Me.Name = "WebBrowser"
        Me.Size = New System.Drawing.Size(289, 294)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
