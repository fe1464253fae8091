Imports Ixnovia.Company.Pixi.Connector

''' <summary>008: Verbindungstest, Shop-Liste und Export der PIXI-Rechnungen eines Zeitraums als NREI-Datei:
''' 008 basisadresse benutzer passwort von bis datei [shopid]</summary>
Public Class Example008

    ''' <summary>
    ''' Returns 2 when fewer than six arguments are given and 0 after the export. Exceptions from
    ''' Uri, Date.Parse or the connector are not caught here and reach the caller.
    ''' </summary>
    Public Shared Function Run(args As String()) As Integer
        If args.Length < 6 Then
            Console.Error.WriteLine("Aufruf: 008 <Basisadresse> <Benutzer> <Passwort> <von> <bis> <NREI-Datei> [<ShopID>]")
            Return 2
        End If
        ' Date.Parse uses the current culture, so under a German culture "01.02.2024" means 1
        ' February.
        Dim uri As New Uri(args(0)), dateFrom = Date.Parse(args(3)), dateTo = Date.Parse(args(4))
        ' The connection test and the shop list are shared calls that run before any Connector
        ' instance exists, with the same timeout of 10.
        Console.WriteLine("Namespace der API: " & Connector.TestConnection(uri, args(1), args(2), 10))
        Console.WriteLine("Shops: " & String.Join(", ", Connector.GetShopIDs(uri, args(1), args(2), 10)))
        ' The shop ID is optional: without a seventh argument the constructor gets an empty
        ' string.
        Using connector As New Connector(uri, args(1), args(2), 10, If(args.Length > 6, args(6), ""))
            AddHandler connector.ConnectorProgress, Sub(sender, e) Console.WriteLine($"  Rechnung vom {e.CurrentDate:d} ({e.Percentage:P0})")
            Dim count = connector.GetInvoicesAsNreiFile(dateFrom, dateTo, args(5))
            ' count is the value returned by GetInvoicesAsNreiFile, printed as the number of
            ' exported invoices.
            Console.WriteLine($"{count} Rechnung(en) vom {dateFrom:d} bis {dateTo:d} nach {args(5)} exportiert")
        End Using
        Return 0
    End Function

End Class
