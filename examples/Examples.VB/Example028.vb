Imports System.IO
Imports Ixnovia.Model.NREI
Imports Newtonsoft.Json

''' <summary>028: liest eine (unverschlüsselte) NREI-Datei und gibt jede Rechnung mit AsText aus.
''' Aufruf: 028 &lt;Datei.nrei&gt;</summary>
Public Class Example028

    Public Shared Function Run(args As String()) As Integer
        If args.Length < 1 Then
            Console.Error.WriteLine("Aufruf: 028 <Datei.nrei>")
            Return 2
        End If
        ' The whole file is read as text and deserialized by Newtonsoft.Json into one
        ' NreiContainer. A missing file throws from File.ReadAllText.
        Dim container As NreiContainer = JsonConvert.DeserializeObject(Of NreiContainer)(File.ReadAllText(args(0)))
        Console.WriteLine($"{container.Format} {container.Version}, Quelle: {container.SourceSystem}, {container.Data.Count} Beleg(e)")
        For Each invoice As Invc In container.Data
            ' Console.Write adds no line break, so the separation between invoices comes only from
            ' the text that AsText returns.
            Console.Write(invoice.AsText())
        Next
        Return 0
    End Function

End Class
