' Stand-in for the FastReport .NET report engine and designer, which no registry here serves.
' It holds only the members POSReport calls; printing, preview and the designer each write one
' line to standard output instead of drawing anything.
Public Class Report
    Implements IDisposable

    Dim file As String
    Dim sources As New List(Of Data.DataComponentBase)

    Public ReadOnly Property PrintSettings As New PrintSettings

    ''' <summary>Registers every table of the DataSet as a data source, not enabled.</summary>
    Public Sub RegisterData(ByVal ds As DataSet)
        For Each t As DataTable In ds.Tables
            sources.RemoveAll(Function(s) s.Name = t.TableName)
            sources.Add(New Data.DataComponentBase With {.Name = t.TableName, .Table = t})
        Next
    End Sub

    Public Function GetDataSource(ByVal name As String) As Data.DataComponentBase
        Return sources.Find(Function(s) s.Name = name)
    End Function

    ''' <summary>Reads the layout, an XML document; fails when the file is missing or not XML.
    ''' Like the engine, it replaces the report, so data registered before it is gone.</summary>
    Public Sub Load(ByVal fileName As String)
        Dim layout As New XmlDocument
        layout.Load(fileName)
        file = fileName
        sources.Clear()
    End Sub

    Public Sub Print()
        Console.WriteLine("Print " & Describe())
    End Sub

    Public Sub Show()
        Console.WriteLine("Preview " & Describe())
    End Sub

    Public Sub Design()
        Console.WriteLine("Design " & file & " enabled: " &
            String.Join(", ", sources.Where(Function(s) s.Enabled).Select(Function(s) s.Name)))
    End Sub

    Private Function Describe() As String
        Return file & " on " & PrintSettings.Printer & ": " &
            String.Join(", ", sources.Select(Function(s) s.Name & " " & s.Table.Rows.Count & " rows"))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        sources.Clear()
    End Sub

End Class

Public Class PrintSettings
    Public Property Printer As String = ""
    Public Property ShowDialog As Boolean = True
End Class

Namespace Data
    Public Class DataComponentBase
        Public Property Name As String
        Public Property Enabled As Boolean
        Friend Table As DataTable
    End Class
End Namespace
