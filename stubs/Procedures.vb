' Stand-in for the addrep database's stored procedures spGeocode and spTaxUnitAPR, computed from
' the data files beside the stand-in: addresses.csv and taxunits.csv.
Module Procedures

    Function Run(name As String, args As Dictionary(Of String, Object)) As DataTable
        Select Case name.ToLowerInvariant()
            Case "spgeocode" : Return Geocode(CStr(args("@AddressLine")), CInt(args("@MaxReturns")))
            Case "sptaxunitapr" : Return TaxUnits(CInt(args("@X")), CInt(args("@Y")))
        End Select
        Throw New NotSupportedException("no procedure " & name)
    End Function

    ' The addresses whose AddressLine begins with the text, case-insensitive, at most maxReturns of
    ' them; blank text matches none. @GeocodeOption is taken and not interpreted.
    Function Geocode(text As String, maxReturns As Integer) As DataTable
        Dim addresses = Load("addresses.csv", "X", "Y", "Latitude", "Longitude")
        Dim result = addresses.Clone()
        If String.IsNullOrWhiteSpace(text) Then Return result
        For Each address In addresses.Rows.Cast(Of DataRow)().Where(Function(a) CStr(a("AddressLine")).StartsWith(text, StringComparison.OrdinalIgnoreCase)).Take(maxReturns)
            result.ImportRow(address)
        Next
        Return result
    End Function

    ' One TaxUnit for each tax-unit area that holds the point, the newest tax year first.
    Function TaxUnits(x As Integer, y As Integer) As DataTable
        Dim result As New DataTable()
        result.Columns.Add("TaxUnit", GetType(Integer))
        Dim holding = Load("taxunits.csv").Rows.Cast(Of DataRow)().Where(
            Function(a) CInt(a("MinX")) <= x AndAlso x <= CInt(a("MaxX")) AndAlso CInt(a("MinY")) <= y AndAlso y <= CInt(a("MaxY")))
        For Each area In holding.OrderByDescending(Function(a) CInt(a("TaxYear")))
            result.Rows.Add(CInt(area("TaxUnit")))
        Next
        Return result
    End Function

    ' A data file beside the program: a header line of column names, then a line a row; the named
    ' columns hold floats, the others text.
    Function Load(file As String, ParamArray floats() As String) As DataTable
        Dim lines = IO.File.ReadAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, file))
        Dim table As New DataTable()
        For Each name In lines(0).Split(","c)
            table.Columns.Add(name, If(floats.Contains(name), GetType(Double), GetType(String)))
        Next
        For Each line In lines.Skip(1).Where(Function(l) l.Trim() <> "")
            table.Rows.Add(line.Split(","c).Select(Function(value, i) If(floats.Contains(table.Columns(i).ColumnName), CObj(Double.Parse(value, Globalization.CultureInfo.InvariantCulture)), value)).ToArray())
        Next
        Return table
    End Function
End Module
