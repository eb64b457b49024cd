' Stand-in for the GSSEO support and inventory list objects (GSSEO.Support.ProductLines,
' GSSEO.Support.Locations, GSSEO.Inventory.PartSorts): ToDataTable lists the company's codes.
Namespace GSSEO.Support

    ''' <summary>Base of the list objects: a DB and the range values of ToDataTable.</summary>
    Public MustInherit Class EOList

        Protected ReadOnly Db As DataAccess.DB

        Protected Sub New(ByVal db As DataAccess.DB)
            Me.Db = If(db, New DataAccess.DB())
        End Sub

        ''' <summary>Parameter index as trimmed text; Nothing/DBNull give "".</summary>
        Protected Shared Function Arg(ByVal parameters() As Object, ByVal index As Integer) As String
            If parameters Is Nothing OrElse parameters.Length <= index Then Return ""
            Dim v As Object = parameters(index)
            If v Is Nothing OrElse v Is DBNull.Value Then Return ""
            Return CStr(v).Trim()
        End Function

        Protected Function Fill(ByVal tableName As String, ByVal sql As String, ByVal ParamArray args() As Object) As DataTable
            Dim dt As DataTable = Db.GetDataTable(sql, args)
            dt.TableName = If(tableName, "")
            Return dt
        End Function

        ''' <summary>SELECT columns FROM table with code between begin and end code (parameters 0 and 1, text
        ''' order, inclusive; blank = no bound), ordered by code. @co is the company code.</summary>
        Protected Function CodeRange(ByVal tableName As String, ByVal columns As String, ByVal table As String, ByVal code As String, ByVal parameters() As Object) As DataTable
            Return Fill(tableName,
                "SELECT " & columns & " FROM " & table & " WHERE (@b = '' OR " & code & " COLLATE ""C"" >= @b) AND (@e = '' OR " & code & " COLLATE ""C"" <= @e) ORDER BY " & code,
                "@co", Db.CompanyCode, "@b", Arg(parameters, 0), "@e", Arg(parameters, 1))
        End Function

    End Class

    ''' <summary>The company's product lines.</summary>
    Public Class ProductLines
        Inherits EOList

        Public Sub New(ByVal db As DataAccess.DB)
            MyBase.New(db)
        End Sub

        ''' <summary>
        ''' Columns COMPANYCODE (0), PRODUCTLINECODE (1, src reads the code there), INFORMATION-DESCRIPTION (2), ordered by code.
        ''' parameters: begin code, end code (text order, inclusive; blank = no bound). The mode is accepted (src passes 6).
        ''' </summary>
        Public Function ToDataTable(ByVal tableName As String, ByVal mode As Integer, ByVal ParamArray parameters() As Object) As DataTable
            Return CodeRange(tableName, "CAST(@co AS text) AS ""COMPANYCODE"", product_line_code AS ""PRODUCTLINECODE"", description AS ""INFORMATION-DESCRIPTION""",
                             "product_lines", "product_line_code", parameters)
        End Function
    End Class

    ''' <summary>The company's locations.</summary>
    Public Class Locations
        Inherits EOList

        Public Sub New(ByVal db As DataAccess.DB)
            MyBase.New(db)
        End Sub

        ''' <summary>
        ''' Columns LOCATIONCODE (0), SHIPPING-ADDRESS-NAME (1), INFORMATION-ISDEFAULTLOCATION (2, Boolean), ordered by code.
        ''' parameters: begin code, end code (blank/Nothing = no bound). The mode is accepted (src passes 2).
        ''' </summary>
        Public Function ToDataTable(ByVal tableName As String, ByVal mode As Integer, ByVal ParamArray parameters() As Object) As DataTable
            Return CodeRange(tableName, "location_code AS ""LOCATIONCODE"", shipping_address_name AS ""SHIPPING-ADDRESS-NAME"", is_default AS ""INFORMATION-ISDEFAULTLOCATION""",
                             "locations", "location_code", parameters)
        End Function
    End Class

End Namespace

