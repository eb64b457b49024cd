' Stand-in for DevExpress XtraGrid data access: how the grid stand-in reads its DataSource (DataTable, DataView,
' IListSource, IList or any IEnumerable) and reads/writes a field of a row, including dotted paths such as
' "Part.InventoryStatus.OnHand" resolved by reflection.
Imports System.ComponentModel
Imports System.Reflection

Namespace DevExpress.XtraGrid

    Friend Module GridDataAccess

        ''' <summary>The rows of a data source as a list (Nothing for no source).</summary>
        Public Function GetList(ds As Object) As IList
            If ds Is Nothing Then Return Nothing
            If TypeOf ds Is DataTable Then Return DirectCast(ds, DataTable).DefaultView
            If TypeOf ds Is DataSet Then
                Dim set1 = DirectCast(ds, DataSet)
                If set1.Tables.Count > 0 Then Return set1.Tables(0).DefaultView
                Return Nothing
            End If
            If TypeOf ds Is IList Then Return DirectCast(ds, IList)
            If TypeOf ds Is IListSource Then Return DirectCast(ds, IListSource).GetList()
            If TypeOf ds Is IEnumerable Then
                Dim lst As New ArrayList()
                For Each o In DirectCast(ds, IEnumerable)
                    lst.Add(o)
                Next
                Return lst
            End If
            Return Nothing
        End Function

        ''' <summary>The item type of a list (from its generic argument, typed list, or first item).</summary>
        Public Function GetItemType(list As IList) As Type
            If list Is Nothing Then Return Nothing
            Dim t = list.GetType()
            Do While t IsNot Nothing
                If t.IsGenericType AndAlso t.GetGenericArguments().Length = 1 Then Return t.GetGenericArguments()(0)
                t = t.BaseType
            Loop
            For Each i In list.GetType().GetInterfaces()
                If i.IsGenericType AndAlso i.GetGenericTypeDefinition() Is GetType(IList(Of )) Then Return i.GetGenericArguments()(0)
            Next
            If list.Count > 0 AndAlso list(0) IsNot Nothing Then Return list(0).GetType()
            Return Nothing
        End Function

        ''' <summary>The type of a field (Nothing if unknown).</summary>
        Public Function GetFieldType(list As IList, path As String) As Type
            If list Is Nothing OrElse String.IsNullOrEmpty(path) Then Return Nothing
            If TypeOf list Is DataView Then
                Dim tbl = DirectCast(list, DataView).Table
                If tbl IsNot Nothing AndAlso tbl.Columns.Contains(path) Then Return tbl.Columns(path).DataType
                Return Nothing
            End If
            Dim t = GetItemType(list)
            For Each part In path.Split("."c)
                If t Is Nothing Then Return Nothing
                Dim p = FindProperty(t, part)
                If p IsNot Nothing Then
                    t = p.PropertyType
                Else
                    Dim f = t.GetField(part, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                    If f Is Nothing Then Return Nothing
                    t = f.FieldType
                End If
            Next
            Return t
        End Function

        Private Function FindProperty(t As Type, name As String) As PropertyInfo
            Try
                Return t.GetProperty(name, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
            Catch ex As AmbiguousMatchException
                ' A property redeclared in a derived type: take the most derived one.
                Dim cur = t
                Do While cur IsNot Nothing
                    Dim p = cur.GetProperty(name, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase Or BindingFlags.DeclaredOnly)
                    If p IsNot Nothing Then Return p
                    cur = cur.BaseType
                Loop
                Return Nothing
            End Try
        End Function

        Private Function GetMember(obj As Object, name As String) As Object
            If obj Is Nothing Then Return Nothing
            If TypeOf obj Is DataRowView Then
                Dim drv = DirectCast(obj, DataRowView)
                If drv.DataView.Table.Columns.Contains(name) Then Return drv(name)
                Return Nothing
            End If
            If TypeOf obj Is DataRow Then
                Dim dr = DirectCast(obj, DataRow)
                If dr.Table.Columns.Contains(name) Then Return dr(name)
                Return Nothing
            End If
            Dim p = FindProperty(obj.GetType(), name)
            If p IsNot Nothing AndAlso p.CanRead AndAlso p.GetIndexParameters().Length = 0 Then Return p.GetValue(obj, Nothing)
            Dim f = obj.GetType().GetField(name, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
            If f IsNot Nothing Then Return f.GetValue(obj)
            Dim pd = TypeDescriptor.GetProperties(obj).Find(name, True)
            If pd IsNot Nothing Then Return pd.GetValue(obj)
            Return Nothing
        End Function

        ''' <summary>Reads a field (a column name of a data row, or a dotted property path of an object).</summary>
        Public Function GetFieldValue(row As Object, path As String) As Object
            If row Is Nothing OrElse String.IsNullOrEmpty(path) Then Return Nothing
            If TypeOf row Is DataRowView OrElse TypeOf row Is DataRow Then Return GetMember(row, path)
            Dim cur = row
            Try
                For Each part In path.Split("."c)
                    cur = GetMember(cur, part)
                    If cur Is Nothing Then Return Nothing
                Next
            Catch ex As TargetInvocationException
                Return Nothing
            End Try
            Return cur
        End Function

        ''' <summary>Writes a field; the value is converted to the field's type. False when it could not be written.</summary>
        Public Function SetFieldValue(row As Object, path As String, value As Object) As Boolean
            If row Is Nothing OrElse String.IsNullOrEmpty(path) Then Return False
            Try
                If TypeOf row Is DataRowView OrElse TypeOf row Is DataRow Then
                    Dim dr As DataRow = If(TypeOf row Is DataRowView, DirectCast(row, DataRowView).Row, DirectCast(row, DataRow))
                    If Not dr.Table.Columns.Contains(path) Then Return False
                    Dim col = dr.Table.Columns(path)
                    Dim v = ConvertValue(value, col.DataType)
                    dr(path) = If(v Is Nothing, DBNull.Value, v)
                    Return True
                End If
                Dim parts = path.Split("."c)
                Dim cur = row
                For i = 0 To parts.Length - 2
                    cur = GetMember(cur, parts(i))
                    If cur Is Nothing Then Return False
                Next
                Dim last = parts(parts.Length - 1)
                Dim p = FindProperty(cur.GetType(), last)
                If p IsNot Nothing AndAlso p.CanWrite Then
                    p.SetValue(cur, ConvertValue(value, p.PropertyType), Nothing)
                    Return True
                End If
                Dim f = cur.GetType().GetField(last, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                If f IsNot Nothing Then
                    f.SetValue(cur, ConvertValue(value, f.FieldType))
                    Return True
                End If
            Catch ex As Exception
                Trace.WriteLine("Grid stand-in: could not set " & path & ": " & ex.Message)
            End Try
            Return False
        End Function

        ''' <summary>Converts a value (often the text typed in a cell) to a type; throws when it cannot.</summary>
        Public Function ConvertValue(value As Object, t As Type) As Object
            If t Is Nothing OrElse t Is GetType(Object) Then Return If(IsDBNull(value), Nothing, value)
            Dim nt = Nullable.GetUnderlyingType(t)
            Dim target = If(nt, t)
            If value Is Nothing OrElse IsDBNull(value) OrElse (TypeOf value Is String AndAlso CStr(value).Trim() = "" AndAlso target IsNot GetType(String)) Then
                If nt IsNot Nothing OrElse Not t.IsValueType Then Return Nothing
                Return Activator.CreateInstance(t)
            End If
            If target.IsInstanceOfType(value) Then Return value
            If target Is GetType(String) Then
                Return Convert.ToString(value, Globalization.CultureInfo.CurrentCulture)
            End If
            If target.IsEnum Then
                If TypeOf value Is String Then Return [Enum].Parse(target, CStr(value), True)
                Return [Enum].ToObject(target, value)
            End If
            If target Is GetType(Boolean) AndAlso TypeOf value Is String Then
                Dim s = CStr(value).Trim()
                If s = "1" OrElse s.Equals("Y", StringComparison.OrdinalIgnoreCase) Then Return True
                If s = "0" OrElse s.Equals("N", StringComparison.OrdinalIgnoreCase) Then Return False
                Return Boolean.Parse(s)
            End If
            If target Is GetType(DateTime) AndAlso TypeOf value Is String Then
                Return DateTime.Parse(CStr(value), Globalization.CultureInfo.CurrentCulture)
            End If
            If TypeOf value Is String AndAlso (target Is GetType(Decimal) OrElse target Is GetType(Double) OrElse target Is GetType(Single) OrElse
                                               target Is GetType(Integer) OrElse target Is GetType(Long) OrElse target Is GetType(Short)) Then
                Dim d = Decimal.Parse(CStr(value), Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture)
                Return Convert.ChangeType(d, target, Globalization.CultureInfo.CurrentCulture)
            End If
            Return Convert.ChangeType(value, target, Globalization.CultureInfo.CurrentCulture)
        End Function

        ''' <summary>Tries ConvertValue; False (and the value unchanged) when the value does not fit the type.</summary>
        Public Function TryConvertValue(value As Object, t As Type, ByRef result As Object) As Boolean
            Try
                result = ConvertValue(value, t)
                Return True
            Catch
                result = value
                Return False
            End Try
        End Function

        ''' <summary>Orders two cell values (Nothing first; numbers and dates by value; else by text).</summary>
        Public Function CompareValues(a As Object, b As Object) As Integer
            If IsDBNull(a) Then a = Nothing
            If IsDBNull(b) Then b = Nothing
            If a Is Nothing AndAlso b Is Nothing Then Return 0
            If a Is Nothing Then Return -1
            If b Is Nothing Then Return 1
            If a.GetType() Is b.GetType() AndAlso TypeOf a Is IComparable Then Return DirectCast(a, IComparable).CompareTo(b)
            If IsNumeric(a) AndAlso IsNumeric(b) Then Return CDec(a).CompareTo(CDec(b))
            Return String.Compare(a.ToString(), b.ToString(), StringComparison.CurrentCultureIgnoreCase)
        End Function

    End Module

End Namespace
