' Stand-in for the address lookup service (api.addressify.com.au/address/autocomplete, getSimilar and parse): finds and splits up addresses from the address list kept in its folder.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Web

Namespace StubServer

    ''' <summary>
    ''' Folder addressify/: addresses.txt, one address per line written as "{street}, {SUBURB} {STATE}
    ''' {postcode}", e.g. "1 Main St, SYDNEY NSW 2000".
    ''' </summary>
    Module Addressify
        Private Const States As String = "NSW|VIC|QLD|SA|WA|TAS|NT|ACT"

        Sub Register()
            HttpHost.Add("api.addressify.com.au", "/address/autocomplete", Function(R) Lookup(R, True))
            HttpHost.Add("api.addressify.com.au", "/address/getSimilar", Function(R) Lookup(R, False))
            HttpHost.Add("api.addressify.com.au", "/address/parse", AddressOf Parse)
        End Sub

        Private Function Addresses() As List(Of String)
            Return ReadTable(Path.Combine(Folder("addressify"), "addresses.txt")).Select(Function(C) C(0)).ToList
        End Function

        Private Function Words(Text As String) As String()
            Return Regex.Split(Text.ToUpperInvariant.Replace(",", " "), "\s+").Where(Function(W) W <> "").ToArray
        End Function

        ''' <summary>
        ''' Fields api_key, term, max_results (default 10), and for autocomplete state and postcode.
        ''' Autocomplete answers the addresses holding every word of the term as the start of one of
        ''' their words, in order; getSimilar those sharing at least half the words of the term, most
        ''' shared first. A JSON array of strings either way.
        ''' </summary>
        Private Function Lookup(R As StubRequest, Complete As Boolean) As Object
            If R.Field("api_key") = "" Then Return StubAnswer.Text("{""Message"":""No API key was given.""}", "application/json", 401)
            Dim Term As String() = Words(R.Field("term"))
            Dim Max As Integer = If(IsID(R.Field("max_results")), CInt(R.Field("max_results")), 10)
            Dim Found As IEnumerable(Of String)
            If Complete Then
                Found = Addresses.Where(Function(A) InOrder(Words(A), Term) AndAlso
                    (R.Field("state") = "" OrElse Words(A).Contains(R.Field("state").ToUpperInvariant)) AndAlso
                    (R.Field("postcode") = "" OrElse Words(A).Last = R.Field("postcode")))
            Else
                Found = Addresses.Select(Function(A) New With {A, .Score = Term.Count(Function(T) Words(A).Any(Function(W) W.StartsWith(T) Or T.StartsWith(W)))}).
                    Where(Function(X) X.Score > 0 AndAlso X.Score * 2 >= Term.Length).OrderByDescending(Function(X) X.Score).Select(Function(X) X.A)
            End If
            Return Json("[" & String.Join(",", Found.Take(Max).Select(Function(A) """" & HttpUtility.JavaScriptStringEncode(A) & """")) & "]")
        End Function

        ''' <summary>
        ''' True when each of Term starts a word of Address, each after the one before.
        ''' </summary>
        Private Function InOrder(Address As String(), Term As String()) As Boolean
            Dim i As Integer = 0
            For Each T In Term
                Do While i < Address.Length AndAlso Not Address(i).StartsWith(T)
                    i += 1
                Loop
                If i = Address.Length Then Return False
                i += 1
            Next
            Return True
        End Function

        ''' <summary>
        ''' Fields api_key, term (an address). Answers its parts as a JSON object: Number, Street,
        ''' Suburb, State, Postcode. Without a comma the suburb is the longest one of the address
        ''' list that ends the text before the state.
        ''' </summary>
        Private Function Parse(R As StubRequest) As Object
            If R.Field("api_key") = "" Then Return StubAnswer.Text("{""Message"":""No API key was given.""}", "application/json", 401)
            Dim M = Regex.Match(R.Field("term").Trim, "^(?<rest>.*?)[\s,]+(?<state>" & States & ")\s+(?<pc>\d{4})$", RegexOptions.IgnoreCase)
            If Not M.Success Then Return StubAnswer.Text("{""Message"":""Not an address: no state and postcode at its end.""}", "application/json", 400)
            Dim Rest As String = M.Groups("rest").Value.Trim
            Dim Street As String, Suburb As String
            Dim Comma As Integer = Rest.LastIndexOf(","c)
            If Comma >= 0 Then
                Street = Rest.Substring(0, Comma).Trim : Suburb = Rest.Substring(Comma + 1).Trim
            Else
                Dim Known = Addresses.Select(Function(A) A.Substring(A.LastIndexOf(","c) + 1).Trim).Select(Function(A) Regex.Replace(A, "\s+(" & States & ")\s+\d{4}$", "", RegexOptions.IgnoreCase))
                Suburb = Known.Where(Function(S) Rest.ToUpperInvariant.EndsWith(" " & S.ToUpperInvariant)).OrderByDescending(Function(S) S.Length).FirstOrDefault
                If Suburb Is Nothing Then Suburb = Rest.Substring(Rest.LastIndexOf(" "c) + 1)
                Street = Rest.Substring(0, Rest.Length - Suburb.Length).Trim
                Suburb = Rest.Substring(Street.Length).Trim
            End If
            Dim N = Regex.Match(Street, "^(?<n>[0-9A-Za-z/-]*[0-9][0-9A-Za-z/-]*)\s+(?<s>.*)$")
            Dim Parts As New Dictionary(Of String, String) From {{"Number", If(N.Success, N.Groups("n").Value, "")}, {"Street", If(N.Success, N.Groups("s").Value, Street)},
                {"Suburb", Suburb}, {"State", M.Groups("state").Value.ToUpperInvariant}, {"Postcode", M.Groups("pc").Value}}
            Return Json("{" & String.Join(",", Parts.Select(Function(P) """" & P.Key & """:""" & HttpUtility.JavaScriptStringEncode(P.Value) & """")) & "}")
        End Function

        Private Function Json(Text As String) As StubAnswer
            Return StubAnswer.Text(Text, "application/json")
        End Function
    End Module

End Namespace
