''' <summary>
''' Holds one result of the distance calculation: the (n+1)×(m+1) cost matrix, n as Rows, m as
''' Columns, and the edit count taken from the bottom-right cell. The matrix is handed out as the
''' same array reference it was given. The count field is protected so that subclasses can reach it.
''' </summary>
Public Class LDistanceInfo

    Sub New(ByVal matrix(,) As Integer, ByVal n As Integer, ByVal m As Integer, ByVal operations As Integer)
        Me._matrix = matrix
        Me._columns = m
        Me._rows = n
        Me._operationCount = operations
    End Sub

    Private _matrix(,) As Integer
    Public ReadOnly Property Matrix() As Integer(,)
        Get
            Return Me._matrix
        End Get
    End Property

    Private _columns As Integer
    Public ReadOnly Property Columns() As Integer
        Get
            Return Me._columns
        End Get
    End Property

    Private _rows As Integer
    Public ReadOnly Property Rows() As Integer
        Get
            Return Me._rows
        End Get
    End Property

    Protected _operationCount As Integer
    Public ReadOnly Property Operations() As Integer
        Get
            Return Me._operationCount
        End Get
    End Property
End Class
