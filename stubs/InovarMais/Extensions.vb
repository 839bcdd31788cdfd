' Stand-in for the host framework library (InovarMais.Core.Extensions): the extension methods that the module calls on ordinary values.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices

Namespace InovarMais.Core.Extensions

    Public Module Common
        <Extension> Public Function FormatWith(format As String, ParamArray args As Object()) As String
            Return String.Format(format, args)
        End Function

        <Extension> Public Function NullOrEmpty(value As String) As Boolean
            Return String.IsNullOrEmpty(value)
        End Function

        ''' <summary>True when the search text occurs anywhere in the value, ignoring case.</summary>
        <Extension> Public Function LikeAny(value As String, search As String) As Boolean
            If value Is Nothing OrElse search Is Nothing Then Return False
            Return value.IndexOf(search, StringComparison.CurrentCultureIgnoreCase) >= 0
        End Function

        ''' <summary>The enum value's DescriptionAttribute text, or its name when it has none.</summary>
        <Extension> Public Function GetDescription(value As [Enum]) As String
            Dim f = value.GetType().GetField(value.ToString())
            Dim d = If(f Is Nothing, Nothing, CType(Attribute.GetCustomAttribute(f, GetType(DescriptionAttribute)), DescriptionAttribute))
            Return If(d Is Nothing, value.ToString(), d.Description)
        End Function

    End Module

    Public Module Dates
        ''' <summary>dd-mm-yyyy with leading zeros, as the host (pt-PT) writes dates.</summary>
        <Extension> Public Function To_ddmmyyyy_ZeroPadded(value As Date) As String
            Return value.ToString("dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>dd-mm-yyyy hh:mm:ss (24-hour clock).</summary>
        <Extension> Public Function To_ddmmyyyyhhmmss(value As Date) As String
            Return value.ToString("dd-MM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>A real date: a Date other than the empty one, or text that reads as a date in the current culture.</summary>
        Public Function IsDate(value As Object) As Boolean
            If TypeOf value Is Date Then Return CDate(value) <> Date.MinValue
            Return Information.IsDate(value)
        End Function

        ''' <summary>The first day on or after value that falls on weekDay.</summary>
        <Extension> Public Function GetNext(value As Date, weekDay As DayOfWeek) As Date
            Return value.AddDays((weekDay - value.DayOfWeek + 7) Mod 7)
        End Function
    End Module

    Public Module Data
        ''' <summary>The row's value in that column, or Nothing when the column is missing or the value is DBNull.</summary>
        <Extension> Public Function [Try](row As DataRow, column As String) As Object
            If row Is Nothing OrElse Not row.Table.Columns.Contains(column) OrElse row.IsNull(column) Then Return Nothing
            Return row(column)
        End Function

        <Extension> Public Function ColumnNames(dt As DataTable) As List(Of String)
            Return dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToList()
        End Function
    End Module

End Namespace
