' Rewrites designer-generated code so that local variables for tab pages, tab page controls,
' explorer-bar groups and explorer-bar items are declared and constructed as Core.UI.Controls
' types instead of the vendor types. Serialize first runs the serializer that the manager supplies
' for the base type of IForm. It then passes each statement collection found on the serialization
' context stack, and in the returned object, to UpdateCodeSatement, which edits matching variable
' declarations in place. Deserialize only delegates to the same base serializer, so loading does
' no rewriting.
Imports System.CodeDom
Imports System.ComponentModel.Design.Serialization
Imports System.Reflection

Public Class FormSerializer
    Inherits CodeDomSerializer

    ''' <summary>
    ''' Reading code back applies no type mapping, and whatever the base serializer builds is
    ''' returned unchanged.
    ''' </summary>
    Public Overrides Function Deserialize(ByVal manager As IDesignerSerializationManager,
                                          ByVal codeObject As Object) As Object
        Dim baseClassSerializer As CodeDomSerializer
        baseClassSerializer = CType(manager.GetSerializer(GetType(Global.Core.UI.Controls.IForm).BaseType, _
        GetType(CodeDomSerializer)), CodeDomSerializer)
        Return baseClassSerializer.Deserialize(manager, codeObject)
    End Function

    Public Overrides Function Serialize(ByVal manager As IDesignerSerializationManager,
                                        ByVal value As Object) As Object
        Dim baseClassSerializer As CodeDomSerializer
        baseClassSerializer = CType(manager.GetSerializer(GetType(Global.Core.UI.Controls.IForm).BaseType, _
        GetType(CodeDomSerializer)), CodeDomSerializer)
        ' Base serialization must run first so that the declarations it emits exist on the context
        ' stack or in the result before the loop below rewrites them.
        Dim codeObject = baseClassSerializer.Serialize(manager, value)
        Dim i As Integer = 0
        ' The context stack indexer yields Nothing once the index passes the deepest entry, which
        ' ends the walk. The index is incremented before the type checks, so each level is visited
        ' once.
        While manager.Context(i) IsNot Nothing
            Dim context As Object = manager.Context(i)
            i += 1
            If TypeOf context Is StatementContext Then
                ' A StatementContext holds one statement collection per serialized object, and
                ' each dictionary value is rewritten in turn.
                Dim Statements As ObjectStatementCollection = CType(context, StatementContext).StatementCollection
                Dim de As IDictionaryEnumerator = Statements.GetEnumerator()
                While de.MoveNext()
                    Dim entry As DictionaryEntry = CType(de.Current, DictionaryEntry)
                    UpdateCodeSatement(CType(entry.Value, CodeDom.CodeStatementCollection))
                End While
            End If
            If TypeOf context Is CodeDom.CodeStatementCollection Then
                UpdateCodeSatement(CType(context, CodeDom.CodeStatementCollection))
            End If
        End While
        ' The base serializer's own result may be a statement collection that sits on no context
        ' level, so it is processed separately.
        If TypeOf codeObject Is CodeDom.CodeStatementCollection Then
            UpdateCodeSatement(CType(codeObject, CodeDom.CodeStatementCollection))
        End If
        Return codeObject
    End Function

    Private Sub UpdateCodeSatement(ByVal statements As CodeDom.CodeStatementCollection)
        If statements.Count > 0 Then
            ' The collection's non-public InnerList is read through reflection to get the backing
            ' ArrayList. The loop only alters existing statement objects and never adds or removes
            ' any, so enumerating the list while editing stays valid.
            Dim statementsList As System.Reflection.PropertyInfo = statements.GetType().GetProperty("InnerList", _
            BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.FlattenHierarchy)
            Dim originalList As ArrayList = TryCast(statementsList.GetValue(statements, Nothing), ArrayList)
            Dim code As CodeDom.CodeVariableDeclarationStatement = Nothing
            For Each statement As CodeDom.CodeStatement In originalList
                If TypeOf statement Is CodeDom.CodeVariableDeclarationStatement Then
                    ' And binds tighter than Or here, so a name passes when it starts with
                    ' UltraTab, or when it starts with ITabPage and does not contain Control. A
                    ' declaration named UltraTabPageControl1 passes this name test, but its
                    ' declared type fails the check below, which leaves it for the next block.
                    If CType(statement, CodeDom.CodeVariableDeclarationStatement).Name.StartsWith("UltraTab") Or CType(statement, CodeDom.CodeVariableDeclarationStatement).Name.StartsWith("ITabPage") And Not CType(statement, CodeDom.CodeVariableDeclarationStatement).Name.Contains("Control") Then
                        code = CType(statement, CodeDom.CodeVariableDeclarationStatement)
                        If code.Type.BaseType = "Infragistics.Win.UltraWinTabControl.UltraTab" OrElse code.Type.BaseType = "Core.UI.Controls.ITabPage" Then
                            ' Accepting the target type as well as the vendor type means a
                            ' repeated pass over already rewritten code gives the same result.
                            code.Type.BaseType = "Core.UI.Controls.ITabPage"
                            Try
                                Dim createExpression As New CodeDom.CodeObjectCreateExpression()
                                createExpression.CreateType = New CodeDom.CodeTypeReference("Core.UI.Controls.ITabPage")
                                ' The new creation expression has no arguments, so any constructor
                                ' arguments the base serializer emitted are dropped and the
                                ' parameterless constructor is used.
                                code.InitExpression = createExpression
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                    ' This matches tab page control declarations, where names containing Control
                    ' are exactly the ones wanted.
                    If CType(statement, CodeDom.CodeVariableDeclarationStatement).Name.StartsWith("UltraTabPageControl") Or CType(statement, CodeDom.CodeVariableDeclarationStatement).Name.StartsWith("ITabPageControl") Then
                        code = CType(statement, CodeDom.CodeVariableDeclarationStatement)
                        If code.Type.BaseType = "Infragistics.Win.UltraWinTabControl.UltraTabPageControl" OrElse code.Type.BaseType = "Core.UI.Controls.ITabPageControl" Then
                            code.Type.BaseType = "Core.UI.Controls.ITabPageControl"
                            Try
                                Dim createExpression As New CodeDom.CodeObjectCreateExpression()
                                createExpression.CreateType = New CodeDom.CodeTypeReference("Core.UI.Controls.ITabPageControl")
                                code.InitExpression = createExpression
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                    ' Explorer-bar groups and items match on the vendor prefix only, unlike tab
                    ' pages, which also accept the ITabPage prefix.
                    If CType(statement, CodeDom.CodeVariableDeclarationStatement).Name.StartsWith("UltraExplorerBarGroup") Then
                        code = CType(statement, CodeDom.CodeVariableDeclarationStatement)
                        If code.Type.BaseType = "Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup" OrElse code.Type.BaseType = "Core.UI.Controls.extUltraExplorerBarGroup" Then
                            code.Type.BaseType = "Core.UI.Controls.extUltraExplorerBarGroup"
                            Try
                                Dim createExpression As New CodeDom.CodeObjectCreateExpression()
                                createExpression.CreateType = New CodeDom.CodeTypeReference("Core.UI.Controls.extUltraExplorerBarGroup")
                                code.InitExpression = createExpression
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                    If CType(statement, CodeDom.CodeVariableDeclarationStatement).Name.StartsWith("UltraExplorerBarItem") Then
                        code = CType(statement, CodeDom.CodeVariableDeclarationStatement)
                        If code.Type.BaseType = "Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem" OrElse code.Type.BaseType = "Core.UI.Controls.extUltraExplorerBarItem" Then
                            code.Type.BaseType = "Core.UI.Controls.extUltraExplorerBarItem"
                            Try
                                Dim createExpression As New CodeDom.CodeObjectCreateExpression()
                                createExpression.CreateType = New CodeDom.CodeTypeReference("Core.UI.Controls.extUltraExplorerBarItem")
                                code.InitExpression = createExpression
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                End If
            Next
        End If
    End Sub
End Class
