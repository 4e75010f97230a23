''' <summary>
''' The [%...%] tags Generate Pages replaces, for the index (site map) template and the article
''' template, and what each becomes. The Template Editor and Templeate Tags forms both read them.
''' Each tag here must match a case in Description exactly, or it shows no description.
''' </summary>
Public Module TemplateTags
    Public ReadOnly SitemapTags() As String = {"[%META_TITLE%]", "[%META_DESCRIPTION%]", "[%META_KEYWORDS%]", _
        "[%ARTICLES_INDEX%]", "[%GOOGLE_ADUNIT1%]", "[%GOOGLE_ADUNIT2%]", "[%GOOGLE_ADUNIT3%]", _
        "[%GOOGLE_SEARCH%]", "[%PROJECT_NAME%]"}

    ' The last five let an article template place the separate parts that [%ARTICLE_TEXT%] emits
    ' together.
    Public ReadOnly ArticleTags() As String = {"[%META_TITLE%]", "[%META_DESCRIPTION%]", "[%META_KEYWORDS%]", _
        "[%ARTICLE_TEXT%]", "[%RELATED_LINKS%]", "[%GOOGLE_ADUNIT1%]", "[%GOOGLE_ADUNIT2%]", _
        "[%GOOGLE_ADUNIT3%]", "[%GOOGLE_SEARCH%]", "[%PROJECT_NAME%]", _
        "[%CUSTOM_TITLE%]", "[%CUSTOM_TEXT%]", "[%ARTICLE_TITLE%]", "[%ARTICLE_AUTHOR%]", "[%ARTICLE_BODY%]"}

    ''' <summary>
    ''' Returns Nothing for a string that is not a tag.
    ''' </summary>
    Public Function Description(ByVal tag As String) As String
        Select Case tag
            Case "[%META_TITLE%]"
                Return "In generated pages this tag will be replaced with page title"
            Case "[%META_DESCRIPTION%]"
                Return "In generated pages this tag will be replaced with page description"
            Case "[%META_KEYWORDS%]"
                Return "In generated pages this tag will be replaced with page/article keywords"
            Case "[%ARTICLES_INDEX%]"
                Return "In generated pages this tag will be replaced with list of articles"
            Case "[%ARTICLE_TEXT%]"
                Return "In generated pages this tag will be replaced with article text together with article title,author name, custom title and custom text"
            Case "[%RELATED_LINKS%]"
                Return "In generated pages this tag will be replaced with links to other articles in same project"
            Case "[%GOOGLE_ADUNIT1%]", "[%GOOGLE_ADUNIT2%]", "[%GOOGLE_ADUNIT3%]"
                Return "In generated pages this tag will be replaced with code of Google AdSense for content"
            Case "[%GOOGLE_SEARCH%]"
                Return "In generated pages this tag will be replaced with code of Google AdSense for search"
            Case "[%PROJECT_NAME%]"
                Return "In generated pages this tag will be replaced with project name"
            Case "[%CUSTOM_TITLE%]"
                Return "In generated pages this tag will be replaced with custom title if it is used"
            Case "[%CUSTOM_TEXT%]"
                Return "In generated pages this tag will be replaced with custom text if it is used"
            Case "[%ARTICLE_TITLE%]"
                Return "In generated pages this tag will be replaced with article title"
            Case "[%ARTICLE_AUTHOR%]"
                Return "In generated pages this tag will be replaced with name of article author"
            Case "[%ARTICLE_BODY%]"
                Return "In generated pages this tag will be replaced with article text"
        End Select
        Return Nothing
    End Function
End Module
