' Base UserControl that builds its designer content, turns on double buffering and takes its
' background from IStyle.BaseBackColor. It implements ITranslatable with an empty Translate. It
' also shadows DesignMode with a check of the current process name, which is cached after the
' first read.
Imports System.ComponentModel.Design
Imports System.ComponentModel.Design.Serialization

''' <summary>
''' Designer code generation for this control goes through FormSerializer as its CodeDom serializer.
''' </summary>
<DesignerSerializer(GetType(FormSerializer), GetType(CodeDomSerializer))>
Public Class IUserControl
    Inherits UserControl
    Implements ITranslatable

    ''' <summary>
    ''' Nothing means the design-mode check has not run yet. After the first read of DesignMode it
    ''' holds the cached answer.
    ''' </summary>
    Private IsDesignMode As Boolean? = Nothing
    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.SuspendLayout()
        ' The style changes are wrapped in Suspend/ResumeLayout. ResumeLayout(False) does not
        ' force an immediate layout pass.
        Me.DoubleBuffered = True
        Me.BackColor = IStyle.BaseBackColor
        Me.ResumeLayout(False)

    End Sub

    Public Sub Translate() Implements ITranslatable.Translate
    End Sub

    ''' <summary>
    ''' Unlike Component.DesignMode, which depends on the control being sited, this checks whether
    ''' the host process name contains "devenv". That answer is available in constructors and nested
    ''' controls too. A process named "devenv" gives True, and any other name gives False, for the
    ''' life of the instance.
    ''' </summary>
    Public Shadows ReadOnly Property DesignMode As Boolean
        Get
            If Not IsDesignMode.HasValue Then
                ' The Process object is disposed as soon as its name has been read.
                Using processes As Process = Process.GetCurrentProcess()
                    If processes.ProcessName.ToLower().Contains("devenv") Then
                        IsDesignMode = True
                    Else
                        IsDesignMode = False
                    End If
                End Using
            End If
            Return IsDesignMode.Value
        End Get
    End Property

End Class
