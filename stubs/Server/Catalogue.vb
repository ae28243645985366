' Part of the stand-in servers: the parts catalogue that a parts supplier's stand-in keeps in its folder, the browser form for picking parts from it, and the parts picked.
Imports System.Globalization
Imports System.IO

Namespace StubServer

    ''' <summary>
    ''' One part of a catalogue.txt line (tab-separated in this order): SKU, part number,
    ''' description, group, brand, barcode, unit, cost ex tax, RRP inc tax.
    ''' </summary>
    Public Class CataloguePart
        Public SKU, PartNumber, Description, Group, Brand, Barcode, Unit As String
        Public Cost, RRP As Decimal
        ' The quantity picked, and for an order's item the program's own reference to it.
        Public Qty As Decimal
        Public Ref As String
    End Class

    Module Catalogue
        Public ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

        ''' <summary>
        ''' The parts of {service folder}/catalogue.txt.
        ''' </summary>
        Public Function Parts(Service As String) As List(Of CataloguePart)
            Return ReadTable(Path.Combine(Folder(Service), "catalogue.txt")).Where(Function(C) C.Length >= 9).Select(Function(C) New CataloguePart With {
                .SKU = C(0), .PartNumber = C(1), .Description = C(2), .Group = C(3), .Brand = C(4), .Barcode = C(5), .Unit = C(6),
                .Cost = Decimal.Parse(C(7), Inv), .RRP = Decimal.Parse(C(8), Inv)}).ToList
        End Function

        ''' <summary>
        ''' A form posting to Action: the hidden fields, the Extra inputs (HTML), and one row per part
        ''' with a quantity box named "qty_{SKU}".
        ''' </summary>
        Public Function PickForm(Action As String, Hiddens As IDictionary(Of String, String), Extra As String, List As List(Of CataloguePart), Button As String) As String
            Dim Rows = List.Select(Function(P) New String() {Enc(P.SKU), Enc(P.PartNumber), Enc(P.Description), Enc(P.Brand), Money(P.Cost), Money(P.RRP),
                                                             Input("qty_" & P.SKU, If(P.Qty = 0, "", P.Qty.ToString(Inv)), 1, 4)})
            Return "<form method=""post"" action=""" & Enc(Action) & """>" & String.Concat(Hiddens.Select(Function(H) Hidden(H.Key, H.Value))) & Extra &
                WebPage.Table({"SKU", "Part number", "Description", "Brand", "Cost ex tax", "RRP", "Quantity"}, Rows) &
                "<p><input type=""submit"" value=""" & Enc(Button) & """></p></form>"
        End Function

        ''' <summary>
        ''' The parts of List with a quantity above 0 in the posted form (Qty set).
        ''' </summary>
        Public Function Picked(R As StubRequest, List As List(Of CataloguePart)) As List(Of CataloguePart)
            For Each P In List
                Dim Q As Decimal
                P.Qty = If(Decimal.TryParse(R.Field("qty_" & P.SKU), NumberStyles.Number, Inv, Q), Q, 0)
            Next
            Return List.Where(Function(P) P.Qty > 0).ToList
        End Function

        Public Function Money(V As Decimal) As String
            Return V.ToString("0.00", Inv)
        End Function
    End Module

End Namespace
