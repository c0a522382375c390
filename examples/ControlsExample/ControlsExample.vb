' The example of the Core.UI.Controls library: shows one of its public forms or controls, named on the command line.
Module ControlsExample

    ' Every public form and control of the library, by name (a nested class as Outer.Inner).
    Function Listed() As Dictionary(Of String, Type)
        Dim library = GetType(Core.UI.Controls.IForm).Assembly
        Return library.GetExportedTypes().Where(Function(t) GetType(Control).IsAssignableFrom(t) AndAlso Not t.IsAbstract AndAlso t.GetConstructors().Length > 0).
            OrderBy(Function(t) t.FullName).ToDictionary(Function(t) t.FullName.Substring(t.Namespace.Length + 1).Replace("+", "."), Function(t) t, StringComparer.OrdinalIgnoreCase)
    End Function

    ' A constructor that asks for arguments gets an empty one of each type: "" for text, a new object, or the default.
    Function Argument(p As Reflection.ParameterInfo) As Object
        Dim t = If(p.ParameterType.IsByRef, p.ParameterType.GetElementType(), p.ParameterType)
        If t Is GetType(String) Then Return String.Empty
        If t.IsValueType OrElse t.IsAbstract OrElse t.GetConstructor(Type.EmptyTypes) Is Nothing Then Return If(t.IsValueType, Activator.CreateInstance(t), Nothing)
        Return Activator.CreateInstance(t)
    End Function

    <STAThread>
    Function Main(args As String()) As Integer
        Dim names = Listed()
        If args.Length = 0 OrElse Not names.ContainsKey(args(0)) Then
            Console.WriteLine("Usage: ControlsExample.exe NAME   (a form is shown; a control is docked in a plain form). Names:")
            Console.WriteLine(String.Join(Environment.NewLine, names.Keys))
            Return If(args.Length = 0, 0, 1)
        End If
        Application.EnableVisualStyles()
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
        Dim make = names(args(0)).GetConstructors().OrderBy(Function(c) c.GetParameters().Length).First()
        Dim item = CType(make.Invoke(make.GetParameters().Select(AddressOf Argument).ToArray()), Control)
        Dim window = TryCast(item, Form)
        If window Is Nothing Then
            ' The main window's parts (captions, main panel, status bar) take their parent for the library's main window.
            window = If(args(0).StartsWith("IMDIForm", StringComparison.OrdinalIgnoreCase), New Core.UI.Controls.IMDIForm, New Form)
            window.Text = args(0)
            window.Size = New Size(900, 600)
            If item.Dock = DockStyle.None Then item.Dock = DockStyle.Fill ' a splitter keeps its side
            window.Controls.Add(item)
        End If
        Application.Run(window)
        Return 0
    End Function

End Module
