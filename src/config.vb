''' <summary>
''' Settings that Main creates as config0. Each member is kept in the appSettings of the program's
''' .exe.config under its own name: xml_load reads them at start and save writes them at the end.
''' </summary>
Public Class config
    ''' <summary>
    ''' MSLangFilter and MacLangFilter hold comma-separated decimal language IDs such as "17,1041";
    ''' mainform.ApplyFilter splits them on commas, and an empty string, the value of a new config
    ''' and of a key absent from the file, lets every row of that platform pass.
    ''' </summary>
    Public MSSortKey As String = ""
    Public MacSortKey As String = ""
    Public MSLangFilter As String = ""
    Public MacLangFilter As String = ""
    Public FSA_Forecolor As String = ""
    Public FSA_Backcolor As String = ""
    Public FSA_FontSize As String = ""
    Public FSA_Text As String = ""
    Public FSA_StringType As String = ""
    Public FSA_NamingOfFile As String = ""
    Public FSA_TypeOfFile As String = ""
    Public FSB_Forecolor As String = ""
    Public FSB_Backcolor As String = ""
    Public FSB_FontSize As String = ""
    Public FSB_Height As String = ""
    Public FSB_Text As String = ""
    Public FSB_NamingOfFile As String = ""
    Public FSB_TypeOfFile As String = ""
    ''' <summary>
    ''' FSB_resolution is the one member that is not a string, so it alone is converted on both load
    ''' and save.
    ''' </summary>
    Public FSB_resolution As Integer

    Public Sub xml_load()
        MSSortKey = xml_config_read("MSSortKey")
        MacSortKey = xml_config_read("MacSortKey")
        MSLangFilter = xml_config_read("MSLangFilter")
        MacLangFilter = xml_config_read("MacLangFilter")
        FSA_Forecolor = xml_config_read("FSA_Forecolor")
        FSA_Backcolor = xml_config_read("FSA_Backcolor")
        FSA_FontSize = xml_config_read("FSA_FontSize")
        FSA_Text = xml_config_read("FSA_Text")
        FSA_StringType = xml_config_read("FSA_StringType")
        FSA_NamingOfFile = xml_config_read("FSA_NamingOfFile")
        FSA_TypeOfFile = xml_config_read("FSA_TypeOfFile")
        FSB_Forecolor = xml_config_read("FSB_Forecolor")
        FSB_Backcolor = xml_config_read("FSB_Backcolor")
        FSB_FontSize = xml_config_read("FSB_FontSize")
        FSB_Height = xml_config_read("FSB_Height")
        FSB_Text = xml_config_read("FSB_Text")
        FSB_NamingOfFile = xml_config_read("FSB_NamingOfFile")
        FSB_TypeOfFile = xml_config_read("FSB_TypeOfFile")
        ' Val reads the leading number of the text and gives 0 for an empty or non-numeric value,
        ' so a missing key loads as 0; "1" loads as 1.
        FSB_resolution = CInt(Val(xml_config_read("FSB_resolution")))
    End Sub

    ''' <summary>
    ''' Each member is written under the same key that xml_load reads, so a member added to one of
    ''' these methods must be added to the other with the same name.
    ''' </summary>
    Public Sub save()
        xml_config_save("MSSortKey", MSSortKey)
        xml_config_save("MacSortKey", MacSortKey)
        xml_config_save("MSLangFilter", MSLangFilter)
        xml_config_save("MacLangFilter", MacLangFilter)
        xml_config_save("FSA_Forecolor", FSA_Forecolor)
        xml_config_save("FSA_Backcolor", FSA_Backcolor)
        xml_config_save("FSA_FontSize", FSA_FontSize)
        xml_config_save("FSA_Text", FSA_Text)
        xml_config_save("FSA_StringType", FSA_StringType)
        xml_config_save("FSA_NamingOfFile", FSA_NamingOfFile)
        xml_config_save("FSA_TypeOfFile", FSA_TypeOfFile)
        xml_config_save("FSB_Forecolor", FSB_Forecolor)
        xml_config_save("FSB_Backcolor", FSB_Backcolor)
        xml_config_save("FSB_FontSize", FSB_FontSize)
        xml_config_save("FSB_Height", FSB_Height)
        xml_config_save("FSB_Text", FSB_Text)
        xml_config_save("FSB_NamingOfFile", FSB_NamingOfFile)
        xml_config_save("FSB_TypeOfFile", FSB_TypeOfFile)
        ' ToString writes the decimal text that Val reads back at the next load, 1 to "1" to 1.
        xml_config_save("FSB_resolution", FSB_resolution.ToString)
    End Sub
End Class
