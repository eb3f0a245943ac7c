' Loads per-language translation tables from XML files and applies them to the main form's combo
' boxes, controls, tool strip buttons and menu items. LoadLanguages has to run first: it fills
' each dictionary, keyed by item ID and then by a two-letter language code, and then builds the
' condition, colour style, RTedge and Klassifizierung combo boxes from those keys. Every lookup
' goes through GetTranslation, which reads the current language property. After that property
' changes, TranslateGeometry and TranslateInterface rewrite the visible texts in place. The
' Klassifizierung box list is state shared between LoadKlassifizierung, which fills it, and
' TranslateGeometry, which walks it.
Imports System.Xml

''' <summary>
''' Every method reaches the form's controls directly through the default instance frmMain instead
''' of receiving them as arguments, so this class only works against that form's control names.
''' </summary>
Public Class Language

#Region "Properties"


#Region "Language"
    ''' <summary>
    ''' These lower-case codes are the only language keys the loaders store and the only values the
    ''' property accepts, so supporting a new language means adding a constant here and to the check
    ''' in IsLanguageValid.
    ''' </summary>
    Public Const GERMAN As String = "de"
    Public Const FRENCH As String = "fr"
    Public Const ENGLISH As String = "en"
    Public Const ITALIAN As String = "it"

    ''' <summary>
    ''' Starts as German, so any lookup made before the property is assigned uses the "de" entries.
    ''' </summary>
    Private p_language As String = GERMAN
    ''' <summary>
    ''' The setter never stores an unknown code: "FR" is stored as "fr", while "es" is replaced by
    ''' GERMAN. Lookups in GetTranslation therefore always use one of the four constants.
    ''' </summary>
    Public Property language() As String
        Get
            Return Me.p_language
        End Get
        Set(ByVal value As String)
            ' The value is lowercased only after validation, because IsLanguageValid compares a
            ' lowered copy and the stored form must match the lowered keys written by
            ' LoadDictionary.
            If Me.IsLanguageValid(value) Then
                Me.p_language = value.ToLower
            Else
                Me.p_language = GERMAN
            End If
        End Set
    End Property
    ''' <summary>
    ''' Case-insensitive membership test against the four constants; "EN" gives True and "es" gives
    ''' False. The loaders also use it to decide which XML child elements are language entries. The
    ''' argument must not be Nothing, since ToLower is called on it.
    ''' </summary>
    Private Function IsLanguageValid(ByVal language As String) As Boolean
        Dim isValid As Boolean = False


        ' Lowering the ByVal copy leaves the caller's string unchanged, so the setter still
        ' lowercases its own value afterwards.
        language = language.ToLower
        If language = GERMAN Or language = FRENCH Or language = ENGLISH Or language = ITALIAN Then isValid = True

        Return (isValid)
    End Function
#End Region


#Region "Combobox"
    ''' <summary>
    ''' Filled by LoadKlassifizierung and read by TranslateGeometry, so the classification boxes
    ''' only get retranslated after LoadKlassifizierung has added them here.
    ''' </summary>
    Private klassifizierungBoxes As New List(Of ComboBox)

#End Region

#Region "LanguageDictionaries"
    '********************************************
    ' Language directories .
    '
    'Language dictionary <ID><Language><meaning>
    '************************************************
    Private p_symbolLanguageDict As New Dictionary(Of String, Dictionary(Of String, String))
    ''' <summary>
    ''' The "03" tables follow the same ID, language and text layout as the others and are filled
    ''' from their own setting-named files.
    ''' </summary>
    Private p_symbolLanguageDict03 As New Dictionary(Of String, Dictionary(Of String, String))
    Private p_formLanguageDict As New Dictionary(Of String, Dictionary(Of String, String))
    Private p_formLanguageDict03 As New Dictionary(Of String, Dictionary(Of String, String))
    Private p_typeLanguageDict As New Dictionary(Of String, Dictionary(Of String, String))
    Private p_structuregroupLanguageDict03 As New Dictionary(Of String, Dictionary(Of String, String))
    Private p_structureLanguageDict03 As New Dictionary(Of String, Dictionary(Of String, String))
    Private p_interfaceLanguageDict As New Dictionary(Of String, Dictionary(Of String, String))
    Private p_conditionLanguageDict03 As New Dictionary(Of String, Dictionary(Of String, String))
    Private p_colorstyleLanguageDict03 As New Dictionary(Of String, Dictionary(Of String, String))
    Private p_colorstyleBabsLanguageDict03 As New Dictionary(Of String, Dictionary(Of String, String))
    Private p_cmbortedgeLanguageDict03 As New Dictionary(Of String, Dictionary(Of String, String))
    Private p_klassifizierungLanguageDict As New Dictionary(Of String, Dictionary(Of String, String))

    ''' <summary>
    ''' Three levels deep: structure-group ID, then control name, then language code to text.
    ''' TranslateComplexInterface picks the outer entry from the currently selected structure group.
    ''' </summary>
    Private p_interfaceComplexLanguageDict03 As New Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, String)))
#End Region

#End Region

#Region "Functions"


#Region "Language"

    ''' <summary>
    ''' Each file is loaded inside its own Try, so a missing or malformed file is only logged and
    ''' the remaining tables still load. The combo boxes are filled only after all tables are read.
    ''' </summary>
    Public Sub LoadLanguages(ByVal languageFolder As String)

        frmMain.Cursor = Cursors.WaitCursor
        'Loads all files, which contain meanings
        Try
            ' The path is built by plain string concatenation, so no separator is inserted between
            ' the folder and the file name taken from settings.
            LoadDictionary(p_symbolLanguageDict, languageFolder & My.Settings.SymbolLanguageFile)
        Catch ex As Exception
            Logger.Write("Could not load symbol language XML ('" & languageFolder & My.Settings.SymbolLanguageFile & "') : " & ex.Message, Logger.LEVEL.CRITICAL)
        End Try
        Try
            LoadDictionary(p_formLanguageDict, languageFolder & My.Settings.FormLanguageFile)
        Catch ex As Exception
            Logger.Write("Could not load form language XML ('" & languageFolder & My.Settings.FormLanguageFile & "') : " & ex.Message, Logger.LEVEL.CRITICAL)
        End Try
        Try
            LoadDictionary(p_typeLanguageDict, languageFolder & My.Settings.TypeLanguageFile)
        Catch ex As Exception
            Logger.Write("Could not load type language XML ('" & languageFolder & My.Settings.TypeLanguageFile & "') : " & ex.Message, Logger.LEVEL.CRITICAL)
        End Try

        Try
            LoadDictionary(p_interfaceLanguageDict, languageFolder & My.Settings.InterfaceLanguageFile)
        Catch ex As Exception
            Logger.Write("Could not load interface language XML ('" & languageFolder & My.Settings.InterfaceLanguageFile & "') : " & ex.Message, Logger.LEVEL.CRITICAL)
        End Try

        Try
            LoadComplexDictionary(p_interfaceComplexLanguageDict03, languageFolder & My.Settings.InterfaceComplexLangFile03)
        Catch ex As Exception
            Logger.Write("Could not load complex interface language XML ('" & languageFolder & My.Settings.InterfaceComplexLangFile03 & "') : " & ex.Message, Logger.LEVEL.CRITICAL)
        End Try

        Try
            LoadDictionary(p_symbolLanguageDict03, languageFolder & My.Settings.SymbolLanguageFile03)
        Catch ex As Exception
            Logger.Write("Could not load symbol03 language XML ('" & languageFolder & My.Settings.SymbolLanguageFile03 & "') : " & ex.Message, Logger.LEVEL.CRITICAL)
        End Try
        Try
            LoadDictionary(p_formLanguageDict03, languageFolder & My.Settings.FormLanguageFile03)
        Catch ex As Exception
            Logger.Write("Could not load form03 language XML ('" & languageFolder & My.Settings.FormLanguageFile03 & "') : " & ex.Message, Logger.LEVEL.CRITICAL)
        End Try

        Try
            LoadDictionary(p_structuregroupLanguageDict03, languageFolder & My.Settings.StructureGroupLanguageFile03)
        Catch ex As Exception
            Logger.Write("Could not load structuregroup language XML ('" & languageFolder & My.Settings.StructureGroupLanguageFile03 & "') : " & ex.Message, Logger.LEVEL.CRITICAL)
        End Try
        Try
            LoadDictionary(p_structureLanguageDict03, languageFolder & My.Settings.StructureLanguageFile03)
        Catch ex As Exception
            Logger.Write("Could not load structure language XML ('" & languageFolder & My.Settings.StructureLanguageFile03 & "') : " & ex.Message, Logger.LEVEL.CRITICAL)
        End Try
        Try
            LoadDictionary(p_colorstyleLanguageDict03, languageFolder & My.Settings.ColorstyleLanguageFile03)
        Catch ex As Exception
            Logger.Write("Could not load colorstyle language XML ('" & languageFolder & My.Settings.ColorstyleLanguageFile03 & "') : " & ex.Message, Logger.LEVEL.CRITICAL)
        End Try
        Try
            LoadDictionary(p_colorstyleBabsLanguageDict03, languageFolder & My.Settings.ColorstyleBabsLanguageFile03)
        Catch ex As Exception
            Logger.Write("Could not load colorstyle language XML ('" & languageFolder & My.Settings.ColorstyleBabsLanguageFile03 & "') : " & ex.Message, Logger.LEVEL.CRITICAL)
        End Try
        Try
            LoadDictionary(p_conditionLanguageDict03, languageFolder & My.Settings.ConditionLanguageFile03)
        Catch ex As Exception
            Logger.Write("Could not load condition language XML ('" & languageFolder & My.Settings.ConditionLanguageFile03 & "') : " & ex.Message, Logger.LEVEL.CRITICAL)
        End Try
        Try
            LoadDictionary(p_cmbortedgeLanguageDict03, languageFolder & My.Settings.CmboRTedgeLanguageFile03)
        Catch ex As Exception
            Logger.Write("Could not load Combo RTedge language XML ('" & languageFolder & My.Settings.CmboRTedgeLanguageFile03 & "') : " & ex.Message, Logger.LEVEL.CRITICAL)
        End Try

        Try
            LoadDictionary(p_klassifizierungLanguageDict, languageFolder & My.Settings.klassifizierungLanguageFile)
        Catch ex As Exception
            Logger.Write("Could not load klassifizierung language XML ('" & languageFolder & My.Settings.klassifizierungLanguageFile & "') : " & ex.Message, Logger.LEVEL.CRITICAL)
        End Try

        ' These calls read the dictionaries just loaded. Running them earlier would fill the boxes
        ' from empty or stale tables. Each one resets the cursor in its Finally, so the final
        ' reset below matters only if none of them ran.
        LoadCondition03()
        LoadColorstyle03()
        LoadColorstyleBabs03()
        LoadCmboRTedge03()
        LoadKlassifizierung()
        frmMain.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Rebuilds the condition box from the keys of the condition dictionary while keeping the
    ''' user's current choice.
    ''' </summary>
    Public Sub LoadCondition03()
        frmMain.Cursor = Cursors.WaitCursor
        Try
            Dim myId As String = String.Empty
            Dim myCmbo As ComboBox = frmMain.cmboCondition03
            Dim myLanguageHandler As Language = frmMain.LanguageHandler


            ' The selected ID is taken before Clear, because clearing drops the selection. It
            ' stays empty when the box was empty or had nothing selected.
            If myCmbo.Items.Count > 0 AndAlso myCmbo.SelectedIndex > -1 Then
                myId = CType(myCmbo.SelectedItem, ComboItem).id
            End If
            myCmbo.Items.Clear()
            ' With Sorted on, items are ordered by their displayed text, so the position of an ID
            ' can change when the language changes. The selection is therefore restored by ID, not
            ' by index.
            myCmbo.Sorted = True
            For Each langEntry In Me.p_conditionLanguageDict03
                Dim myItem As ComboItem = New ComboItem
                myItem.id = langEntry.Key
                ' Keys come from this instance's table, but the text comes from
                ' frmMain.LanguageHandler. An ID without an entry for the current language shows
                ' the ID itself.
                myItem.Translation = myLanguageHandler.GetCondition03Translation(langEntry.Key)
                myCmbo.Items.Add(myItem)
            Next
            ' The remembered ID, possibly empty, is handed to Utility.SetComboId to reselect the
            ' matching item after the rebuild.
            Utility.SetComboId(myCmbo, myId)
        Catch ex As Exception
            Logger.Write("Could not load condition from language dictionary. " & ex.Message, Logger.LEVEL.CRITICAL)
        Finally
            frmMain.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Refills the colour style box from its dictionary, sorted by text, and selects the first
    ''' item. Unlike the condition box, any earlier selection is not kept.
    ''' </summary>
    Public Sub LoadColorstyle03()
        frmMain.Cursor = Cursors.WaitCursor
        Try

            Dim myCmbo As ComboBox = frmMain.cmboColorStyle03

            myCmbo.Items.Clear()
            myCmbo.Sorted = True
            For Each langEntry In Me.p_colorstyleLanguageDict03
                Dim languagetranslation As String = frmMain.LanguageHandler.GetTranslation(p_colorstyleLanguageDict03, langEntry.Key, "")
                myCmbo.Items.Add(New ComboItem(langEntry.Key, languagetranslation, ""))
            Next
            ' If the dictionary is empty, index 0 does not exist, so this raises an exception that
            ' the Catch below logs.
            myCmbo.SelectedIndex = 0
        Catch ex As Exception
            Logger.Write("Could not load colorstyle from language dictionary. " & ex.Message, Logger.LEVEL.CRITICAL)
        Finally
            frmMain.Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Same as LoadColorstyle03 but for the BABS colour styles. Sorted is not set here, so items
    ''' appear in dictionary enumeration order.
    ''' </summary>
    Public Sub LoadColorstyleBabs03()
        frmMain.Cursor = Cursors.WaitCursor
        Try

            Dim myCmbo As ComboBox = frmMain.cmboColorStyleBabs03

            myCmbo.Items.Clear()

            For Each langEntry In Me.p_colorstyleBabsLanguageDict03
                Dim languagetranslation As String = frmMain.LanguageHandler.GetTranslation(p_colorstyleBabsLanguageDict03, langEntry.Key, "")
                myCmbo.Items.Add(New ComboItem(langEntry.Key, languagetranslation, ""))
            Next
            myCmbo.SelectedIndex = 0
        Catch ex As Exception
            Logger.Write("Could not load BABS colorstyle from language dictionary. " & ex.Message, Logger.LEVEL.CRITICAL)
        Finally
            frmMain.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the RTedge box and restores the previously selected ID the same way LoadCondition03
    ''' does, but without switching Sorted on.
    ''' </summary>
    Public Sub LoadCmboRTedge03()
        frmMain.Cursor = Cursors.WaitCursor
        Try
            Dim myId As String = String.Empty
            Dim myCmbo As ComboBox = frmMain.cmboRTedge

            If myCmbo.Items.Count > 0 AndAlso myCmbo.SelectedIndex > -1 Then
                myId = CType(myCmbo.SelectedItem, ComboItem).id
            End If
            myCmbo.Items.Clear()
            For Each langEntry In Me.p_cmbortedgeLanguageDict03
                Dim myItem As ComboItem = New ComboItem
                myItem.id = langEntry.Key
                myItem.Translation = frmMain.LanguageHandler.GetCmbortedge03Translation(langEntry.Key)
                myCmbo.Items.Add(myItem)
            Next

            Utility.SetComboId(myCmbo, myId)

        Catch ex As Exception
            Logger.Write("Could not load cmbo RTedge from language dictionary. " & ex.Message, Logger.LEVEL.CRITICAL)
        Finally
            frmMain.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Adds the five classification boxes to the shared list and gives each one the same ID list
    ''' from the Klassifizierung dictionary, selecting the first entry.
    ''' </summary>
    Public Sub LoadKlassifizierung()
        frmMain.Cursor = Cursors.WaitCursor
        Try
            ' Appending here is what lets TranslateGeometry later find these boxes through
            ' klassifizierungBoxes.
            klassifizierungBoxes.Add(frmMain.cmboVertKlassifizierung1)
            klassifizierungBoxes.Add(frmMain.cmboVertKlassifizierung2)
            klassifizierungBoxes.Add(frmMain.cmboKlassifizierungBabsFuehrung)
            klassifizierungBoxes.Add(frmMain.cmboKlassifizierungBabsNachrichten)
            klassifizierungBoxes.Add(frmMain.cmboKlassifizierungBabsDiv)


            For Each myCmbo As ComboBox In klassifizierungBoxes
                myCmbo.Items.Clear()
                Dim myItem As ComboItem
                For Each langEntry In Me.p_klassifizierungLanguageDict
                    myItem = New ComboItem
                    myItem.id = langEntry.Key
                    ' An empty default makes GetTranslation fall back to the ID when the current
                    ' language has no text.
                    myItem.Translation = GetTranslation(p_klassifizierungLanguageDict, myItem.id, "")
                    myCmbo.Items.Add(myItem)
                Next
                ' If the dictionary is empty this throws on the first box. The Catch then logs it,
                ' leaving the remaining boxes unfilled.
                myCmbo.SelectedIndex = 0
            Next
        Catch ex As Exception
            Logger.Write("Could not load klassifizierung combo boxes from language dictionary. " & ex.Message, Logger.LEVEL.CRITICAL)
        Finally
            frmMain.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Parses one language XML file into languageDict as ID, then language code, then text. A
    ''' missing file returns without clearing, so the table keeps whatever it held before.
    ''' </summary>
    Private Sub LoadDictionary(ByRef languageDict As Dictionary(Of String, Dictionary(Of String, String)), ByVal languageFile As String)

        If IO.File.Exists(languageFile) Then

            ' The table is cleared only once the file is known to exist, so reloading from the
            ' same file replaces entries instead of merging them.
            languageDict.Clear()

            ' Every element named by the GeometryTag setting is read as one translatable item.
            Dim translationsNodeList As XmlNodeList = Utility.GetNodeList(Utility.LoadXML(languageFile, False), My.Settings.GeometryTag)

            For Each translationNode As XmlNode In translationsNodeList
                ' Only nodes with exactly one attribute count. That attribute's value becomes the
                ' ID, and nodes with zero or several attributes are skipped.
                If translationNode.Attributes.Count = 1 Then
                    Dim id As String = translationNode.Attributes.Item(0).InnerText
                    ' When an ID repeats, the first node wins and later ones are ignored entirely.
                    If languageDict.ContainsKey(id) = False Then
                        languageDict.Add(id, New Dictionary(Of String, String))
                        For Each line As XmlNode In translationNode
                            ' Child element names act as language codes: a child element named
                            ' "FR" is stored under "fr", and children not named after one of the
                            ' four languages are dropped. A second child for the same language
                            ' within one node makes Add throw, which ends the load and is logged
                            ' by LoadLanguages.
                            If Me.IsLanguageValid(line.Name) Then
                                languageDict(id).Add(line.Name.ToLower, line.InnerText)
                            End If
                        Next
                    End If
                End If

            Next

        End If
    End Sub

    ''' <summary>
    ''' Same parsing as LoadDictionary, one level deeper. Each outer GeometryTag node groups
    ''' per-control entries under its single attribute value, and each inner child with one
    ''' attribute holds the language texts for one control.
    ''' </summary>
    Private Sub LoadComplexDictionary(ByRef languageDict As Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, String))), ByVal languageFile As String)

        If IO.File.Exists(languageFile) Then

            languageDict.Clear()

            Dim directoryNodeList As XmlNodeList = Utility.GetNodeList(Utility.LoadXML(languageFile, False), My.Settings.GeometryTag)

            For Each directoryNode As XmlNode In directoryNodeList
                ' Outer nodes are accepted only when their parent element is named
                ' "interf_complex_lang", so GeometryTag elements elsewhere in the file are not
                ' treated as groups.
                If directoryNode.Attributes.Count = 1 And directoryNode.ParentNode.Name.Equals("interf_complex_lang") Then
                    Dim parentId = directoryNode.Attributes.Item(0).InnerText
                    If languageDict.ContainsKey(parentId) = False Then
                        languageDict.Add(parentId, New Dictionary(Of String, Dictionary(Of String, String)))
                        For Each translationNode As XmlNode In directoryNode
                            If translationNode.Attributes.Count = 1 Then
                                Dim id As String = translationNode.Attributes.Item(0).InnerText
                                ' Within a group the first entry for a control name wins. A
                                ' repeated outer group ID is skipped as a whole at the check
                                ' above.
                                If languageDict(parentId).ContainsKey(id) = False Then
                                    languageDict(parentId).Add(id, New Dictionary(Of String, String))
                                    For Each line As XmlNode In translationNode
                                        If Me.IsLanguageValid(line.Name) Then
                                            languageDict.Item(parentId)(id).Add(line.Name.ToLower, line.InnerText)
                                        End If
                                    Next
                                End If
                            End If

                        Next
                    End If

                End If
            Next


        End If

    End Sub

    'Translates all combobox entries of Geometry into the current language
    Public Sub TranslateGeometry()

        ' Rewrites the display text of every item already in the geometry boxes for the current
        ' language without changing item IDs, order or selection. Any failure stops the remaining
        ' boxes and is logged once.
        frmMain.Cursor = Cursors.WaitCursor
        Try
            Dim myItem As ComboItem
            Dim myCmbo As ComboBox

            'Translates the main combo boxes (cmboSymbol, cmboType and cmboForm) 
            For intI = 0 To frmMain.cmboType.Items.Count - 1
                myItem = CType(frmMain.cmboType.Items(intI), ComboItem)
                myItem.Translation = GetTypeTranslation(myItem.id)
                ' Writing the item back into Items at the same index makes the ComboBox replace
                ' its entry and show the new text. Changing the object's property alone does not
                ' update the displayed list.
                frmMain.cmboType.Items(intI) = myItem
            Next

            For intI = 0 To frmMain.cmboForm.Items.Count - 1
                myItem = CType(frmMain.cmboForm.Items(intI), ComboItem)
                myItem.Translation = GetFormTranslation(myItem.id)
                frmMain.cmboForm.Items(intI) = myItem
            Next

            For intI = 0 To frmMain.cmboHierarchy.Items.Count - 1
                myItem = CType(frmMain.cmboHierarchy.Items(intI), ComboItem)
                ' With "-" as the default, an ID without a translation shows as "-" rather than as
                ' the raw ID.
                myItem.Translation = GetHierarchyTranslation(myItem.id, "-")
                frmMain.cmboHierarchy.Items(intI) = myItem
            Next

            For intI = 0 To frmMain.cmboSymbol.Items.Count - 1
                myItem = CType(frmMain.cmboSymbol.Items(intI), ComboItem)
                myItem.Translation = GetSymbolTranslation(myItem.id)
                frmMain.cmboSymbol.Items(intI) = myItem
            Next

            For intI = 0 To frmMain.cmboStructure03.Items.Count - 1
                myItem = CType(frmMain.cmboStructure03.Items(intI), ComboItem)
                myItem.Translation = GetStructureTranslation(myItem.id)
                frmMain.cmboStructure03.Items(intI) = myItem
            Next

            For intI = 0 To frmMain.cmboStructureGroup03.Items.Count - 1
                myItem = CType(frmMain.cmboStructureGroup03.Items(intI), ComboItem)
                myItem.Translation = GetStructuregroupTranslation(myItem.id)
                frmMain.cmboStructureGroup03.Items(intI) = myItem
            Next

            For intI = 0 To frmMain.cmboForm03.Items.Count - 1
                myItem = CType(frmMain.cmboForm03.Items(intI), ComboItem)
                myItem.Translation = GetForm03Translation(myItem.id)
                frmMain.cmboForm03.Items(intI) = myItem
            Next

            For intI = 0 To frmMain.cmboHierarchy03.Items.Count - 1
                myItem = CType(frmMain.cmboHierarchy03.Items(intI), ComboItem)
                myItem.Translation = GetHierarchy03Translation(myItem.id, "-")
                frmMain.cmboHierarchy03.Items(intI) = myItem
            Next

            For intI = 0 To frmMain.cmboSymbol03.Items.Count - 1
                myItem = CType(frmMain.cmboSymbol03.Items(intI), ComboItem)
                myItem.Translation = GetSymbol03Translation(myItem.id)
                frmMain.cmboSymbol03.Items(intI) = myItem
            Next

            For intI = 0 To frmMain.cmboColorStyle03.Items.Count - 1
                myItem = CType(frmMain.cmboColorStyle03.Items(intI), ComboItem)
                ' Passing "" as the default means a missing translation falls back to the item's
                ' ID.
                myItem.Translation = GetTranslation(Me.p_colorstyleLanguageDict03, myItem.id, "")
                frmMain.cmboColorStyle03.Items(intI) = myItem
            Next

            For intI = 0 To frmMain.cmboColorStyleBabs03.Items.Count - 1
                myItem = CType(frmMain.cmboColorStyleBabs03.Items(intI), ComboItem)
                myItem.Translation = GetTranslation(Me.p_colorstyleBabsLanguageDict03, myItem.id, "")
                frmMain.cmboColorStyleBabs03.Items(intI) = myItem
            Next

            For intI = 0 To frmMain.cmboCondition03.Items.Count - 1
                myItem = CType(frmMain.cmboCondition03.Items(intI), ComboItem)
                myItem.Translation = GetCondition03Translation(myItem.id)
                frmMain.cmboCondition03.Items(intI) = myItem
            Next

            For intI = 0 To frmMain.cmboRTedge.Items.Count - 1
                myItem = CType(frmMain.cmboRTedge.Items(intI), ComboItem)
                myItem.Translation = GetCmbortedge03Translation(myItem.id)
                frmMain.cmboRTedge.Items(intI) = myItem
            Next

            ' Only boxes registered by LoadKlassifizierung are reached here. Before that call the
            ' list is empty and this loop does nothing.
            For Each myCmbo In klassifizierungBoxes
                For intI = 0 To myCmbo.Items.Count - 1
                    myItem = CType(myCmbo.Items(intI), ComboItem)

                    myItem.Translation = GetTranslation(p_klassifizierungLanguageDict, myItem.id, "")
                    myCmbo.Items(intI) = myItem
                Next
            Next


        Catch ex As Exception
            Logger.Write("Could not translate geometry : " & ex.Message, Logger.LEVEL.ERROR)
        Finally
            frmMain.Cursor = Cursors.Default
        End Try

    End Sub
    'Symbol language
    Public Function GetSymbolTranslation(ByVal symbolId As String) As String
        ' Missing IDs show as the ID itself, unlike GetHierarchyTranslation, which uses the same
        ' symbol table but lets the caller choose the fallback text.
        Return Me.GetTranslation(Me.p_symbolLanguageDict, symbolId)
    End Function
    Public Function GetHierarchyTranslation(ByVal symbolId As String, Optional ByVal defaultEmpty As String = "") As String
        Return Me.GetTranslation(Me.p_symbolLanguageDict, symbolId, defaultEmpty)
    End Function
    'Form language
    Public Function GetFormTranslation(ByVal formId As String) As String
        Return Me.GetTranslation(Me.p_formLanguageDict, formId)
    End Function
    Public Function GetTypeTranslation(ByVal typeId As String) As String
        Return Me.GetTranslation(Me.p_typeLanguageDict, typeId)
    End Function
    Public Function GetStructureTranslation(ByVal typeId As String) As String
        Return Me.GetTranslation(Me.p_structureLanguageDict03, typeId)
    End Function
    Public Function GetStructuregroupTranslation(ByVal typeId As String) As String
        Return Me.GetTranslation(Me.p_structuregroupLanguageDict03, typeId)
    End Function
    'Form03 language
    Public Function GetForm03Translation(ByVal formId As String) As String
        ' Reads the 03 form table, which is separate from the one used by GetFormTranslation.
        Return Me.GetTranslation(Me.p_formLanguageDict03, formId)
    End Function
    Public Function GetSymbol03Translation(ByVal symbolId As String) As String
        Return Me.GetTranslation(Me.p_symbolLanguageDict03, symbolId)
    End Function
    Public Function GetHierarchy03Translation(ByVal symbolId As String, Optional ByVal defaultEmpty As String = "") As String
        ' Shares the symbol 03 table with GetSymbol03Translation and differs only in letting the
        ' caller supply the fallback, as TranslateGeometry does with "-".
        Return Me.GetTranslation(Me.p_symbolLanguageDict03, symbolId, defaultEmpty)
    End Function

    'Condition translation
    Public Function GetCondition03Translation(ByVal Id As String) As String
        Return Me.GetTranslation(Me.p_conditionLanguageDict03, Id)
    End Function
    Public Function GetCmbortedge03Translation(ByVal Id As String) As String
        Return Me.GetTranslation(Me.p_cmbortedgeLanguageDict03, Id)
    End Function


    ''' <summary>
    ''' The fallback is chosen first and then overwritten only when both the ID and the current
    ''' language exist. For example, with ID "x" missing, the call with "" returns "x" and the call
    ''' with "-" returns "-". If "x" exists but has only "de" while the language is "fr", the same
    ''' fallback applies.
    ''' </summary>
    Private Function GetTranslation(ByVal myDictionary As Dictionary(Of String, Dictionary(Of String, String)), ByVal id As String, Optional ByVal defaultEmpty As String = "") As String
        Dim Translation As String

        If String.IsNullOrEmpty(defaultEmpty) Then
            Translation = id
        Else
            Translation = defaultEmpty
        End If

        If myDictionary.ContainsKey(id) Then
            Dim translationsDict As Dictionary(Of String, String) = myDictionary.Item(id)
            ' Me.language is already lowercase and one of the four codes, matching how the loaders
            ' stored the inner keys.
            If translationsDict.ContainsKey(Me.language) Then
                Translation = translationsDict.Item(Me.language)
            End If
        End If


        Return Translation
    End Function
    'Translate the interface
    Public Sub TranslateInterface()

        ' Sets the text of every named control, tool strip button, menu item and the form title
        ' listed in the interface dictionary, then applies the structure-group-specific texts.
        frmMain.Cursor = Cursors.WaitCursor

        frmMain.UpdateHelpLocation()

        Try
            For Each langEntry In Me.p_interfaceLanguageDict
                Dim name As String = langEntry.Key
                Try
                    'Handles form, menus and all buttons on the toolStrip
                    Dim myButton As ToolStripButton
                    ' Lookup order matters: a name matching a control is never searched among
                    ' buttons or menus. Menus are searched only if no top-level tool strip button
                    ' matches.
                    Dim myControl As Control = FindControl(name, frmMain)
                    If Not myControl Is Nothing Then
                        ' Controls of type LabelTextBox get their Label set instead of Text.
                        If TypeOf myControl Is LabelTextBox Then
                            CType(myControl, LabelTextBox).Label = GetInterfaceTranslation(name)
                        Else
                            myControl.Text = GetInterfaceTranslation(name)
                        End If
                    Else

                        myButton = FindToolStripButton(name, frmMain.myToolStrip)
                        If Not myButton Is Nothing Then
                            myButton.Text = GetInterfaceTranslation(name)
                        Else

                            Dim myMenu As ToolStripMenuItem = FindMenuItem(name, frmMain.MainMenuStrip)
                            If Not myMenu Is Nothing Then
                                myMenu.Text = Me.GetInterfaceTranslation(name)
                            Else
                                ' The main form itself is not among its own child controls, so its
                                ' title is matched by the fixed key "frmmain", case-insensitively.
                                If name.ToLower = "frmmain" Then
                                    frmMain.Text = Me.GetInterfaceTranslation(name)
                                End If

                            End If
                        End If
                    End If

                Catch ex As Exception

                End Try
            Next

            ' Runs after the general pass, so structure-group texts overwrite general texts for
            ' the same control names.
            TranslateComplexInterface()
        Catch ex As Exception
            Logger.Write("Could not translate interface : " & ex.Message, Logger.LEVEL.ERROR)
        Finally
            frmMain.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Applies the text set for the structure group selected in cmboStructureGroup03. With nothing
    ''' selected, reading the selected item's ID throws and the outer Catch logs it.
    ''' </summary>
    Public Sub TranslateComplexInterface()
        frmMain.Cursor = Cursors.WaitCursor
        Dim meanings As Dictionary(Of String, String) = Nothing

        Try
            ' A structure group without an entry in the complex table leaves every control with
            ' its general translation.
            If p_interfaceComplexLanguageDict03.ContainsKey(CType(frmMain.cmboStructureGroup03.SelectedItem, ComboItem).id) Then
                For Each langEntry In p_interfaceComplexLanguageDict03.Item(CType(frmMain.cmboStructureGroup03.SelectedItem, ComboItem).id)
                    Dim name As String = langEntry.Key
                    Try
                        'Handles form, menus and all buttons on the toolStrip
                        Dim myControl As Control = FindControl(name, frmMain)
                        If Not myControl Is Nothing Then
                            If TypeOf myControl Is LabelTextBox Then
                                ' The label text comes straight from the group table for the
                                ' current language. If that language is missing, the lookup throws
                                ' and the inner Catch leaves the label unchanged.
                                CType(myControl, LabelTextBox).Label = langEntry.Value.Item(language)
                            Else
                                ' Other controls named in the group still take their text from the
                                ' general interface table by control name, not from the group
                                ' table.
                                myControl.Text = GetInterfaceTranslation(name)
                            End If
                        End If

                    Catch ex As Exception

                    End Try
                Next
            End If
        Catch ex As Exception
            Logger.Write("Could not translate complex interface : " & ex.Message, Logger.LEVEL.ERROR)
        Finally
            frmMain.Cursor = Cursors.Default
        End Try
    End Sub

    Private Function GetInterfaceTranslation(ByVal interfaceId As String) As String
        Return Me.GetTranslation(Me.p_interfaceLanguageDict, interfaceId)
    End Function

    ''' <summary>
    ''' Depth-first search of the control tree, compared case-insensitively. Each child's subtree is
    ''' searched fully before the next sibling, so the first match in that order is returned.
    ''' </summary>
    Private Function FindControl(ByVal ControlName As String, ByVal CurrentControl As Control) As Control
        'Look through current level
        Dim currentLevelControl As Control
        For Each currentLevelControl In CurrentControl.Controls
            If currentLevelControl.Name.ToLower = ControlName.ToLower Then
                Return currentLevelControl
            Else
                'Do recursive call
                currentLevelControl = FindControl(ControlName, currentLevelControl)
                If Not currentLevelControl Is Nothing Then
                    Return currentLevelControl
                End If
            End If
        Next


        Return Nothing
    End Function


    ''' <summary>
    ''' Checks each top-level menu item and then searches its drop-down tree through
    ''' FindToolStripMenuItem. The For Each casts every top-level item to ToolStripMenuItem, so any
    ''' other item type there raises an exception.
    ''' </summary>
    Private Function FindMenuItem(ByVal MenuName As String, ByVal CurrentMenuStrip As MenuStrip) As ToolStripMenuItem
        'Look through current level
        For Each currentLevelControl As ToolStripMenuItem In CurrentMenuStrip.Items
            If currentLevelControl.Name.ToLower = MenuName.ToLower Then
                Return currentLevelControl
            Else
                'Do recursive call
                currentLevelControl = FindToolStripMenuItem(MenuName, currentLevelControl)
                If Not currentLevelControl Is Nothing Then
                    Return currentLevelControl
                End If
            End If
        Next


        Return Nothing
    End Function

    Private Function FindToolStripMenuItem(ByVal MenuName As String, ByVal CurrentToolStripMenuItem As ToolStripMenuItem) As ToolStripMenuItem

        ' Drop-down items may be separators or other non-menu items. TryCast turns those into
        ' Nothing, so they are skipped rather than searched.
        For Each currentLevelItem In CurrentToolStripMenuItem.DropDownItems
            Try
                Dim currentMenuitem As ToolStripMenuItem = TryCast(currentLevelItem, ToolStripMenuItem)
                If Not currentMenuitem Is Nothing Then
                    If currentMenuitem.Name.ToLower = MenuName.ToLower Then
                        Return currentMenuitem
                    Else
                        'Do recursive call
                        currentLevelItem = FindToolStripMenuItem(MenuName, currentMenuitem)
                        If Not currentLevelItem Is Nothing Then
                            Return DirectCast(currentLevelItem, ToolStripMenuItem)

                        End If
                    End If
                End If
            Catch ex As Exception

            End Try
        Next


        Return Nothing


    End Function

    ''' <summary>
    ''' Searches only the top-level items of the given strip and returns only ToolStripButton items,
    ''' so buttons inside drop-downs or other item types are never matched.
    ''' </summary>
    Private Function FindToolStripButton(ByVal ButtonName As String, ByVal CurrentToolStrip As ToolStrip) As ToolStripButton

        For Each currentLevelItem As ToolStripItem In CurrentToolStrip.Items
            Try
                Dim myButton As ToolStripButton = TryCast(currentLevelItem, ToolStripButton)
                If Not myButton Is Nothing Then
                    If myButton.Name.ToLower = ButtonName.ToLower Then
                        Return myButton
                    End If
                End If
            Catch ex As Exception

            End Try
        Next


        Return Nothing


    End Function

    ''' <summary>
    ''' Returns fixed German text without consulting the current language property.
    ''' </summary>
    Public Function GetRegisterBody() As String
        Return "Bitte mich registrieren um von zukünftigen Updates und Erneuerungen zu profitieren!"
    End Function

    ''' <summary>
    ''' Also fixed German text, independent of the language setting.
    ''' </summary>
    Public Function GetSupportBody() As String
        Return "Bitte um Support!"
    End Function

#End Region

#End Region

End Class
