' Provides read-only product details of Base: a fixed product name, the serial number, program
' version and release text held in fields, the database version read from the dataset, and a fixed
' licence notice. OnProcesProgress wraps RaiseEvent for ProcessProgress, so the compression
' methods report progress by calling it.
Partial Class Base

    Friend ReadOnly Property ProductName() As String
        Get
            Return Convert.ToString("Lohnkompressor")
        End Get
    End Property

    Public ReadOnly Property SerialNo() As String
        Get
            Return Me._SerialNo
        End Get
    End Property

    Public ReadOnly Property ProgramVersion() As String
        Get
            Return _ProgramVersion
        End Get
    End Property

    Friend ReadOnly Property DataBaseVersion() As String
        Get
            ' Reads the Version column of row 0 of the version table, which CreateDataBase fills
            ' with exactly one row when Base is constructed.
            Return Me.DataSet.tabDataBaseVersion.Rows(0)("Version").ToString
        End Get
    End Property

    Public ReadOnly Property ReleaseInfo() As String
        Get
            Return Me._ReleaseInfo
        End Get
    End Property

    Public ReadOnly Property LicenceInfo() As String
        Get

            ' The text is built line by line, so each part ends with a line break in the returned
            ' string.
            Dim result As New System.Text.StringBuilder

            result.AppendLine("Dieses Produkt verwendet die Software SharpZipLib (https://github.com/icsharpcode/SharpZipLib),")
            result.AppendLine("Copyright 2000-2018 SharpZipLib Contributors,")
            result.AppendLine("die unter der MIT Lizenz veröffentlich wurde:")
            result.AppendLine("https://github.com/icsharpcode/SharpZipLib/blob/master/LICENSE.txt")

            Return result.ToString

        End Get
    End Property

    Friend Sub OnProcesProgress(ByVal message As String)
        RaiseEvent ProcessProgress(message)
    End Sub

End Class
