' Stand-in for the Infragistics WinForms suite (Infragistics.Win.UltraWinSchedule): the calendar
' combo, a date editor with a drop-down month calendar, on the WinForms DateTimePicker; written
' from the project's callers. Styling values and the date buttons are kept as plain values.
Imports System.ComponentModel
Imports System.Linq
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors

Namespace Infragistics.Win.UltraWinSchedule

    Public Enum DateButtonAction
        SelectDay = 0
    End Enum

    Public Enum DateButtonType
        Custom = 5
    End Enum

    ''' <summary>A date editor with a drop-down calendar; its Value is a date, or Nothing while empty.</summary>
    Public Class UltraCalendarCombo
        Inherits DateEditorBase

        ''' <summary>The date format, e.g. "dd.MM.yyyy".</summary>
        Public Shadows Property Format As String
            Get
                Return _date.Format
            End Get
            Set(value As String)
                _date.Format = value
            End Set
        End Property
        ''' <summary>The text shown while the editor is empty.</summary>
        Public Property NullDateLabel As String
            Get
                Return _date.NullText
            End Get
            Set(value As String)
                _date.NullText = value
            End Set
        End Property

        Public ReadOnly Property DateButtons As New CalendarCombo.DateButtonsCollection
        Public Property UseFlatMode As DefaultableBoolean
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinSchedule.CalendarCombo

    ''' <summary>A button of the drop-down calendar that picks a date.</summary>
    Public Class DateButton
        Public Property Key As String
        Public Property Caption As String
        Public Property Action As DateButtonAction
        Public Property Type As DateButtonType
        Public Property [Date] As Date
    End Class

    Public Class DateButtonsCollection
        Inherits System.Collections.ObjectModel.Collection(Of DateButton)
        Public Function Exists(key As String) As Boolean
            Return Me.Any(Function(b) b.Key = key)
        End Function
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinSchedule.MonthViewMulti

    ''' <summary>The drop-down button of a calendar combo; draw filters look for it by type.</summary>
    Public Class CalendarDropDownButtonUIElement
        Inherits ButtonUIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

End Namespace
