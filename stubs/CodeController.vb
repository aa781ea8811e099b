' Stand-in for the code-table module: code descriptions come from the data file.
' Not the real module.
Namespace TALMEBEX.CodeController.[Interface].BusinessEntities

    ''' <summary>One entry of a code table.</summary>
    Public Class cCode
        Public Property Table As Integer
        Public Property Code As String
        Public Property Description As String
    End Class

End Namespace

Namespace TALMEBEX.CodeController.[Interface].Services

    Public Interface ICodeService
        Function GetCodeDescription(ByVal table As Integer, ByVal code As String) As String
    End Interface

End Namespace

Namespace TALMEBEX.CodeController

    Public Class CodeService
        Implements [Interface].Services.ICodeService

        Private ReadOnly _codes As List(Of [Interface].BusinessEntities.cCode)

        Public Sub New(ByVal data As XElement)
            _codes = data.<codes>.<code>.Select(Function(code) New [Interface].BusinessEntities.cCode With {
                .Table = CInt(code.@table), .Code = code.@value, .Description = code.@description}).ToList()
        End Sub

        ''' <summary>Nothing for a code the table does not hold.</summary>
        Public Function GetCodeDescription(ByVal table As Integer, ByVal code As String) As String _
            Implements [Interface].Services.ICodeService.GetCodeDescription
            Return _codes.Where(Function(entry) entry.Table = table AndAlso entry.Code = code).Select(Function(entry) entry.Description).FirstOrDefault()
        End Function
    End Class

End Namespace
