' Stand-in for the client's business layer (namespace FlexFlow): the shop-floor data lives in
' one XML data file, loaded into memory by FlexFlowMgr.Open and saved back on every write.
Namespace FlexFlow

    Friend Module Store
        Friend Doc As XDocument
        Friend DataPath As String

        Friend Function Rows(ByVal table As String) As IEnumerable(Of XElement)
            Return Doc.Root.Elements(table)
        End Function

        Friend Function Row(ByVal table As String, ByVal id As Integer) As XElement
            Return Rows(table).FirstOrDefault(Function(e) Int(e, "id") = id)
        End Function

        ''' <summary>The first row whose attribute holds the value, ignoring case; Nothing when none does.</summary>
        Friend Function Find(ByVal table As String, ByVal name As String, ByVal value As String) As XElement
            Return Rows(table).FirstOrDefault(Function(e) Same(Str(e, name), value))
        End Function

        Friend Function Str(ByVal e As XElement, ByVal name As String) As String
            Dim a As XAttribute = e.Attribute(name)
            Return If(a Is Nothing, "", a.Value)
        End Function

        Friend Function Int(ByVal e As XElement, ByVal name As String) As Integer
            Dim value As Integer
            Integer.TryParse(Str(e, name), value)
            Return value
        End Function

        Friend Function Same(ByVal a As String, ByVal b As String) As Boolean
            Return String.Equals(a, b, StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>Adds a row with the next free id and returns it.</summary>
        Friend Function Insert(ByVal table As String, ByVal ParamArray content() As Object) As XElement
            Dim id As Integer = If(Rows(table).Any(), Rows(table).Max(Function(r) Int(r, "id")), 0) + 1
            Dim e As New XElement(table, New XAttribute("id", id), content)
            Doc.Root.Add(e)
            Return e
        End Function

        Friend Sub Save()
            Doc.Save(DataPath)
        End Sub

        ''' <summary>
        ''' True when the row applies to every given filter: a filter of 0 or "" is off, and a row
        ''' that leaves the attribute empty applies to any value.
        ''' </summary>
        Friend Function Applies(ByVal e As XElement, ByVal ParamArray filters() As Object) As Boolean
            For i As Integer = 0 To filters.Length - 1 Step 2
                Dim wanted As String = CStr(filters(i + 1))
                Dim have As String = Str(e, CStr(filters(i)))
                If wanted <> "" AndAlso wanted <> "0" AndAlso have <> "" AndAlso Not Same(have, wanted) Then Return False
            Next
            Return True
        End Function

        ''' <summary>Builds a tree from the rows that pass the filters, joined by their parent ids.</summary>
        Friend Function BuildTree(Of T As {StructureNode(Of T), New})(ByVal table As String, ByVal make As Action(Of T, XElement), ByVal ParamArray filters() As Object) As T
            Dim root As New T
            root.Top = root.Children
            Dim nodes As New Dictionary(Of Integer, T)
            Dim kept As List(Of XElement) = Rows(table).Where(Function(e) Applies(e, filters)).ToList()
            For Each e As XElement In kept
                Dim node As New T
                node.Top = root.Children
                make(node, e)
                nodes(Int(e, "id")) = node
            Next
            For Each e As XElement In kept
                Dim parent As T = Nothing
                If Not nodes.TryGetValue(Int(e, "parent"), parent) Then parent = root
                parent.Children.Add(nodes(Int(e, "id")))
            Next
            ' A group whose members the filters all left out is left out too.
            Dim parentIds As New HashSet(Of Integer)(Rows(table).Select(Function(r) Int(r, "parent")))
            Dim groups As New HashSet(Of T)(nodes.Where(Function(n) parentIds.Contains(n.Key)).Select(Function(n) n.Value))
            Dim prune As Action(Of List(Of T)) = Nothing
            prune = Sub(list)
                        list.ForEach(Sub(n) prune(n.Children))
                        list.RemoveAll(Function(n) groups.Contains(n) AndAlso n.Children.Count = 0)
                    End Sub
            prune(root.Children)
            Return root
        End Function
    End Module

    ''' <summary>A node of a defect, failure or rework-action tree.</summary>
    Public MustInherit Class StructureNode(Of T)
        Friend Top As List(Of T)
        Friend ReadOnly Children As New List(Of T)

        ''' <summary>The top level of the tree.</summary>
        Public Function GetParent() As List(Of T)
            Return Top
        End Function

        Public Function GetChildren() As List(Of T)
            Return Children
        End Function
    End Class

End Namespace
