Public Class SingleLineModeForm

    ''' <summary>
    ''' languagePath is joined directly to the file names, so it has to end with a directory
    ''' separator.
    ''' </summary>
    Public Sub New(ByVal languagePath As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Set the language path
        editor.Document.LoadLanguageFromXml(languagePath & "ActiproSoftware.XML.xml", 0)

        editor.Text = "<text>This is an XML language test.</text> <!-- Comment -->"

        ' Set the language path
        editor2.Document.LoadLanguageFromXml(languagePath & "ActiproSoftware.CSharp.xml", 0)

        editor2.Text = "int i = 50;  // Use ReadOnly mode for copyable code samples"
    End Sub

End Class
