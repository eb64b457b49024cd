' The program's own data layer: company options (namespace AutoWOGeneration.DataModel).
Imports AutoWOGeneration.Interfaces.DataModel

Namespace AutoWOGeneration.DataModel

    ''' <summary>
    ''' The company options row of the current company (GS_CMPNY), or of the company given.
    ''' </summary>
    Public Class CompanyOptionsRepo
        Implements iGssCompanyOptions

        ''' <summary>
        ''' Uses the DB default constructor, that is, the current company.
        ''' </summary>
        Public Sub New()
            Me.New(New GSSEO.DataAccess.DB())
        End Sub

        Public Sub New(coCode As String)
            Me.New(New GSSEO.DataAccess.DB(coCode))
        End Sub

        Public Sub New(db As GSSEO.DataAccess.DB)
            ' "(company_code = @co) DESC" puts the matching company's row first. Without a match,
            ' the row with the lowest company_code is read, so a row exists whenever the table has
            ' any.
            Dim row As DataRow = db.GetDataRow(
                "SELECT use_revision, use_multiple_locations, multi_part_option, default_scheduling_priority, " &
                "standard_day_length_hours, work_order_numbering FROM company_options " &
                "ORDER BY (company_code = @co) DESC, company_code LIMIT 1", "@co", db.CompanyCode)
            ' With no row at all, every property keeps its default: False or 0. WorkOrderNumbering
            ' then reaches the generator as 0.
            If row Is Nothing Then Return
            UseRev = CBool(row("use_revision"))
            UseMultipleLocations = CBool(row("use_multiple_locations"))
            MultiPartOption = CBool(row("multi_part_option"))
            DefaultSchedulingPriorityNumber = CInt(row("default_scheduling_priority"))
            StandardDayLengthHours = CInt(row("standard_day_length_hours"))
            WorkOrderNumbering = CInt(row("work_order_numbering"))
        End Sub

        Public ReadOnly Property UseRev As Boolean Implements iGssCompanyOptions.UseRev
        Public ReadOnly Property UseMultipleLocations As Boolean Implements iGssCompanyOptions.UseMultipleLocations
        Public ReadOnly Property MultiPartOption As Boolean Implements iGssCompanyOptions.MultiPartOption
        Public ReadOnly Property DefaultSchedulingPriorityNumber As Integer Implements iGssCompanyOptions.DefaultSchedulingPriorityNumber
        Public ReadOnly Property StandardDayLengthHours As Integer Implements iGssCompanyOptions.StandardDayLengthHours
        Public ReadOnly Property WorkOrderNumbering As Integer Implements iGssCompanyOptions.WorkOrderNumbering
    End Class

End Namespace