Namespace GSSEO.Inventory

    ''' <summary>The company's part sort codes.</summary>
    Public Class PartSorts
        Inherits Support.EOList

        Public Sub New(ByVal db As DataAccess.DB)
            MyBase.New(db)
        End Sub

        ''' <summary>
        ''' Columns COMPANYCODE (0), PARTSORTCODE (1, src reads the code there), INFORMATION-DESCRIPTION (2), ordered by code.
        ''' parameters: begin code, end code (blank = no bound). The mode is accepted (src passes 2).
        ''' </summary>
        Public Function ToDataTable(ByVal tableName As String, ByVal mode As Integer, ByVal ParamArray parameters() As Object) As DataTable
            Return CodeRange(tableName, "CAST(@co AS text) AS ""COMPANYCODE"", sort_code AS ""PARTSORTCODE"", description AS ""INFORMATION-DESCRIPTION""",
                             "part_sorts", "sort_code", parameters)
        End Function
    End Class

End Namespace

Namespace GSSEO.Manufacturing.Projects

    ''' <summary>The company's projects.</summary>
    Public Class Projects
        Inherits Support.EOList

        Public Sub New(ByVal db As DataAccess.DB)
            MyBase.New(db)
        End Sub

        ''' <summary>
        ''' Columns CUSTOMERNUMBER (0), INFORMATION-DESCRIPTION (1), PROJECTNUMBER (2), ordered by project number.
        ''' parameters: begin project, end project (blank = no bound); mode 4 adds a customer number
        ''' (parameter 2): only that customer's projects. Mode 3 (and others): all customers.
        ''' </summary>
        Public Function ToDataTable(ByVal tableName As String, ByVal mode As Integer, ByVal ParamArray parameters() As Object) As DataTable
            Dim customer As String = If(mode = 4, Arg(parameters, 2), "")
            Return Fill(tableName,
                "SELECT COALESCE(customer_number, '') AS ""CUSTOMERNUMBER"", description AS ""INFORMATION-DESCRIPTION"", project_number AS ""PROJECTNUMBER"" FROM projects " &
                "WHERE (@b = '' OR project_number COLLATE ""C"" >= @b) AND (@e = '' OR project_number COLLATE ""C"" <= @e) " &
                "AND (@c = '' OR customer_number = @c) ORDER BY project_number",
                "@b", Arg(parameters, 0), "@e", Arg(parameters, 1), "@c", customer)
        End Function
    End Class

    ''' <summary>The phases of the company's projects.</summary>
    Public Class ProjectPhases
        Inherits Support.EOList

        Public Sub New(ByVal db As DataAccess.DB)
            MyBase.New(db)
        End Sub

        ''' <summary>
        ''' Columns PROJECTNUMBER (0), PROJECTPHASECODE (1), INFORMATION-DESCRIPTION (2), ordered by project and phase.
        ''' parameters: begin project, begin phase, end project, end phase (src passes mode 3 with
        ''' project, "", project, "~~~~"). Projects are bounded by begin/end project (both blank = none
        ''' match when given as blank: a row without a project has no phases); phases by begin/end phase.
        ''' </summary>
        Public Function ToDataTable(ByVal tableName As String, ByVal mode As Integer, ByVal ParamArray parameters() As Object) As DataTable
            Return Fill(tableName,
                "SELECT project_number AS ""PROJECTNUMBER"", phase_code AS ""PROJECTPHASECODE"", description AS ""INFORMATION-DESCRIPTION"" FROM project_phases " &
                "WHERE project_number COLLATE ""C"" >= @bp AND project_number COLLATE ""C"" <= @ep " &
                "AND (@bf = '' OR phase_code COLLATE ""C"" >= @bf) AND (@ef = '' OR phase_code COLLATE ""C"" <= @ef) ORDER BY project_number, phase_code",
                "@bp", Arg(parameters, 0), "@bf", Arg(parameters, 1), "@ep", Arg(parameters, 2), "@ef", Arg(parameters, 3))
        End Function
    End Class

End Namespace
