Imports System.Reflection
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a fresh database made from ShortCut's schema in a temp folder, which is
''' also the working folder for the relative report files, and a way to answer the modal boxes the
''' code opens.
''' </summary>
Friend Module Support

    Private ReadOnly Schema As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "shortcut.sql"))
    Private _database As String

    ''' <summary>
    ''' Points strConn at a new shortcut.mdb, with "\" before its name as the program writes it,
    ''' and makes its folder the working folder. Returns the folder.
    ''' </summary>
    Function FreshBook() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "shortcut-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        _database = Path.Combine(folder, "shortcut.mdb")
        SqliteConnection.CreateFile(_database)
        Exec(Schema)
        ShortCut.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & folder & "\shortcut.mdb"
        ShortCut.category = ""
        Environment.CurrentDirectory = folder
        Return folder
    End Function

    Sub Exec(ByVal sql As String)
        Using cn As New SqliteConnection("Data Source=" & _database)
            cn.Open()
            Using cmd As New SqliteCommand(sql, cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The rows of a query, each as its values joined with "|".
    ''' </summary>
    Function Rows(ByVal sql As String) As List(Of String)
        Dim found As New List(Of String)
        Using cn As New SqliteConnection("Data Source=" & _database)
            cn.Open()
            Using cmd As New SqliteCommand(sql, cn)
                Using reader As SqliteDataReader = cmd.ExecuteReader()
                    While reader.Read()
                        Dim values(reader.FieldCount - 1) As Object
                        reader.GetValues(values)
                        found.Add(String.Join("|", values))
                    End While
                End Using
            End Using
        End Using
        Return found
    End Function

    ''' <summary>
    ''' A book with the seven Rennovio Color sections A-G and no recipes.
    ''' </summary>
    Sub ColorBook()
        Exec("UPDATE OPPINQ SET Category='FCD',RecipeNotes='N' WHERE id=1")
        Exec("INSERT INTO CusCategory(id,CategoryID,Category) VALUES(1,'A','Soups'),(2,'B','Breads'),(3,'C','Desserts')")
        ShortCut.category = "FCD"
    End Sub

    Function AddRecipe(ByVal section As Integer, ByVal title As String, ByVal sequency As Integer, Optional ByVal ingredients As String = "", Optional ByVal method As String = "") As Integer
        Exec(String.Format("INSERT INTO CusRecipes(Category,Title,Ingredients,Method,MultiPart,Sequency) VALUES({0},'{1}','{2}','{3}','N',{4})", section, title, ingredients, method, sequency))
        Return CInt(Rows("SELECT MAX(id) FROM CusRecipes")(0))
    End Function

    ''' <summary>
    ''' Calls a handler or helper of the program's own that is Private, as its event would.
    ''' </summary>
    Function Run(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim method As MethodInfo = target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public)
        Try
            Return method.Invoke(target, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Function Click(ByVal target As Object, ByVal handler As String) As Object
        Return Run(target, handler, Nothing, EventArgs.Empty)
    End Function

    Function PressEnter(ByVal target As Object, ByVal handler As String) As Object
        Return Run(target, handler, Nothing, New KeyEventArgs(Keys.Enter))
    End Function

    ''' <summary>
    ''' Types text into a box as the keyboard does, a WM_CHAR message for each character, so the
    ''' box's own MaxLength applies.
    ''' </summary>
    Sub TypeInto(ByVal box As TextBox, ByVal text As String)
        Dim wndProc As MethodInfo = GetType(TextBoxBase).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic)
        For Each c As Char In text
            wndProc.Invoke(box, New Object() {Message.Create(box.Handle, &H102, New IntPtr(AscW(c)), IntPtr.Zero)})
        Next
    End Sub

    ''' <summary>
    ''' Runs body while a timer hands each modal form it opens, message boxes included, to answer,
    ''' which must close it. Returns the text of the forms answered, in order.
    ''' </summary>
    Function Answering(ByVal answer As Action(Of Form), ByVal body As Action) As List(Of String)
        Dim answered As New List(Of String)
        Dim seen As New HashSet(Of Form)
        Using watch As New Timer()
            watch.Interval = 100
            AddHandler watch.Tick, Sub()
                                       For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                           If open.Modal AndAlso open.Visible AndAlso seen.Add(open) Then
                                               answered.Add(AllText(open))
                                               ' Answered after the tick, so a box the answer opens is answered in turn.
                                               open.BeginInvoke(New MethodInvoker(Sub() answer(open)))
                                           End If
                                       Next
                                   End Sub
            watch.Start()
            body()
        End Using
        Return answered
    End Function

    ''' <summary>
    ''' Answers every modal box with the given result.
    ''' </summary>
    Function Answering(ByVal result As DialogResult, ByVal body As Action) As List(Of String)
        Return Answering(Sub(box) box.DialogResult = result, body)
    End Function

    ''' <summary>
    ''' The text a form shows: its caption, its controls' texts, and a message box's message, which
    ''' Mono's message box paints itself.
    ''' </summary>
    Function AllText(ByVal parent As Control) As String
        Dim message As FieldInfo = parent.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim shown As String = parent.Text & " " & If(message Is Nothing, "", CStr(message.GetValue(parent)))
        Return shown & " " & String.Join(" ", parent.Controls.Cast(Of Control)().Select(Function(c) AllText(c)))
    End Function

    Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function
End Module
