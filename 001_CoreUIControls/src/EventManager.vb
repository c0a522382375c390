' Decouples the UI controls from whatever stores window layouts, search history, main bar settings
' and change tracking. A control calls a method on the shared Instance, which raises the matching
' event for subscribers to handle. The Subs only notify. The load methods hand subscribers a fresh
' object by reference and return whatever it holds once the handlers have run. With no subscriber,
' raising does nothing, so saves are dropped and loads return an empty list or a new default
' configuration.
Imports Core.UI.Controls.Enums
Imports System.ComponentModel

Public Class EventManager

    ''' <summary>
    ''' Single shared instance, created when the class is first used. Subscribers and callers must
    ''' use this same object, since events raised on another instance reach none of its handlers.
    ''' </summary>
    Public Shared ReadOnly Property Instance As New EventManager

#Region "WindowConfiguration"
    Public Event OnWindowConfigSave(Key As String, Screen As Size, ByRef e As IForm.IFormConfiguration)
    Public Sub WindowConfigSave(Key As String, Screen As Size, ByRef e As IForm.IFormConfiguration)
        RaiseEvent OnWindowConfigSave(Key, Screen, e)
    End Sub

    Public Event OnWindowConfigLoad(Key As String, Screen As Size, ByRef e As IForm.IFormConfiguration)
    Public Sub WindowConfigLoad(Key As String, Screen As Size, ByRef e As IForm.IFormConfiguration)
        RaiseEvent OnWindowConfigLoad(Key, Screen, e)
    End Sub

    Public Event OnWindowConfigResetScreen(Key As String, Screen As Size)
    ''' <summary>
    ''' This overload, given a screen size, raises OnWindowConfigResetScreen; the key-only overload
    ''' below raises OnWindowConfigResetAll instead.
    ''' </summary>
    Public Sub WindowConfigReset(Key As String, Screen As Size)
        RaiseEvent OnWindowConfigResetScreen(Key, Screen)
    End Sub

    Public Event OnWindowConfigResetAll(Key As String)
    Public Sub WindowConfigReset(Key As String)
        RaiseEvent OnWindowConfigResetAll(Key)
    End Sub

#End Region

#Region "Factory"
    Public Event OnICSChangeTracked(ID As Integer, IDParent As Integer, SubForm As Boolean, RecordType As RecordType, RecordName As String, RecordDescription As String, TrackList As List(Of IForm.ICSTrackListItem), EditMode As RecordEditMode)
    Public Sub ICSChangeTracked(ID As Integer, IDParent As Integer, SubForm As Boolean, RecordType As RecordType, RecordName As String, RecordDescription As String, TrackList As List(Of IForm.ICSTrackListItem), EditMode As RecordEditMode)
        RaiseEvent OnICSChangeTracked(ID, IDParent, SubForm, RecordType, RecordName, RecordDescription, TrackList, EditMode)
    End Sub


    Public Event OnICSShowOverview(f As IForm)
    Public Sub ICSShowOverview(f As IForm)
        RaiseEvent OnICSShowOverview(f)
    End Sub

#End Region

#Region "MainBar"

#Region "History"

    Public Event OnHistorySave(Control As IFormMainBarToolbox, Text As String)
    Public Sub HistorySave(Control As IFormMainBarToolbox, Text As String)
        RaiseEvent OnHistorySave(Control, Text)
    End Sub

    Public Event OnHistoryLoad(Control As IFormMainBarToolbox, ByRef History As List(Of IFormMainBarSearchHistoryItem))
    Public Function HistoryLoad(Control As IFormMainBarToolbox) As List(Of IFormMainBarSearchHistoryItem)
        ' Handlers fill this list or replace it through the ByRef parameter; the variable is what
        ' gets returned, so a replacement made by a handler is what the caller receives.
        Dim e As New List(Of IFormMainBarSearchHistoryItem)
        RaiseEvent OnHistoryLoad(Control, e)
        Return e
    End Function

#End Region

#Region "Configuration"


    Public Event OnMainBarConfigurationSave(Control As IFormMainBarToolbox, Config As IFormMainBarSearchConfiguration)
    Public Sub MainBarConfigurationSave(Control As IFormMainBarToolbox, Config As IFormMainBarSearchConfiguration)
        RaiseEvent OnMainBarConfigurationSave(Control, Config)
    End Sub

    Public Event OnMainBarConfigurationLoad(Control As IFormMainBarToolbox, ByRef Config As IFormMainBarSearchConfiguration)
    Public Function MainBarConfiguration(Control As IFormMainBarToolbox) As IFormMainBarSearchConfiguration
        Dim e As New IFormMainBarSearchConfiguration
        RaiseEvent OnMainBarConfigurationLoad(Control, e)
        Return e
    End Function


#End Region

#End Region

End Class
