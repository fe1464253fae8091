Option Explicit On
Option Infer Off

Public Class MessageEventArgs
  Inherits EventArgs

  Private _Message As String

  Public Property Message() As String
    Get
      Return _Message
    End Get
    Set(Value As String)
      _Message = Value
    End Set
  End Property

  Public Sub New(ByVal message As String)
    Me.Message = message
  End Sub

End Class


''' <summary>
''' Extends the default event args wit a message and a cancel property.
''' This class should be used for events that are allowed to be cancelable.
''' </summary>
''' <remarks></remarks>
Public Class CancelableMessageEventArgs
  Inherits EventArgs

  Private _Message As String
  Private _Cancel As Boolean

  Public Property Message() As String
    Get
      Return _Message
    End Get
    Set(Value As String)
      _Message = Value
    End Set
  End Property

  Public Property Cancel As Boolean
    Get
      Return _Cancel
    End Get
    Set(Value As Boolean)
      _Cancel = Value
    End Set
  End Property

  Public Sub New(ByVal message As String)
    Me.Message = message
    Me.Cancel = False
  End Sub

End Class
