Imports System.IO

''' <summary>
''' One keyword of the language. Name is the full name ("Math.Sin"), MemberOf the class it
''' belongs to ("Math"), Output the text inserted in the editor ("Sin"), Display the text shown
''' ("Sin(expression) As Double"). Hidden 1 keeps it out of the member lists, 2 out of the
''' browser as well.
''' </summary>
Public Class Keyword
    Public Name As String = ""
    Public Output As String = ""
    Public MemberOf As String = ""
    Public Display As String = ""
    Public Description As String = ""
    Public HelpLink As String = Nothing
    Public Hidden As Integer = 0
    Public isUser As Boolean = False
    Public ImageIndex As Integer = 0
End Class

''' <summary>
''' Reads the keyword list from GPLKeywords.txt in the program's folder: one keyword a line, the
''' fields separated by tabs in the order Name, MemberOf, Output, Display, Description, HelpLink,
''' Hidden, User, Image. Empty lines and lines starting with an apostrophe are skipped.
''' </summary>
Public Class KeywordBrowser
    Public Const KeywordFile As String = "GPLKeywords.txt"

    Private ReadOnly filePath As String

    Public Sub New()
        Me.New(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, KeywordFile))
    End Sub

    Public Sub New(ByVal KeywordFilePath As String)
        filePath = KeywordFilePath
    End Sub

    ''' <summary>
    ''' The keywords in file order (a class before its members). A missing file gives an empty
    ''' list. Sets isUserObjects when any keyword is a user keyword.
    ''' </summary>
    Public Function GetKeywordList() As ArrayList
        Dim list As New ArrayList
        isUserObjects = False
        If Not File.Exists(filePath) Then Return list
        For Each line As String In File.ReadAllLines(filePath)
            If line.Trim.Length = 0 OrElse line.TrimStart.StartsWith("'") Then Continue For
            Dim f() As String = line.Split(ControlChars.Tab)
            ReDim Preserve f(8)
            Dim k As New Keyword
            k.Name = If(f(0), "").Trim
            k.MemberOf = If(f(1), "").Trim
            k.Output = If(f(2), "").Trim
            k.Display = If(f(3), "").Trim
            If k.Display.Length = 0 Then k.Display = k.Output
            k.Description = If(f(4), "").Trim
            If Not String.IsNullOrEmpty(f(5)) AndAlso f(5).Trim.Length > 0 Then k.HelpLink = f(5).Trim
            Integer.TryParse(f(6), k.Hidden)
            k.isUser = (If(f(7), "").Trim = "1")
            Integer.TryParse(f(8), k.ImageIndex)
            If k.isUser Then isUserObjects = True
            list.Add(k)
        Next
        Return list
    End Function
End Class
