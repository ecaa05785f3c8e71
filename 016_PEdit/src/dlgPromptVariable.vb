''' <summary>
''' The new-variable prompt of the object editor: dlgPromptArray's name, array flag and depth, plus
''' the variable's type.
''' </summary>
Public Class dlgPromptVariable
    Inherits dlgPromptArray

    ''' <summary>Same values and order as GplMotionObjectEdit.varType.</summary>
    Enum varType As Integer
        StringVariable = 0
        IntegerVariable = 1
        SingleVariable = 2
        DoubleVariable = 3
    End Enum

    Private ReadOnly cbType As New ComboBox

    Public Sub New()
        MyBase.New()
        cbType.DropDownStyle = ComboBoxStyle.DropDownList
        cbType.Items.AddRange(New Object() {"String", "Integer", "Single", "Double"})
        cbType.SelectedIndex = varType.SingleVariable
        cbType.Location = New Point(16, 66)
        cbType.Size = New Size(168, 21)
        For Each c As Control In Controls
            If TypeOf c Is Button Then c.Top += 30
        Next
        ClientSize = New Size(ClientSize.Width, ClientSize.Height + 30)
        Controls.Add(cbType)
    End Sub

    Public Property GplVarType() As varType
        Get
            Return CType(cbType.SelectedIndex, varType)
        End Get
        Set(ByVal Value As varType)
            cbType.SelectedIndex = Value
        End Set
    End Property
End Class
