Imports DnsClient

''' <summary>
''' Looks up a domain's mail exchangers through the machine's own name servers.
''' </summary>
Public Class DnsMx
    ''' <summary>
    ''' The mail exchangers of domain, lowest preference first, without the trailing dot; an empty
    ''' array when there are none. A failed lookup throws.
    ''' </summary>
    Public Shared Function GetMXRecords(ByVal domain As String) As String()
        Dim lookup As New LookupClient()
        Dim result = lookup.Query(domain, QueryType.MX)
        Return result.Answers.MxRecords().OrderBy(Function(mx) mx.Preference).Select(Function(mx) mx.Exchange.Value.TrimEnd("."c)).ToArray()
    End Function
End Class
