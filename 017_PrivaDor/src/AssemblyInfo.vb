Public Class AssemblyInfo
    Dim myType As Type

    Public Sub New()
        myType = GetType(PcMain)
    End Sub

    ReadOnly Property AsmName() As String
        Get
            Return myType.Assembly.GetName().Name.ToString
        End Get
    End Property

    ReadOnly Property AsmFQName() As String
        Get
            Return myType.Assembly.GetName().FullName.ToString
        End Get
    End Property

    ReadOnly Property CodeBase() As String
        Get
            Return myType.Assembly.CodeBase
        End Get
    End Property

    ReadOnly Property Copyright() As String
        Get
            Dim attType As Type = GetType(System.Reflection.AssemblyCopyrightAttribute)
            Copyright = CType(myType.Assembly.GetCustomAttributes(attType, False)(0), System.Reflection.AssemblyCopyrightAttribute).Copyright
        End Get
    End Property

    ReadOnly Property BuildDate() As String
        Get
            Dim attType As Type = GetType(System.Reflection.AssemblyTrademarkAttribute)
            BuildDate = CType(myType.Assembly.GetCustomAttributes(attType, False)(0), System.Reflection.AssemblyTrademarkAttribute).Trademark
        End Get
    End Property


    ReadOnly Property Company() As String
        Get
            Dim attType As Type = GetType(System.Reflection.AssemblyCompanyAttribute)
            Company = CType(myType.Assembly.GetCustomAttributes(attType, False)(0), System.Reflection.AssemblyCompanyAttribute).Company
        End Get
    End Property


    ReadOnly Property Description() As String
        Get
            Dim attType As Type = GetType(System.Reflection.AssemblyDescriptionAttribute)
            Description = CType(myType.Assembly.GetCustomAttributes(attType, False)(0), System.Reflection.AssemblyDescriptionAttribute).Description
        End Get
    End Property

    ReadOnly Property Product() As String
        Get
            Dim attType As Type = GetType(System.Reflection.AssemblyProductAttribute)
            Product = CType(myType.Assembly.GetCustomAttributes(attType, False)(0), System.Reflection.AssemblyProductAttribute).Product
        End Get
    End Property

    ReadOnly Property Title() As String
        Get
            Dim attType As Type = GetType(System.Reflection.AssemblyTitleAttribute)
            Title = CType(myType.Assembly.GetCustomAttributes(attType, False)(0), System.Reflection.AssemblyTitleAttribute).Title
        End Get
    End Property


    ReadOnly Property Version() As String
        Get
            Return myType.Assembly.GetName().Version.ToString
        End Get
    End Property
End Class
