Imports HRDRELIGIONRPTWS.wsReport

''' <summary>
''' Calls each service method once, printing the greeting, then each fill's Boolean result followed
''' by that dataset's XML.
''' </summary>
Module Program
    Sub Main()
        Dim ws As New wsReport(), data As New DataSet(), few As New DataSet()
        Console.WriteLine(ws.HelloWorld())
        Console.WriteLine(ws.DataFill(data) & data.GetXml())
        Console.WriteLine(ws.DataFillLimit(few, 2) & few.GetXml())
    End Sub
End Module
