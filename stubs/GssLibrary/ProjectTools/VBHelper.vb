' Stand-in for GssLibrary.ProjectTools.VBHelper (the maker's small Visual Basic helpers).
Imports System.Reflection

Namespace GssLibrary.ProjectTools.VBHelper

    ''' <summary>Name, version, build date and location of an assembly.</summary>
    Public Class ProgramInfo
        Public Property Name As String
        Public Property Location As String
        Public Property Version As Version
        Public Property BuildDate As Date
    End Class

    Public Module M_VBHelper

        ''' <summary>Program information of the entry assembly (or of the given one).</summary>
        Public Function GetProgramInfo(Optional asm As Assembly = Nothing) As ProgramInfo
            If asm Is Nothing Then asm = Assembly.GetEntryAssembly
            If asm Is Nothing Then asm = Assembly.GetExecutingAssembly
            Dim info As New ProgramInfo With {.Name = asm.GetName.Name, .Location = asm.Location, .Version = asm.GetName.Version}
            Try
                info.BuildDate = IO.File.GetLastWriteTime(asm.Location)
            Catch
                info.BuildDate = Date.MinValue
            End Try
            Return info
        End Function

        ''' <summary>Never True here: the program is not run from the IDE.</summary>
        Public Function InIDE() As Boolean
            Return False
        End Function

        ''' <summary>Like Microsoft.VisualBasic.Split; Nothing counts as "".</summary>
        Public Function Split(text As String, delimiter As String) As String()
            Return Strings.Split(If(text, ""), delimiter)
        End Function

        ''' <summary>The value, or the default when it is Nothing or DBNull.</summary>
        Public Function IfDBNull(value As Object, Optional defaultValue As Object = "") As Object
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return defaultValue
            Return value
        End Function

    End Module

End Namespace
