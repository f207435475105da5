Imports System.Reflection

''' <summary>
''' Runs every public method of the classes named *Tests, each on fresh sample rows, and ends with
''' "N passed, N failed". The web tests need the site started (start.sh).
''' </summary>
Module Runner
    Public ReadOnly Root As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", ".."))

    Function Main() As Integer
        Dim passed As Integer = 0, failed As Integer = 0
        For Each t As Type In GetType(Runner).Assembly.GetTypes().Where(Function(x) x.Name.EndsWith("Tests"))
            For Each m As MethodInfo In t.GetMethods(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
                LoadSample()
                Try
                    m.Invoke(Activator.CreateInstance(t), Nothing)
                    passed += 1
                    Console.WriteLine("PASS " & t.Name & "." & m.Name)
                Catch ex As TargetInvocationException
                    failed += 1
                    Console.WriteLine("FAIL " & t.Name & "." & m.Name & ": " & ex.InnerException.Message)
                End Try
            Next
        Next
        Console.WriteLine(passed & " passed, " & failed & " failed")
        Return If(failed = 0, 0, 1)
    End Function

    ''' <summary>Lays the sample rows anew.</summary>
    Public Sub LoadSample()
        Exec(IO.File.ReadAllText(IO.Path.Combine(Root, "src", "App_Data", "sample.sql")))
    End Sub

    Public Sub Check(ByVal condition As Boolean, ByVal what As String)
        If Not condition Then Throw New Exception(what)
    End Sub

    ''' <summary>Runs SQL on the ward database with its values bound to @p0, @p1, ...; the first value it returns.</summary>
    Public Function Exec(ByVal sql As String, ByVal ParamArray values() As Object) As Object
        Using cn As New NpgsqlConnection(New PageBase().Connstring), cmd As New NpgsqlCommand(sql, cn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("p" & i, values(i))
            Next
            cn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function
End Module
