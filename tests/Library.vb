''' <summary>The stand-in document server on the sample library, and what the tests do as a user would.</summary>
Module Library
    Private Server As Net.HttpListener
    Friend ReadOnly ProgramFolder As String = IO.Path.GetDirectoryName(GetType(FamilyForm).Assembly.Location)
    Private ReadOnly SampleFolder As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "SampleLibrary")

    Sub StartServer()
        If Server Is Nothing Then Server = DocServer.Start(New Uri(ConfigurationManager.AppSettings("SysAPIUrl")).Port, SampleFolder)
    End Sub

    Sub StopServer()
        Server.Close()
        Server = Nothing
    End Sub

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
