' Reads form_setting_03.xml into one list of form ids per SettingType and answers membership
' queries through IsInList. ExtractFormSettings first registers an XML tag for each enum value in
' tagNames. It then loads the document and walks the enum, building a new list for each type with
' ExtractForm and storing it in lists. The enum and the tag registrations must stay in step,
' because each enum value needs a tag. A type whose block is missing gets an empty list. If the
' file fails to load on the first run, no lists are stored and IsInList returns False for every
' type.
Imports System.Xml

Public Class CFormSetting03


#Region "Constants"

    Private Const FILE_NAME As String = "form_setting_03.xml"

    Private Const FORM_TAG As String = "form"

#End Region
#Region "Variables"

    ''' <summary>
    ''' Keyed by SettingType. An entry exists only after ExtractFormSettings has reached that type,
    ''' which is why IsInList checks for the key before reading.
    ''' </summary>
    Private Shared lists As New Dictionary(Of CFormSetting03.SettingType, List(Of String))
    ''' <summary>
    ''' Maps each SettingType to the element name read from the file. Only ExtractFormSettings fills
    ''' it.
    ''' </summary>
    Private Shared tagNames As New Dictionary(Of CFormSetting03.SettingType, String)

#End Region
#Region "Begin"

    '------------------------------------------------------------------------------
    Public Shared Sub ExtractFormSettings()

        ' Dictionary.Add throws ArgumentException for a key that is already present, and these
        ' calls sit outside the Try. A second call to ExtractFormSettings therefore raises to its
        ' caller before the file is read, so it can run only once per process.
        tagNames.Add(SettingType.WITH_STAB, "with_stab")
        tagNames.Add(SettingType.WITH_HIERARCHY, "with_hierarchy")
        tagNames.Add(SettingType.WITH_PLANNED, "with_planned")
        tagNames.Add(SettingType.WITH_CONDITION, "with_condition")

        tagNames.Add(SettingType.WITH_DATE2LTEDGE, "with_date2LTedge")
        tagNames.Add(SettingType.WITH_DATE2LT, "with_date2LT")

        tagNames.Add(SettingType.WITH_TXTLTEDGE, "with_txtLTedge")
        tagNames.Add(SettingType.WITH_TXTLT, "with_txtLT")
        tagNames.Add(SettingType.WITH_TXTLM, "with_txtLM")
        tagNames.Add(SettingType.WITH_TXTLB, "with_txtLB")
        tagNames.Add(SettingType.WITH_TXTLBEDGE, "with_txtLBedge")
        tagNames.Add(SettingType.WITH_TXTMT, "with_txtMT")
        tagNames.Add(SettingType.WITH_TXTMB, "with_txtMB")
        tagNames.Add(SettingType.WITH_TXTMUNDERB, "with_txtMunderB")

        tagNames.Add(SettingType.WITH_CMBORTEDGE, "with_cmboRTedge")
        tagNames.Add(SettingType.WITH_TXTRT, "with_txtRT")
        tagNames.Add(SettingType.WITH_TXTRM, "with_txtRM")
        tagNames.Add(SettingType.WITH_TXTRB, "with_txtRB")
        tagNames.Add(SettingType.WITH_TXTRBEDGE, "with_txtRBedge")

        tagNames.Add(SettingType.WITH_COLORSTYLE, "with_colorstyle")
        tagNames.Add(SettingType.WITH_COLORSTYLE_BABS, "with_colorstyle_babs")

        tagNames.Add(SettingType.WITH_FORE_COLOR_EDITABLE, "with_fore_color_editable")
        tagNames.Add(SettingType.WITH_BACK_COLOR_EDITABLE, "with_back_color_editable")

        Dim myFile As String = String.Empty
        Try
            myFile = frmMain.DataFolder & FILE_NAME
            Dim myDocument As XmlDocument = LoadXML(myFile, False)
            Dim list As List(Of String)
            ' Types are visited in enum value order, from 0 to 22. An enum value with no tagNames
            ' entry makes the indexer throw KeyNotFoundException. The outer catch logs that as an
            ' error, and that type and every later one are left without a list.
            For Each myType As SettingType In [Enum].GetValues(GetType(SettingType))
                list = New List(Of String)
                ExtractForm(myDocument, list, tagNames(myType), FORM_TAG, myFile)
                ' The indexer assignment adds or replaces the entry. A type whose block could not
                ' be read still gets its empty list, because ExtractForm handles its own errors.
                lists(myType) = list
            Next

        Catch ex As Exception
            Logger.Write("Could not extract interface setting from '" & myFile & "' : " & ex.Message, Logger.LEVEL.ERROR)
        End Try

    End Sub
    '------------------------------------------------------------------------------
    Private Shared Sub ExtractForm(ByVal myDocument As XmlDocument, ByRef myList As List(Of String), ByVal myMainTag As String, ByVal myIdTag As String, ByVal myFile As String)
        Try
            myList.Clear()
            Dim myNodeList As XmlNodeList = GetNodeList(myDocument, myMainTag)
            ' When the tag is absent, Item(0) returns Nothing and OuterXml throws. The catch then
            ' logs a warning and the list stays empty.
            Dim myNode As XmlNode = myNodeList.Item(0)
            Dim myDocument2 As XmlDocument = String2XML(myNode.OuterXml)
            Dim myNodeList2 As XmlNodeList = GetNodeList(myDocument2, myIdTag)
            Dim myNode2 As XmlNode
            Dim myValue As String
            For Each myNode2 In myNodeList2
                myValue = myNode2.InnerText
                ' Empty and repeated ids are skipped, so each id appears once per setting.
                If Not String.IsNullOrEmpty(myValue) AndAlso Not myList.Contains(myValue) Then
                    myList.Add(myValue)
                End If
            Next
        Catch ex As Exception
            Logger.Write("Could not extract '" & myMainTag & "' interface setting 03 from '" & myFile & "' : " & ex.Message, Logger.LEVEL.WARNING)
        End Try
    End Sub

#End Region
#Region "Functions"

    '------------------------------------------------------------------------------
    Public Enum SettingType
        WITH_STAB = 0
        WITH_HIERARCHY
        WITH_PLANNED
        WITH_CONDITION

        WITH_DATE2LTEDGE
        WITH_DATE2LT

        WITH_TXTLTEDGE
        WITH_TXTLT
        WITH_TXTLM
        WITH_TXTLB
        WITH_TXTLBEDGE
        WITH_TXTMT
        WITH_TXTMB
        WITH_TXTMUNDERB

        WITH_CMBORTEDGE
        WITH_TXTRT
        WITH_TXTRM
        WITH_TXTRB
        WITH_TXTRBEDGE

        WITH_COLORSTYLE
        WITH_COLORSTYLE_BABS

        WITH_FORE_COLOR_EDITABLE
        WITH_BACK_COLOR_EDITABLE
    End Enum

#End Region
#Region "Functions to Manage"

    '------------------------------------------------------------------------------
    Public Shared Function IsInList(ByVal settingType As SettingType, ByVal formId As String) As Boolean
        ' A type whose list was never stored, for example before extraction or after the file
        ' failed to load, lists no form.
        Return lists.ContainsKey(settingType) AndAlso lists(settingType).Contains(formId)
    End Function

#End Region

End Class
