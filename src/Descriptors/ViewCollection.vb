' Converts a bindable list of ViewInfo items to and from an XML string with XmlSerializer. GetXML
' writes through an in-memory stream and returns an empty string when the list is empty or
' serialization fails. GetCollection parses the XML back, logging any failure and rethrowing it.
Imports AutoWOGeneration.UI.Logging

Namespace Descriptors

    Public Class ViewCollection
        Inherits System.ComponentModel.BindingList(Of ViewInfo)

        Public Shared Function GetXML(collection As ViewCollection) As String
            M_LoggingHelper.DL("ViewCollection.GetXML- Converting collection to XML.", GssLibrary.ProjectTools.Logging.DebugLevelType.Flow)
            ' An empty list and a failed serialization both give an empty string, so callers
            ' cannot tell them apart.
            If collection.Count = 0 Then Return (String.Empty)
            Try
                ' The extra types array tells the serializer which item types it may meet inside
                ' the list.
                Dim serial As New System.Xml.Serialization.XmlSerializer(GetType(ViewCollection), New System.Type() {GetType(ViewInfo), GetType(GssLibrary.Controls.Editors.GssAccordionElementInfo)})
                Using writer As IO.MemoryStream = New IO.MemoryStream()
                    Using w1 As IO.StreamWriter = New IO.StreamWriter(writer)
                        serial.Serialize(w1, collection)
                        ' Rewinds the shared stream so the reader starts at the beginning of the
                        ' written XML.
                        writer.Seek(0, IO.SeekOrigin.Begin)
                        Using rdr = New IO.StreamReader(writer)
                            Return (rdr.ReadToEnd())
                        End Using
                    End Using
                End Using
            Catch ex As Exception
                M_LoggingHelper.DLException(ex)
            End Try
            M_LoggingHelper.DL("ViewCollection.GetXML- Collection did not serialize correctly.")
            Return (String.Empty)
        End Function

        Public Shared Function GetCollection(xmlString As String) As ViewCollection
            M_LoggingHelper.DL("ViewCollection.GetXML- Converting XML to collection.", GssLibrary.ProjectTools.Logging.DebugLevelType.Flow)
            Dim xml As String = xmlString

            Dim v As ViewCollection
            Try
                ' Unlike GetXML, no extra item types are registered here.
                Dim serial As New System.Xml.Serialization.XmlSerializer(GetType(ViewCollection))
                Using stream As IO.MemoryStream = New IO.MemoryStream(System.Text.Encoding.UTF8.GetBytes(xml))

                    Using reader As IO.StreamReader = New IO.StreamReader(stream)

                        v = CType(serial.Deserialize(reader), ViewCollection)
                    End Using
                End Using
            Catch ex As Exception
                M_LoggingHelper.DLException(ex)
                ' Unlike GetXML, failures reach the caller instead of being turned into a default
                ' value.
                Throw ex
            End Try
            ' Guarantees the caller never receives Nothing.
            If v Is Nothing Then
                v = New ViewCollection()
            End If
            Return (v)
        End Function


    End Class

End Namespace
