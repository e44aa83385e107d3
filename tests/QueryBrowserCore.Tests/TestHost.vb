Imports System.Data.Common
Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts FMain as the program's Sub Main does, with its saved queries and layout moved from the
''' home folder into a folder of the test's own.
''' </summary>
Module TestHost

    Sub New()
        ComponentModel.TypeDescriptor.AddProvider(New ExpandoTypeDescriptionProvider(), GetType(Dynamic.ExpandoObject))
    End Sub

    Function NewFolder() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "qbc-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    Function StartMain(ByVal folder As String, ByVal ParamArray args() As String) As FMain
        Dim frm As New FMain
        Dim home As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        frm.UnsavedQueriesPath = frm.UnsavedQueriesPath.Replace(home, folder)
        frm.ProfilePath = frm.ProfilePath.Replace(home, folder)
        frm.CommandLineArgs = args
        frm.Show()
        Pump(200)
        Return frm
    End Function

    ''' <summary>A SQLite file with the table kunden (3 rows), and the arguments that connect to it.</summary>
    Function SqliteArgs(ByVal folder As String) As String()
        Dim file As String = Path.Combine(folder, "t.db")
        Dim factory As DbProviderFactory = DbProviderFactories.GetFactory("Mono.Data.Sqlite")
        Using con As DbConnection = factory.CreateConnection()
            con.ConnectionString = "Data Source=" & file
            con.Open()
            Using cmd As DbCommand = con.CreateCommand()
                cmd.CommandText = "create table kunden(id integer, name text); insert into kunden values (1, 'Meier'), (2, 'Müller'), (3, 'Schulz')"
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Return {"-cnName", "t", "-cnProvider", "Mono.Data.Sqlite", "-cnParam", "Data Source=" & file}
    End Function

    ''' <summary>Runs the message loop for a while, as the watch threads and Invoke need it.</summary>
    Sub Pump(ByVal milliseconds As Integer)
        Dim until As Date = Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While Now < until
    End Sub

    ''' <summary>The row of the grid that shows the property or entry Name.</summary>
    Function GridRow(ByVal grid As PropertyGrid, ByVal Name As String) As GridItem
        Dim root As GridItem = grid.SelectedGridItem
        While root.Parent IsNot Nothing
            root = root.Parent
        End While
        Return Rows(root).First(Function(row) row.PropertyDescriptor IsNot Nothing AndAlso row.PropertyDescriptor.Name = Name)
    End Function

    Private Function Rows(ByVal item As GridItem) As IEnumerable(Of GridItem)
        Return {item}.Concat(item.GridItems.Cast(Of GridItem).SelectMany(AddressOf Rows))
    End Function

    ''' <summary>Sets a value in a grid row as typing it does: the value, then PropertyValueChanged.</summary>
    Sub TypeInGrid(ByVal grid As PropertyGrid, ByVal Name As String, ByVal Value As String)
        Dim row As GridItem = GridRow(grid, Name)
        Dim old As Object = row.Value
        row.PropertyDescriptor.SetValue(grid.SelectedObject, Value)
        grid.GetType().GetMethod("OnPropertyValueChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New PropertyValueChangedEventArgs(row, old)})
    End Sub

    ''' <summary>Empties the placeholder values all tabs share, as a new start of the program has none.</summary>
    Sub ForgetParameterValues()
        DirectCast(GetType(FQuery).GetField("m_ParameterValues", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), Specialized.StringDictionary).Clear()
    End Sub

    ''' <summary>Opens a tab and runs Sql there with the toolbar's buttons.</summary>
    Function RunInNewTab(ByVal frm As FMain, ByVal Sql As String) As FQuery
        frm.tsbOpenSimpleQuery.PerformClick()
        Dim qry As FQuery = ActiveQuery(frm)
        qry.Query = Sql
        Pump(500)
        frm.tsbRunQuery.PerformClick()
        Return qry
    End Function

    Function ActiveQuery(ByVal frm As FMain) As FQuery
        Return DirectCast(frm.dockpan.ActiveDocument, FQuery)
    End Function
End Module

''' <summary>Closes the windows a test left open, also when it failed, so their threads end.</summary>
Public MustInherit Class WindowTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each frm As FMain In Application.OpenForms.OfType(Of FMain).ToArray()
            frm.Close()
        Next
        Pump(100)
    End Sub
End Class
