Imports Core.UI.Culture
Public Class TSaver
    Public Shared TranslateEventHandler As New TranslateEventHandlerClass

    Public Class TranslateEventHandlerClass
        Public Event LanguageChange(ByVal Lang As Languages)

        Friend Sub RaiseChange(ByVal Lang As Languages)
            RaiseEvent LanguageChange(Lang)
        End Sub
    End Class

    Public Enum LanguagesV8
        CZ = 0
        PL = 1
        SK = 2
        EN = 3
        NL = 4
        DE = 5
        HU = 6
        RU = 7
        ET = 8
        LV = 9
        LT = 10
        AR = 11
        FR = 12
        IT = 13
        PT = 14
        RO = 15
        ES = 16
        TR = 17
        _NA = -1
    End Enum
    Public Enum TranslatorMode
        _Disable = 0
        _Translate = 1
        _ShowUntranslated = 2
        _ShowTranslated = 3
        _WriteUntranslated = 4
        _TranslateOnDemand = 9
    End Enum
    Public Shared Property EnableTranslationMode As TranslatorMode = TranslatorMode._Translate
    Private Shared iActiveLanguage As Languages = Languages.cs
    Public Shared Property ActiveLanguage As Languages
        Get
            Return iActiveLanguage
        End Get
        Set(value As Languages)
            If iActiveLanguage <> value Then
                iActiveLanguage = value
                System.Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(value.ToString)
                LoadedFiles.Clear()
                If My.Application.Info.Title.Equals("IxleZa.7.Client", StringComparison.InvariantCultureIgnoreCase) Then SaveLastUsedLanguage(value)
                TranslateEventHandler.RaiseChange(value)
            End If
        End Set
    End Property
    Public Shared ReadOnly Property ActiveLanguageInfo As LanguageInfo
        Get
            Return New LanguageInfo(ActiveLanguage)
        End Get
    End Property
    Public Shared Property BasicLanguage As Languages = Languages.cs

    Private Shared iTranslateTime As Long = 0
    Public Shared ReadOnly Property TranslateTime As Long
        Get
            Return iTranslateTime
        End Get
    End Property

