Imports System.Reflection

Public Class AssemblyInfo

    Private myType As Type

    Public Sub New()

        myType = GetType(pEdit)

    End Sub

    Public ReadOnly Property AsmName() As String
        Get
            Return myType.Assembly.GetName.Name.ToString
        End Get
    End Property

    Public ReadOnly Property AsmFQName() As String
        Get
            Return myType.Assembly.GetName.FullName.ToString
        End Get
    End Property
    Public ReadOnly Property CodeBase() As String
        Get
            Return myType.Assembly.CodeBase
        End Get
    End Property

    Public ReadOnly Property Copyright() As String
        Get
            Dim attributeType As Type
            Dim attributes() As Object
            Dim attribute As AssemblyCopyrightAttribute

            attributeType = GetType(AssemblyCopyrightAttribute)
            attributes = myType.Assembly.GetCustomAttributes(attributeType, False)
            attribute = CType(attributes(0), AssemblyCopyrightAttribute)

            Return attribute.Copyright
        End Get
    End Property

    Public ReadOnly Property BuildDate() As String
        Get
            Dim attributeType As Type
            Dim attributes() As Object
            Dim attribute As AssemblyTrademarkAttribute

            attributeType = GetType(AssemblyTrademarkAttribute)
            attributes = myType.Assembly.GetCustomAttributes(attributeType, False)
            attribute = CType(attributes(0), AssemblyTrademarkAttribute)

            Return attribute.Trademark
        End Get
    End Property

    Public ReadOnly Property Company() As String
        Get
            Dim attributeType As Type
            Dim attributes() As Object
            Dim attribute As AssemblyCompanyAttribute

            attributeType = GetType(AssemblyCompanyAttribute)
            attributes = myType.Assembly.GetCustomAttributes(attributeType, False)
            attribute = CType(attributes(0), System.Reflection.AssemblyCompanyAttribute)

            Return attribute.Company
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Dim attributeType As Type
            Dim attributes() As Object
            Dim attribute As AssemblyDescriptionAttribute

            attributeType = GetType(AssemblyDescriptionAttribute)
            attributes = myType.Assembly.GetCustomAttributes( _
              attributeType, False)
            attribute = CType(attributes(0), AssemblyDescriptionAttribute)

            Return attribute.Description
        End Get
    End Property

    Public ReadOnly Property Product() As String
        Get
            Dim attributeType As Type
            Dim attributes() As Object
            Dim attribute As AssemblyProductAttribute

            attributeType = GetType(AssemblyProductAttribute)
            attributes = myType.Assembly.GetCustomAttributes(attributeType, False)
            attribute = CType(attributes(0), AssemblyProductAttribute)

            Return attribute.Product
        End Get
    End Property

    Public ReadOnly Property Title() As String
        Get
            Dim attributeType As Type
            Dim attributes() As Object
            Dim attribute As AssemblyTitleAttribute

            attributeType = GetType(AssemblyTitleAttribute)
            attributes = myType.Assembly.GetCustomAttributes(attributeType, False)
            attribute = CType(attributes(0), AssemblyTitleAttribute)

            Return attribute.Title
        End Get
    End Property

    Public ReadOnly Property Version() As String
        Get
            Return myType.Assembly.GetName().Version.ToString()
        End Get
    End Property

End Class
