' Reads form_setting.xml from the data folder into six shared lists of ids, then answers
' membership queries on them through IsInList. ExtractFormSettings loads the document once and
' hands it to ExtractForm for each setting tag. ExtractForm takes the first element returned for
' that tag and collects the text of the id elements inside it. Until ExtractFormSettings has run,
' every list is empty and IsInList returns False. A setting whose block is absent or unreadable is
' logged as a warning and ends with an empty list. A failed file load is logged as an error and
' leaves the lists as they were.
Imports System.Xml

Public Class CFormSetting


#Region "Constants"

    Private Const FILE_NAME As String = "form_setting.xml"

    Private Const WITH_STAB_AND_HIERARCHY_TAG As String = "with_stab_and_hierarchy"
    Private Const WITH_TEXT_BOX_TAG As String = "with_text_box"
    Private Const WITH_FORE_COLOR_EDITABLE_TAG As String = "with_fore_color_editable"
    Private Const WITH_BACK_COLOR_EDITABLE_TAG As String = "with_back_color_editable"
    Private Const WITH_DEFAULT_BASE_COLOR_BLACK_TAG As String = "with_default_base_color_black"
    Private Const WITH_DOTTED_BORDER_TAG As String = "with_dotted_border"

    Private Const FORM_TAG As String = "form"
    Private Const TYPE_TAG As String = "type"

#End Region
#Region "Variables"

    ''' <summary>
    ''' The six lists are shared by every caller and start empty. ExtractForm refills them in place,
    ''' so each list object stays the same across reloads.
    ''' </summary>
    Private Shared _withStabAndHierarchy As List(Of String) = New List(Of String)
    Private Shared _withTextBox As List(Of String) = New List(Of String)
    Private Shared _withForeColorEditable As List(Of String) = New List(Of String)
    Private Shared _withBackColorEditable As List(Of String) = New List(Of String)
    Private Shared _withDefaultBaseColorBlack As List(Of String) = New List(Of String)
    Private Shared _withDottedBorder As List(Of String) = New List(Of String)

#End Region
#Region "Begin"

    '------------------------------------------------------------------------------
    Public Shared Sub ExtractFormSettings()
        Dim myFile As String = String.Empty
        Try
            ' The folder path and file name are joined as plain strings, so DataFolder has to end
            ' with a path separator for the file to be found.
            myFile = frmMain.DataFolder & FILE_NAME
            Dim myDocument As XmlDocument = LoadXML(myFile, False)
            ExtractForm(myDocument, _withStabAndHierarchy, WITH_STAB_AND_HIERARCHY_TAG, FORM_TAG, myFile)
            ExtractForm(myDocument, _withTextBox, WITH_TEXT_BOX_TAG, FORM_TAG, myFile)
            ExtractForm(myDocument, _withForeColorEditable, WITH_FORE_COLOR_EDITABLE_TAG, FORM_TAG, myFile)
            ExtractForm(myDocument, _withBackColorEditable, WITH_BACK_COLOR_EDITABLE_TAG, FORM_TAG, myFile)
            ' This setting collects the text of type elements rather than form elements. Its list
            ' therefore holds type values, and IsInList is queried with a type for
            ' WITH_DEFAULT_BASE_COLOR_BLACK.
            ExtractForm(myDocument, _withDefaultBaseColorBlack, WITH_DEFAULT_BASE_COLOR_BLACK_TAG, TYPE_TAG, myFile)
            ExtractForm(myDocument, _withDottedBorder, WITH_DOTTED_BORDER_TAG, FORM_TAG, myFile)

        Catch ex As Exception
            Logger.Write("Could not extract interface setting from '" & myFile & "' : " & ex.Message, Logger.LEVEL.ERROR)
        End Try

    End Sub
    '------------------------------------------------------------------------------
    Private Shared Sub ExtractForm(ByVal myDocument As XmlDocument, ByRef myList As List(Of String), ByVal myMainTag As String, ByVal myIdTag As String, ByVal myFile As String)
        Try
            ' Clearing first means a reload replaces the old ids. A block that then fails to parse
            ' leaves the list empty rather than stale.
            myList.Clear()
            Dim myNodeList As XmlNodeList = GetNodeList(myDocument, myMainTag)
            ' Only the first matching block is read, and any later block with the same tag is
            ' ignored. When none exists, Item(0) returns Nothing, OuterXml throws, and the catch
            ' below logs a warning.
            Dim myNode As XmlNode = myNodeList.Item(0)
            ' The block is reparsed as its own document so that the id search stays inside this
            ' setting and does not pick up ids under other setting tags.
            Dim myDocument2 As XmlDocument = String2XML(myNode.OuterXml)
            Dim myNodeList2 As XmlNodeList = GetNodeList(myDocument2, myIdTag)
            Dim myNode2 As XmlNode
            Dim myValue As String
            For Each myNode2 In myNodeList2
                ' InnerText unescapes the id, so "A&amp;B" in the file gives "A&B".
                myValue = myNode2.InnerText
                ' Empty ids and repeats are skipped, so a block that lists form "A" twice yields a
                ' single entry.
                If Not String.IsNullOrEmpty(myValue) AndAlso Not myList.Contains(myValue) Then
                    myList.Add(myValue)
                End If
            Next
        Catch ex As Exception
            Logger.Write("Could not extract '" & myMainTag & "' interface setting from '" & myFile & "' : " & ex.Message, Logger.LEVEL.WARNING)
        End Try
    End Sub

#End Region
#Region "Functions"

    '------------------------------------------------------------------------------
    Public Enum SettingType
        WITH_STAB_AND_HIERARCHY = 0
        WITH_TEXT_BOX = 1
        WITH_FORE_COLOR_EDITABLE = 2
        WITH_BACK_COLOR_EDITABLE = 3
        WITH_DEFAULT_BASE_COLOR_BLACK = 4
        WITH_DOTTED_BORDER = 5
    End Enum

#End Region
#Region "Functions to Manage"

    '------------------------------------------------------------------------------
    Public Shared Function IsInList(ByVal settingType As SettingType, ByVal formId As String) As Boolean
        Dim myList As List(Of String)
        ' WITH_STAB_AND_HIERARCHY, and any integer outside the enum, fall through to Case Else and
        ' are checked against the stab-and-hierarchy list.
        Select Case settingType
            Case SettingType.WITH_TEXT_BOX : myList = _withTextBox
            Case SettingType.WITH_FORE_COLOR_EDITABLE : myList = _withForeColorEditable
            Case SettingType.WITH_BACK_COLOR_EDITABLE : myList = _withBackColorEditable
            Case SettingType.WITH_DEFAULT_BASE_COLOR_BLACK : myList = _withDefaultBaseColorBlack
            Case SettingType.WITH_DOTTED_BORDER : myList = _withDottedBorder
            Case Else : myList = _withStabAndHierarchy
        End Select
        ' List.Contains compares ordinally and case-sensitively, so the id must match the
        ' unescaped file text exactly.
        Return myList.Contains(formId)
    End Function

#End Region

End Class
