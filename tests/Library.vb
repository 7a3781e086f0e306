''' <summary>The stand-in document server on the sample library, and what the tests do as a user would.</summary>
Module Library
    Private Server As Net.HttpListener
    Friend ReadOnly ProgramFolder As String = IO.Path.GetDirectoryName(GetType(FamilyForm).Assembly.Location)
    Private ReadOnly SampleFolder As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "SampleLibrary")

    Sub StartServer(Optional folder As String = Nothing)
        If Server Is Nothing Then Server = DocServer.Start(New Uri(ConfigurationManager.AppSettings("SysAPIUrl")).Port, If(folder, SampleFolder))
    End Sub

    Sub StopServer()
        Server.Close()
        Server = Nothing
    End Sub

    ''' <summary>Runs action with the server on folder, or with none where folder is Nothing, then serves the sample again.</summary>
    Sub Serving(folder As String, action As Action)
        StopServer()
        Try
            If folder IsNot Nothing Then StartServer(folder)
            action()
        Finally
            If folder IsNot Nothing Then StopServer()
            StartServer()
        End Try
    End Sub

    ''' <summary>The 25 folders of LargeLibrary's 土建, more than one page of 20 entries.</summary>
    Friend ReadOnly LargeFolders As String() = Enumerable.Range(1, 25).Select(Function(i) i.ToString("00")).ToArray()

    ''' <summary>Makes a library whose 土建 holds LargeFolders.</summary>
    Function LargeLibrary() As String
        Dim folder As String = IO.Path.Combine(ProgramFolder, "LargeLibrary")
        For Each name As String In LargeFolders
            IO.Directory.CreateDirectory(IO.Path.Combine(folder, "土建", name))
        Next
        Return folder
    End Function

    ''' <summary>Runs action and closes the message box that it shows; tells whether it showed one.</summary>
    Function ShowsMessage(action As Action) As Boolean
        Dim shown As Boolean = False
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(window) window.Modal).ToList()
                                           shown = True
                                           box.Close()
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
        Return shown
    End Function

    ''' <summary>Shows a new window as the program would, so that it loads.</summary>
    Function Open(Of T As {Form, New})() As T
        Dim window As New T
        window.Show()
        Application.DoEvents()
        Return window
    End Function

    Sub ClickNode(tree As TreeView, node As TreeNode)
        GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(tree, {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0)})
        Application.DoEvents()
    End Sub

    ''' <summary>Expands 门窗 of the 土建 tree and clicks its leaf folder 门, with two pictures.</summary>
    Sub OpenDoors(tree As TreeView)
        tree.Nodes(1).Expand()
        ClickNode(tree, tree.Nodes(1).Nodes(0))
    End Sub

    Function Names(nodes As TreeNodeCollection) As IEnumerable(Of String)
        Return nodes.Cast(Of TreeNode).Select(Function(node) node.Text)
    End Function

    Function Sample(path As String) As Byte()
        Return IO.File.ReadAllBytes(IO.Path.Combine(SampleFolder, path))
    End Function
End Module
