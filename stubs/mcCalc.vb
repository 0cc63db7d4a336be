' Stand-in for mcCalc, the outside expression evaluator that MondaiFrm.AnsBtn_Click calls.
' It hands the expression to System.Data's DataTable.Compute, which applies the usual precedence
' and brackets, divides into fractions, and throws on text it cannot read.
Public Class mcCalc
    Public Function evaluate(ByVal expression As String) As Double
        Return Convert.ToDouble(New System.Data.DataTable().Compute(expression, Nothing))
    End Function
End Class
