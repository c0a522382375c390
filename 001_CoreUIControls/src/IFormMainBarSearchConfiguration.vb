' Holds a saved search setup, the default text match option, the default date range and which text
' and date columns are checked, and converts it to and from XML text. Reading XML builds a
' Configuration root carrying the two defaults as integer attributes, plus two child elements
' whose attributes are column names valued 1 for active or 0 for inactive. Assigning XML parses
' that shape back, replacing all four column lists but leaving a default untouched when its
' attribute is absent.
Imports System.ComponentModel
Public Class IFormMainBarSearchConfiguration

    Public Property DefaultSearchOptions() As SearchOptions = SearchOptions.StartWith
    Public Property ActiveTextSearchColumns() As New List(Of String)
    Public Property ActiveDateSearchColumns() As New List(Of String)
    Public Property InActiveTextSearchColumns() As New List(Of String)
    Public Property InActiveDateSearchColumns() As New List(Of String)
    Public Property DefaultDateRangePeriod() As Enums.StartDateRanges = Enums.StartDateRanges._notset
    Public Property IsValid() As Boolean = False

    <Browsable(False)>
    Public Property XML() As String
        Get

            'Create Doc.
            Dim XMLDoc As New Xml.XmlDocument

            'Add NEW XML Header.
            Dim XMLHeader As Xml.XmlDeclaration = XMLDoc.CreateXmlDeclaration("1.0", "WINDOWS-1250", Nothing)
            ' The declaration only names WINDOWS-1250 inside the returned InnerXml string; no
            ' bytes are encoded here.
            XMLDoc.AppendChild(XMLHeader)

            '#Main Element.
            Dim XMLMain As Xml.XmlElement = XMLDoc.CreateElement("Configuration")

            'Add Attributes.
            Dim attr As Xml.XmlAttribute
            attr = XMLDoc.CreateAttribute("DefaultSearchOptions")
            ' Enums are stored as their integer values, so a round trip depends on the enum
            ' numbering staying the same.
            attr.Value = CInt(Me.DefaultSearchOptions)
            XMLMain.Attributes.Append(attr)
            attr = XMLDoc.CreateAttribute("DefaultDateRangePeriod")
            attr.Value = CInt(Me.DefaultDateRangePeriod)
            XMLMain.Attributes.Append(attr)

            'Add Element.
            XMLDoc.AppendChild(XMLMain)

            '#Columns.
            Dim XMLTextColumns As Xml.XmlElement = XMLDoc.CreateElement("TextSearchColumns")
            XMLMain.AppendChild(XMLTextColumns)

            'Add Search Columns.
            For Each Value In Me.ActiveTextSearchColumns
                ' Column names become attribute names, so each must be a valid XML name or
                ' CreateAttribute throws. Appending a name already present replaces the earlier
                ' attribute, so a column listed as both active and inactive is saved as 0, because
                ' the inactive loop runs second.
                attr = XMLDoc.CreateAttribute(Value)
                attr.Value = "1"
                XMLTextColumns.Attributes.Append(attr)
            Next

            For Each Value In Me.InActiveTextSearchColumns
                attr = XMLDoc.CreateAttribute(Value)
                attr.Value = "0"
                XMLTextColumns.Attributes.Append(attr)
            Next

            '##Date Columns.
            Dim XMLDateColumns As Xml.XmlElement = XMLDoc.CreateElement("DateSearchColumns")
            XMLMain.AppendChild(XMLDateColumns)

            'Add Search Columns.
            For Each Value In Me.ActiveDateSearchColumns
                attr = XMLDoc.CreateAttribute(Value)
                attr.Value = "1"
                XMLDateColumns.Attributes.Append(attr)
            Next

            For Each Value In Me.InActiveDateSearchColumns
                attr = XMLDoc.CreateAttribute(Value)
                attr.Value = "0"
                XMLDateColumns.Attributes.Append(attr)
            Next

            'Send Out.
            Return XMLDoc.InnerXml

        End Get
        Set(ByVal value As String)

            'Set Value.
            If value.Length > 0 Then

                'Create Doc.
                Dim XMLDoc As New Xml.XmlDocument
                ' An empty string changes nothing; otherwise the text is parsed whole, and
                ' malformed XML makes the assignment throw before any property changes.
                XMLDoc.InnerXml = value

                'Attribute.
                Dim attr As Xml.XmlAttribute

                'Default Search Options
                attr = XMLDoc.SelectSingleNode("Configuration").Attributes("DefaultSearchOptions")
                ' A missing attribute keeps the current default rather than resetting it.
                If attr IsNot Nothing Then Me.DefaultSearchOptions = CInt(attr.Value)

                'Default Date Range Period.
                attr = XMLDoc.SelectSingleNode("Configuration").Attributes("DefaultDateRangePeriod")
                If attr IsNot Nothing Then Me.DefaultDateRangePeriod = CInt(attr.Value)

                'Clear All Columns.
                Me.ActiveTextSearchColumns.Clear()
                ' All four lists are emptied even when a column element below is missing, so an
                ' absent section loads as no columns.
                Me.ActiveDateSearchColumns.Clear()
                Me.InActiveTextSearchColumns.Clear()
                Me.InActiveDateSearchColumns.Clear()

                '###Text Columns.
                Dim XMLTextColumns As Xml.XmlElement = XMLDoc.SelectSingleNode("Configuration").SelectSingleNode("TextSearchColumns")
                If XMLTextColumns IsNot Nothing Then

                    'Add Search Columns.
                    For Each U As Xml.XmlAttribute In XMLTextColumns.Attributes
                        ' The attribute text is compared numerically with 1, and any other number,
                        ' such as 0 or 2, files the column as inactive; for example Name="1"
                        ' Code="0" gives active Name and inactive Code.
                        If U.Value = 1 Then
                            Me.ActiveTextSearchColumns.Add(U.Name)
                        Else
                            Me.InActiveTextSearchColumns.Add(U.Name)
                        End If
                    Next

                End If

                '##Date Columns.
                Dim XMLDateColumns As Xml.XmlElement = XMLDoc.SelectSingleNode("Configuration").SelectSingleNode("DateSearchColumns")
                If XMLDateColumns IsNot Nothing Then

                    'Add Search Columns.
                    For Each U As Xml.XmlAttribute In XMLDateColumns.Attributes
                        If U.Value = 1 Then
                            Me.ActiveDateSearchColumns.Add(U.Name)
                        Else
                            Me.InActiveDateSearchColumns.Add(U.Name)
                        End If
                    Next

                End If


            End If

        End Set
    End Property

 
End Class
