' Holds one control's value in typed slots (string, integer, date, boolean) for XML serialization,
' identified by ControlName.
Option Strict On
Option Explicit On

Imports AutoWOGeneration.UI
Namespace Global.AutoWOGeneration
   Namespace UI
      Public Class SearchModeSerializableObject

         ''' <summary>
         ''' XmlIgnore leaves this property out of serialized output, so its default is never
         ''' written or read back.
         ''' </summary>
         <System.Xml.Serialization.XmlIgnoreAttribute()>
         Public Property IgnoredProperty As String = "This won't be written"
         Public Property ControlName As String
         Public Property StringValue As String
         Public Property IntegerValue As Integer
         Public Property DateValue As Date
         Public Property BooleanValue As Boolean
         ''' <summary>
         ''' XML deserialization needs a public parameterless constructor to create instances before
         ''' filling properties.
         ''' </summary>
         Public Sub New()
         End Sub
         Public Sub New(ControlName As String, str As String, int As Integer, dt As Date, bln As Boolean)
            Me.ControlName = ControlName
            Me.StringValue = str
            Me.IntegerValue = int
            Me.DateValue = dt
            Me.BooleanValue = bln
         End Sub
      End Class
   End Namespace
End Namespace
