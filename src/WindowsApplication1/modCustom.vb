Namespace WindowsApplication1
Module modCustom
    ''' <summary>
    ''' The select option is a complete statement, while the insert and delete options hold only
    ''' their leading keyword.
    ''' </summary>
    Public Const MANAGER_SETTING_OPTION_SELECT As String = "SELECT * FROM XX_REPORT_DETAIL"
    Public Const MANAGER_SETTING_OPTION_INSERT As String = "INSERT"
    Public Const MANAGER_SETTING_OPTION_DELETE As String = "DELETE"
End Module

Module modSpecial
    Public Const MANAGER_COUNTRY_SELECT As String = "SELECT COUNT(*) FROM tblListCountry"
    ''' <summary>
    ''' This text ends with the equals sign and a space, so a caller must append the TypeList value
    ''' before running it.
    ''' </summary>
    Public Const MANAGER_CATEGORY_SELECT As String = "SELECT COUNT(*) FROM CATEGORY WHERE TypeList = "
    Public Const MANAGER_KEYWORD_SELECT As String = "SELECT Plan_Id, Map_Object_Id, COUNT(*) FROM ZaltaNo.Script_Definition_Data.Keyword"
End Module

Module DataAccessLayer
    Public Const Us_Sql_SELECT_COUNT_FROM As String = "SELECT COUNT(*) FROM"
    Public Const Us_Sql_SELECT_ID_FROM_BADLIST As String = "SELECT ID FROM BadList"
    Public Const Us_Sql_INSERT As String = "INSERT"
    ''' <summary>
    ''' The url goes between this constant and the next one, whose leading quote closes the url
    ''' literal before the list id is appended.
    ''' </summary>
    Public Const Us_Sql_IS_URL_IN_BADLIST As String = "SELECT * FROM BadList WHERE Url = '"
    Public Const Us_Sql_IS_URL_IN_BADLIST_LIST_ID As String = "' AND List_Id = "
End Module
End Namespace
