' Stands in for the ActiproSoftware SyntaxEditor control (ActiproSoftware.SyntaxEditor), which
' cannot be had: the small types, enumerations and event arguments that PEdit uses.
Imports System.ComponentModel

Namespace ActiproSoftware.Drawing
    ''' <summary>A range of offsets.</summary>
    Public Structure Range
        Public Min As Integer
        Public Max As Integer
        Public Sub New(ByVal min As Integer, ByVal max As Integer)
            Me.Min = Math.Min(min, max)
            Me.Max = Math.Max(min, max)
        End Sub
    End Structure
End Namespace

Namespace ActiproSoftware.SyntaxEditor

    ''' <summary>A zero-based line and character.</summary>
    Public Structure Position
        Public Line As Integer
        Public Character As Integer
        Public Sub New(ByVal line As Integer, ByVal character As Integer)
            Me.Line = line
            Me.Character = character
        End Sub
        Public Overrides Function ToString() As String
            Return "(" & Line & "," & Character & ")"
        End Function
    End Structure

    Public Enum OutliningMode
        None
        Manual
        Automatic
    End Enum

    Public Enum HtmlExportType
        Complete
        Fragment
    End Enum

    Public Enum LineEndStyle
        CrLf
        Lf
        Cr
    End Enum

    Public Enum SyntaxEditorSplitType
        None
        Horizontal
        Vertical
        Both
    End Enum

    Public Enum IncrementalSearchEventType
        Activated
        Search
        Deactivated
        CharacterIgnored
    End Enum

    Public Enum DataObjectTextSource
        Paste
        DragDrop
    End Enum

    Public Class InvalidLanguageDefinitionException
        Inherits Exception
        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class DocumentModificationEventArgs
        Inherits EventArgs
        Public ReadOnly Property Document As Document
        Public ReadOnly Property Offset As Integer
        Public ReadOnly Property DeletedText As String
        Public ReadOnly Property InsertedText As String
        Public Sub New(ByVal document As Document, ByVal offset As Integer, ByVal deletedText As String, ByVal insertedText As String)
            Me.Document = document
            Me.Offset = offset
            Me.DeletedText = deletedText
            Me.InsertedText = insertedText
        End Sub
    End Class

    Public Class SyntaxLanguageEventArgs
        Inherits EventArgs
        Public ReadOnly Property Language As SyntaxLanguage
        Public Sub New(ByVal language As SyntaxLanguage)
            Me.Language = language
        End Sub
    End Class

    ''' <summary>The matches of one search.</summary>
    Public Class FindReplaceResultSet
        Inherits List(Of ActiproSoftware.Drawing.Range)
    End Class

    Public Class IncrementalSearchEventArgs
        Inherits EventArgs
        Public ReadOnly Property EventType As IncrementalSearchEventType
        Public ReadOnly Property ResultSet As FindReplaceResultSet
        Public Sub New(ByVal eventType As IncrementalSearchEventType, ByVal resultSet As FindReplaceResultSet)
            Me.EventType = eventType
            Me.ResultSet = If(resultSet, New FindReplaceResultSet())
        End Sub
    End Class

    Public Class IndicatorMarginClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property LineIndex As Integer
        Public ReadOnly Property MouseButtons As MouseButtons
        Public Sub New(ByVal lineIndex As Integer, ByVal buttons As MouseButtons)
            Me.LineIndex = lineIndex
            Me.MouseButtons = buttons
        End Sub
    End Class

    Public Class IntelliPromptQuickInfoEventArgs
        Inherits EventArgs
        Public ReadOnly Property Token As Token
        Public ReadOnly Property Offset As Integer
        ''' <summary>Markup to show; left empty, nothing is shown.</summary>
        Public Property ToolTipText As String = ""
        Public Sub New(ByVal token As Token, ByVal offset As Integer)
            Me.Token = token
            Me.Offset = offset
        End Sub
    End Class

    Public Class SelectionEventArgs
        Inherits EventArgs
        ''' <summary>One-based line and character of the caret.</summary>
        Public ReadOnly Property DisplayPosition As Position
        ''' <summary>One-based column of the caret, tabs expanded.</summary>
        Public ReadOnly Property DisplayCharacterColumn As Integer
        Public Sub New(ByVal displayPosition As Position, ByVal column As Integer)
            Me.DisplayPosition = displayPosition
            Me.DisplayCharacterColumn = column
        End Sub
    End Class

    Public Class SmartIndentEventArgs
        Inherits EventArgs
        ''' <summary>The indentation (in columns) the new line gets; a handler may change it.</summary>
        Public Property IndentAmount As Integer
        Public Sub New(ByVal indentAmount As Integer)
            Me.IndentAmount = indentAmount
        End Sub
    End Class

    Public Class TriggerEventArgs
        Inherits EventArgs
        Public ReadOnly Property Trigger As Trigger
        Public Sub New(ByVal trigger As Trigger)
            Me.Trigger = trigger
        End Sub
    End Class

    Public Class AutoReplaceEventArgs
        Inherits EventArgs
        Public ReadOnly Property Entry As AutoReplaceEntry
        Public ReadOnly Property Offset As Integer
        Public Sub New(ByVal entry As AutoReplaceEntry, ByVal offset As Integer)
            Me.Entry = entry
            Me.Offset = offset
        End Sub
        Public Overrides Function ToString() As String
            Return Entry.FindText & " -> " & Entry.ReplaceText & " at " & Offset
        End Function
    End Class

    Public Class CustomDataObjectTextEventArgs
        Inherits EventArgs
        Public ReadOnly Property Source As DataObjectTextSource
        Public ReadOnly Property DataObject As IDataObject
        ''' <summary>The text to insert; a handler may replace it.</summary>
        Public Property Text As String
        Public Sub New(ByVal source As DataObjectTextSource, ByVal data As IDataObject, ByVal text As String)
            Me.Source = source
            Me.DataObject = data
            Me.Text = text
        End Sub
    End Class

    ''' <summary>A key-press trigger of a language: typing Character raises the editor's Trigger event.</summary>
    Public Class Trigger
        Public ReadOnly Property Key As String
        Public ReadOnly Property Character As Char
        Public Sub New(ByVal key As String, ByVal character As Char)
            Me.Key = key
            Me.Character = character
        End Sub
    End Class

    Public Class AutoReplaceEntry
        Public ReadOnly Property FindText As String
        Public ReadOnly Property ReplaceText As String
        Public Sub New(ByVal findText As String, ByVal replaceText As String)
            Me.FindText = findText
            Me.ReplaceText = replaceText
        End Sub
    End Class

    Public Class AutoReplaceEntryCollection
        Inherits List(Of AutoReplaceEntry)
        Friend Function Find(ByVal word As String) As AutoReplaceEntry
            For Each en As AutoReplaceEntry In Me
                If en.FindText = word Then Return en
            Next
            Return Nothing
        End Function
    End Class

End Namespace