#Region "Translate operations"

    Public Shared Function GetV8Language(lang As Languages) As LanguagesV8
        Select Case lang
            Case Languages.cs
                Return LanguagesV8.CZ
            Case Languages.PL
                Return LanguagesV8.PL
            Case Languages.EN
                Return LanguagesV8.EN
            Case Languages.DE
                Return LanguagesV8.DE
            Case Languages.SK
                Return LanguagesV8.SK
            Case Languages.HU
                Return LanguagesV8.HU
            Case Languages.NL
                Return LanguagesV8.NL
            Case Languages.RU
                Return LanguagesV8.RU
            Case Languages.ET
                Return LanguagesV8.ET
            Case Languages.LV
                Return LanguagesV8.LV
            Case Languages.LT
                Return LanguagesV8.LT
            Case Languages.AR
                Return LanguagesV8.AR
            Case Languages.FR
                Return LanguagesV8.FR
            Case Languages.IT
                Return LanguagesV8.IT
            Case Languages.PT
                Return LanguagesV8.PT
            Case Languages.RO
                Return LanguagesV8.RO
            Case Languages.ES
                Return LanguagesV8.ES
            Case Languages.TR
                Return LanguagesV8.TR
            Case Else
                Return LanguagesV8._NA
        End Select
    End Function

    Public Shared Property LoadedFiles As New SortedList(Of String, TranslatedFile)

    Public Class TranslatedFile
        Private iKey As String = ""
        Public ReadOnly Property Key As String
            Get
                Return iKey
            End Get
        End Property
        Public Property Items As New SortedList(Of String, String)
        Public Sub New(Key As String)
            iKey = Key
        End Sub
    End Class


    Public Shared Function TranslateObject(ByVal Text As String) As String

        Dim Key As String = Text
        If Key.Length = 0 Then
            Key = Mid(Replace(UCase(System.Text.RegularExpressions.Regex.Replace(Text.ToString.Normalize(System.Text.NormalizationForm.FormD), "[^A-Za-z 0-9]*", String.Empty).Trim), " ", "_"), 1, 80)
        End If
        Return TranslateObject("UNIVERSAL_AUTO_KEY", Key, Text)
    End Function

    Public Shared Function TranslateObject(ByVal Type As String, ByVal PropertyName As String, ByVal Text As String) As String
        Try
            Select Case EnableTranslationMode
                Case TranslatorMode._Translate, TranslatorMode._ShowUntranslated, TranslatorMode._ShowTranslated, TranslatorMode._TranslateOnDemand
                    Return LoadObject(Type, Type, Type, PropertyName, Text)
                Case TranslatorMode._WriteUntranslated
                    SaveObject(Type, Type, Type, PropertyName, Text)
                    Return Text
                Case Else
                    Return Text
            End Select
        Catch ex As Exception
            Return "[TE]" & Text
        End Try
    End Function

    Public Shared Sub SaveObject(ByRef Control As Windows.Forms.Control, PropertyName As String, Text As String)
        If Text.Length > 0 Then _
            SaveObject(GetAssemblyHolder(Control), GetFullPath(Control), GetOwner(Control), Replace(PropertyName, " ", ""), Text)
    End Sub

    Public Shared Sub SaveObjectOnDemand(ByRef Control As Windows.Forms.Control, PropertyName As String, Text As String, Lang As Languages)
        If Text.Length > 0 Then _
           SaveObjectOnDemand(GetAssemblyHolder(Control), GetFullPath(Control), GetOwner(Control), Replace(PropertyName, " ", ""), Text, Lang)
    End Sub

    Public Shared Function LoadObject(ByRef Control As Windows.Forms.Control, ByVal PropertyName As String, ByVal DefaultText As String) As String
        If Control Is Nothing Then Return DefaultText

        Dim dtStart = Now
        If DefaultText.Length > 0 Then
            Dim lText As String = LoadObject(GetAssemblyHolder(Control), GetFullPath(Control), GetOwner(Control), PropertyName, DefaultText)
            iTranslateTime += Now.Ticks - dtStart.Ticks
            Return lText
        Else
            iTranslateTime += Now.Ticks - dtStart.Ticks
            Return ""
        End If
    End Function

    Public Shared Function GetOwner(ByRef Control As Windows.Forms.Control) As String
        If Control Is Nothing Then Return "OWNER_OF_NO_CONTROL_SPECIFIED"
        Dim lParentControl As Windows.Forms.Control = Control
        Try

            If TypeOf lParentControl Is IForm _
                Or TypeOf lParentControl Is Windows.Forms.UserControl _
                Or TypeOf lParentControl Is IUserControl Then
                Return lParentControl.Name
            End If

            Do While lParentControl.Parent IsNot Nothing
                lParentControl = lParentControl.Parent
                If TypeOf lParentControl Is IForm _
                    Or TypeOf lParentControl Is Windows.Forms.UserControl _
                    Or TypeOf lParentControl Is IUserControl Then
                    Return lParentControl.Name
                End If
            Loop
            Return lParentControl.Name
        Catch ex As Exception
            Return ""
        Finally
            lParentControl = Nothing
        End Try
    End Function

    Public Shared Function GetFullPath(ByRef Control As Windows.Forms.Control) As String
        If Control Is Nothing Then Return "PATH_OF_NO_CONTROL_SPECIFIED"
        Dim lParentControl As Windows.Forms.Control = Control
        Try

            If TypeOf lParentControl Is IForm _
                Or TypeOf lParentControl Is Windows.Forms.UserControl _
                Or TypeOf lParentControl Is IUserControl Then
                Return lParentControl.Name
            End If

            Do While lParentControl.Parent IsNot Nothing
                lParentControl = lParentControl.Parent
                If TypeOf lParentControl Is IForm _
                    Or TypeOf lParentControl Is Windows.Forms.UserControl _
                    Or TypeOf lParentControl Is IUserControl Then
                    Return lParentControl.Name & "." & Control.Name
                End If
            Loop
            Return lParentControl.Name & "." & Control.Name
        Catch ex As Exception
            Return ""
        Finally
            lParentControl = Nothing
        End Try
    End Function
    Private Shared Function GetAssemblyHolder(ByRef c As Windows.Forms.Control) As String
        If c Is Nothing Then Return "ASSEMBLY_OF_NO_CONTROL_SPECIFIED"
        Dim lParentControl As Windows.Forms.Control = c
        Try
            If TypeOf lParentControl Is IForm _
                Or TypeOf lParentControl Is Windows.Forms.UserControl _
                Or TypeOf lParentControl Is IUserControl Then
                Return Reflection.Assembly.GetAssembly(lParentControl.GetType).GetName.Name
            End If

            Do While lParentControl.Parent IsNot Nothing
                lParentControl = lParentControl.Parent
                If TypeOf lParentControl Is IForm _
                    Or TypeOf lParentControl Is Windows.Forms.UserControl _
                    Or TypeOf lParentControl Is IUserControl Then
                    Exit Do
                End If
            Loop
            Return Reflection.Assembly.GetAssembly(lParentControl.GetType).GetName.Name
        Catch ex As Exception
            Return ""
        Finally
            lParentControl = Nothing
        End Try
    End Function
    Public Shared Sub SaveObject(ByVal Assembly As String, ByVal Path As String, ByVal Owner As String, ByVal PropertyName As String, ByVal Label As String)
        Try
            Label = Replace(Label, vbCrLf, "#")
            Path = Path & "." & PropertyName
            Path = CorrectKey(Path)
            If Path.Contains("..") Then Exit Sub
            If IO.Directory.Exists(My.Application.Info.DirectoryPath & "\LT") = False Then IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\LT")
            Dim File As String = My.Application.Info.DirectoryPath & "\LT\Translator." & Assembly & "." & Owner & ".xml"
            Dim lXmlDoc As New Xml.XmlDocument
            If IO.File.Exists(File) = False Then
                Dim lXmlDec As Xml.XmlDeclaration = lXmlDoc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
                lXmlDoc.AppendChild(lXmlDec)
                Dim xEl As Xml.XmlElement
                xEl = lXmlDoc.CreateElement("Ixleza.ITranslation")
                lXmlDoc.AppendChild(xEl)
                lXmlDoc.Save(File)
            Else
                lXmlDoc.Load(File)
            End If
            Dim xRoot As Xml.XmlElement
            Dim xCtrl As Xml.XmlElement
            xRoot = lXmlDoc.SelectSingleNode("Ixleza.ITranslation")
            If xRoot.SelectSingleNode(Path) Is Nothing Then
                Dim xElement As Xml.XmlElement = lXmlDoc.CreateElement(Path)
                xRoot.AppendChild(xElement)
            End If
            xCtrl = xRoot.SelectSingleNode(Path)
            If xCtrl.Attributes("LastModify") Is Nothing Then
                Dim pXmlAttr As Xml.XmlAttribute = lXmlDoc.CreateAttribute("LastModify")
                xCtrl.Attributes.Append(pXmlAttr)
                xCtrl.Attributes("LastModify").Value = Now
            Else
                If ActiveLanguage = BasicLanguage Then
                    If Not xCtrl.Attributes(BasicLanguage.ToString) Is Nothing Then
                        If xCtrl.Attributes(BasicLanguage.ToString).Value <> Label Then
                            xCtrl.Attributes("LastModify").Value = Now
                        End If
                    End If
                End If
            End If
            If xCtrl.Attributes(BasicLanguage.ToString) Is Nothing Then
                Dim pXmlAttr As Xml.XmlAttribute = lXmlDoc.CreateAttribute(BasicLanguage.ToString)
                xCtrl.Attributes.Append(pXmlAttr)
                xCtrl.Attributes(BasicLanguage.ToString).Value = Label
            Else
                xCtrl.Attributes(BasicLanguage.ToString).Value = Label
            End If
            lXmlDoc.Save(File)
        Catch ex As Exception
            MsgBox(ex.Message.ToString)
        End Try
    End Sub

    Public Shared Sub SaveObjectOnDemand(ByVal Assembly As String, ByVal Path As String, ByVal Owner As String, ByVal PropertyName As String, ByVal Label As String, ByVal Lang As Languages)
        Try
            Label = Replace(Label, vbCrLf, "#")
            Path = Path & "." & PropertyName
            Path = CorrectKey(Path)
            If IO.Directory.Exists(My.Application.Info.DirectoryPath & "\LT") = False Then IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\LT")
            Dim File As String = My.Application.Info.DirectoryPath & "\LT\Translator." & Assembly & "." & Owner & ".xml"
            Dim lXmlDoc As New Xml.XmlDocument
            If IO.File.Exists(File) = False Then
                Dim lXmlDec As Xml.XmlDeclaration = lXmlDoc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
                lXmlDoc.AppendChild(lXmlDec)
                Dim xEl As Xml.XmlElement
                xEl = lXmlDoc.CreateElement("Ixleza.ITranslation")
                lXmlDoc.AppendChild(xEl)
                lXmlDoc.Save(File)
            Else
                lXmlDoc.Load(File)
            End If
            Dim xRoot As Xml.XmlElement
            Dim xCtrl As Xml.XmlElement
            xRoot = lXmlDoc.SelectSingleNode("Ixleza.ITranslation")
            If xRoot.SelectSingleNode(Path) Is Nothing Then
                Dim xElement As Xml.XmlElement = lXmlDoc.CreateElement(Path)
                xRoot.AppendChild(xElement)
            End If
            xCtrl = xRoot.SelectSingleNode(Path)
            If xCtrl.Attributes("LastModify") Is Nothing Then
                Dim pXmlAttr As Xml.XmlAttribute = lXmlDoc.CreateAttribute("LastModify")
                xCtrl.Attributes.Append(pXmlAttr)
                xCtrl.Attributes("LastModify").Value = Now
            Else
                If ActiveLanguage = BasicLanguage Then
                    If Not xCtrl.Attributes(Lang.ToString) Is Nothing Then
                        If xCtrl.Attributes(Lang.ToString).Value <> Label Then
                            xCtrl.Attributes("LastModify").Value = Now
                        End If
                    End If
                End If
            End If

            If xCtrl.Attributes(Lang.ToString) Is Nothing Then
                Dim pXmlAttr As Xml.XmlAttribute = lXmlDoc.CreateAttribute(Lang.ToString)
                xCtrl.Attributes.Append(pXmlAttr)
                xCtrl.Attributes(Lang.ToString).Value = Label
            Else
                xCtrl.Attributes(Lang.ToString).Value = Label
            End If
            lXmlDoc.Save(File)
            LoadTranslatorFile(File)
        Catch ex As Exception
            MsgBox(ex.Message.ToString)
        End Try
    End Sub

    Public Shared Function LoadObject(ByVal Assembly As String, ByVal Path As String, ByVal Owner As String, ByVal PropertyName As String, ByVal DefaultText As String) As String
        If BasicLanguage = ActiveLanguage Then Return DefaultText

        Dim lShowActivePrefix As String = IIf(EnableTranslationMode = TranslatorMode._ShowTranslated, "I:", "")
        Dim lShowUntranslated As String = IIf(EnableTranslationMode = TranslatorMode._ShowUntranslated, "NT:", "")

        Path = Path & "." & PropertyName
        Path = CorrectKey(Path)
        Dim File As String = My.Application.Info.DirectoryPath & "\LT\Translator." & Assembly & "." & Owner & ".xml"
        If Not LoadedFiles.ContainsKey(File) Then
            If Not LoadTranslatorFile(File) Then
                lShowUntranslated = IIf(EnableTranslationMode = TranslatorMode._ShowUntranslated, "CRF:", "")
                Return lShowActivePrefix & lShowUntranslated & DefaultText
            End If
        End If
        If LoadedFiles.ContainsKey(File) Then
            If LoadedFiles(File).Items.ContainsKey(Path) Then
                If LoadedFiles(File).Items(Path).Length > 0 Then
                    Return lShowActivePrefix & LoadedFiles(File).Items(Path)
                Else
                    Return lShowActivePrefix & lShowUntranslated & DefaultText
                End If
            Else
                Return lShowActivePrefix & lShowUntranslated & DefaultText
            End If
        End If
        Return lShowActivePrefix & lShowUntranslated & DefaultText
    End Function

    Private Shared Function LoadTranslatorFile(ByVal File As String) As Boolean
        Try
            If IO.File.Exists(File) = False Then Return False
            Dim lXmlDoc As New Xml.XmlDocument
            lXmlDoc.Load(File)
            Dim xRoot As Xml.XmlElement
            xRoot = lXmlDoc.SelectSingleNode("Ixleza.ITranslation")

            Dim lTfile As New TranslatedFile(File)

            For Each xNode As Xml.XmlNode In xRoot.ChildNodes
                If xNode.Attributes(ActiveLanguage.ToString) IsNot Nothing Then
                    Dim lText As String = xNode.Attributes(ActiveLanguage.ToString).Value
                    If lText.Length > 0 Then lTfile.Items.Add(xNode.Name, Replace(lText, "#", vbCrLf))
                End If
            Next
            If LoadedFiles.ContainsKey(File) Then LoadedFiles.Remove(File)
            LoadedFiles.Add(File, lTfile)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Function LoadObjectOnDemand(ByRef Control As Windows.Forms.Control, ByVal PropertyName As String, ByVal DefaultText As String, ByVal Lang As Languages, ByVal OnEmptyReturnOrigin As Boolean) As String
        Dim dtStart = Now
        If DefaultText.Length > 0 Then
            Dim lText = LoadObjectOnDemand(GetAssemblyHolder(Control), GetFullPath(Control), GetOwner(Control), PropertyName, DefaultText, Lang, OnEmptyReturnOrigin)
            iTranslateTime += Now.Ticks - dtStart.Ticks
            Return lText
        Else
            iTranslateTime += Now.Ticks - dtStart.Ticks
            Return ""
        End If
    End Function

    Public Shared Function LoadObjectOnDemand(ByVal Assembly As String, ByVal Path As String, ByVal Owner As String, ByVal PropertyName As String, ByVal DefaultText As String, ByVal Lang As Languages, ByVal OnEmptyReturnOrigin As Boolean) As String
        If Lang = BasicLanguage Then Return DefaultText

        Dim lShowActivePrefix As String = IIf(EnableTranslationMode = TranslatorMode._ShowTranslated, "I:", "")
        Dim lShowUntranslated As String = IIf(EnableTranslationMode = TranslatorMode._ShowUntranslated, "NT:", "")

        Path = Path & "." & PropertyName
        Path = CorrectKey(Path)
        Dim File As String = My.Application.Info.DirectoryPath & "\LT\Translator." & Assembly & "." & Owner & ".xml"
        Dim lTfile As New TranslatedFile(File)
        If IO.File.Exists(File) = False Then
            Return IIf(OnEmptyReturnOrigin = False, "", DefaultText)
        End If
        Dim lXmlDoc As New Xml.XmlDocument
        lXmlDoc.Load(File)

        Dim xRoot As Xml.XmlElement
        xRoot = lXmlDoc.SelectSingleNode("Ixleza.ITranslation")

        For Each xNode As Xml.XmlNode In xRoot.ChildNodes
            If xNode.Attributes(Lang.ToString) IsNot Nothing Then
                Dim lText As String = xNode.Attributes(Lang.ToString).Value
                If lText.Length > 0 Then lTfile.Items.Add(xNode.Name, Replace(lText, "#", vbCrLf))
            End If
        Next

        If lTfile.Items.ContainsKey(Path) Then
            If lTfile.Items(Path).Length > 0 Then
                Return lShowActivePrefix & lTfile.Items(Path)
            Else
                Return IIf(OnEmptyReturnOrigin = False, "", DefaultText)
            End If
        Else
            Return IIf(OnEmptyReturnOrigin = False, "", DefaultText)
        End If
    End Function

    Private Shared Function CorrectKey(ByVal k As String) As String
        Return Replace(
            String.Join("", System.Text.RegularExpressions.Regex.Split(k, "[^\d,0-9,A-Z,a-z,_,.]")), ",", "")
    End Function

#End Region

    Public Shared ReadOnly Property LastUsedLanguage As Languages
        Get
            Dim Lang As Languages = GetSetting(My.Application.Info.ProductName.ToString, "START_RUN_SCRIPT", ("LANGUAGE_USER_" & GetUserName), -1)
            If Lang <> -1 Then Return Lang Else Return Languages.cs
        End Get
    End Property

    Friend Shared Sub SaveLastUsedLanguage(ByVal Lang As Languages)
        SaveSetting(My.Application.Info.ProductName.ToString, "START_RUN_SCRIPT", ("LANGUAGE_USER_" & GetUserName), Lang)
    End Sub

    Private Shared Function GetUserName() As String
        If TypeOf My.User.CurrentPrincipal Is Security.Principal.WindowsPrincipal Then
            Dim parts() As String = Split(My.User.Name, "\")
            Dim username As String = parts(1)
            Return username
        Else
            Return My.User.Name
        End If
    End Function

End Class
