''' <summary>
''' Holds one non-empty worksheet value along with its row and column position and the worksheet it
''' belongs to. ExcelReader.GetWorkSheet creates one for each filled entry of a sheet's value array,
''' so row and column are that array's indices.
''' </summary>
Friend Class Cell

#Region "Fields"

    Private _Row As Integer
    Private _Column As Integer
    Private _value As Object = Nothing
    Private _WorkSheet As WorkSheet = Nothing

#End Region 'Fields

#Region "Constructors"

    Friend Sub New(workSheet As WorkSheet, row As Integer, column As Integer, value As Object)
        MyBase.New()
        _WorkSheet = workSheet
        _Row = row
        _Column = column
        ' Row and column are fixed after construction, while the value can still be replaced later
        ' through the property.
        Me.value = value
    End Sub

#End Region 'Constructors

#Region "Properties"

    Friend ReadOnly Property Column As Integer
        Get
            Return Me._Column
        End Get
    End Property

    Friend ReadOnly Property Row As Integer
        Get
            Return Me._Row
        End Get
    End Property

    Friend Property value As Object
        Get
            Return Me._value
        End Get
        Set(v As Object)
            Me._value = v
        End Set
    End Property

    Friend ReadOnly Property WorkSheet As WorkSheet
        Get
            Return _WorkSheet
        End Get
    End Property

#End Region 'Properties

End Class
