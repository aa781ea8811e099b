' Stand-in for the error-message module: the message texts come from the data file.
' Not the real module.
Namespace TALMEBEX.ErrorMessageController.[Interface].BusinessEntities

    Public Class cErrorMessage
        Public Property PublicErrorDc As String
    End Class

End Namespace

Namespace TALMEBEX.ErrorMessageController.[Interface].Services

    Public Interface IErrorMessageService
        Function GetErrorMessage(ByVal errorNumber As Integer) As BusinessEntities.cErrorMessage
    End Interface

End Namespace

Namespace TALMEBEX.ErrorMessageController

    Public Class ErrorMessageService
        Implements [Interface].Services.IErrorMessageService

        Private ReadOnly _data As XElement

        Public Sub New(ByVal data As XElement)
            _data = data
        End Sub

        ''' <summary>A new message each time, so a caller may fill in its placeholders.</summary>
        Public Function GetErrorMessage(ByVal errorNumber As Integer) As [Interface].BusinessEntities.cErrorMessage _
            Implements [Interface].Services.IErrorMessageService.GetErrorMessage
            Dim text As String = _data.<messages>.<message>.Single(Function(message) message.@number = CStr(errorNumber)).Value
            Return New [Interface].BusinessEntities.cErrorMessage With {.PublicErrorDc = text}
        End Function
    End Class

End Namespace
