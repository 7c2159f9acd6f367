' Stand-in for the report web service: serves report.xml over SOAP.
Imports System.Web.Services

<WebService([Namespace]:="http://tempuri.org/")>
Public Class wsReport
    Inherits WebService

    <WebMethod> Public Function HelloWorld() As String
        Return "Hello World"
    End Function

    <WebMethod> Public Function DataFill(ByRef dataset As DataSet) As Boolean
        Return DataFillLimit(dataset, Integer.MaxValue)
    End Function

    <WebMethod> Public Function DataFillLimit(ByRef dataset As DataSet, ByVal limit As Integer) As Boolean
        dataset.ReadXml(Server.MapPath("report.xml"))
        For Each table As DataTable In dataset.Tables
            While table.Rows.Count > limit
                table.Rows.RemoveAt(limit)
            End While
        Next
        Return True
    End Function
End Class
