' Fills a Word template held in memory, then saves it or previews it as HTML. OpenTemplate copies
' the template file from the application's directory into a MemoryStream and opens that stream as
' an editable package. GenerateMainDocument, GenerateHeaderDocument and GenerateFooterDocument
' then swap placeholder text, or whole body elements for built tables, in the parts of that
' package. SaveAs writes the stream to disk, and PreviewDocumentAsHtml renders the body through a
' stylesheet read from embedded resources. Every public member except HasWordDocument needs a
' prior OpenTemplate, and CloseTemplate releases the package and its stream.
Imports System.IO
Imports System.Xml
Imports System.Xml.Xsl
Imports System.Xml.XPath
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports Quadaren.FIT.Fitclient.Business
Imports Quadaren.FIT.Fitclient.Business.DataHolders

Public Class IoWord
    Implements IWordDao

    ''' <summary>
    ''' The resolver passed to Load in PreviewDocumentAsHtml maps this name, by its file-name part,
    ''' to a manifest resource, so the stylesheet is read from the assembly rather than from disk.
    ''' </summary>
    Private Const TRANSFORMATIONFILE As String = "DocX2Html.xslt"
    Private Const WORD_TEMPLATE As String = "Project_Charter_Template.docx"

    ''' <summary>
    ''' Holds the whole package from OpenTemplate until CloseTemplate; SaveAs copies it byte for
    ''' byte.
    ''' </summary>
    Private m_MemoryStream As MemoryStream
    ''' <summary>
    ''' Opened on m_MemoryStream and used by every generate, preview and save call; Nothing before
    ''' OpenTemplate and after CloseTemplate.
    ''' </summary>
    Private m_WordDocument As WordprocessingDocument

    Public Sub OpenTemplate() Implements IWordDao.OpenTemplate
        Dim templateName As String = WORD_TEMPLATE
        Try
            ' The template must sit in the directory the application runs from.
            templateName = String.Format("{0}\{1}", My.Application.Info.DirectoryPath, WORD_TEMPLATE)
            ' Working on a copy of the bytes leaves the template on disk unchanged, so each
            ' OpenTemplate starts from the same unfilled template.
            Dim templateByteArray() As Byte = File.ReadAllBytes(templateName)
            InMemoryStream = New MemoryStream()
            InMemoryStream.Write(templateByteArray, 0, templateByteArray.Length)
            ' The package stays open on InMemoryStream until CloseTemplate. Edits reach that
            ' stream when a part or the package is saved, and SaveAs copies that stream.
            WordDocument = WordprocessingDocument.Open(InMemoryStream, True)
        Catch ex As Exception
            Throw New WordExecption(String.Format("Unable to open file {0}.", templateName), ex)
        End Try
    End Sub

    Public Sub SaveAs(ByVal filename As String) Implements IWordDao.SaveAs
        Try
            ' Saving the package writes every part and the package's own index into
            ' InMemoryStream, so the copy below is a whole document.
            WordDocument.Save()
            ' FileMode.Create replaces an existing file of that name rather than appending to it.
            Using fs As New FileStream(filename, FileMode.Create)
                ' WriteTo copies the stream's whole buffer whatever its Position, so no rewind is
                ' needed first.
                InMemoryStream.WriteTo(fs)
                fs.Flush()
            End Using
        Catch ex As Exception
            Throw New WordExecption(String.Format("Unable to save file {0}.", filename), ex)
        End Try
    End Sub

    Public Sub CloseTemplate() Implements IWordDao.CloseTemplate
        Try
            ' The package is released before the stream it was opened on, while that stream is
            ' still usable.
            WordDocument.Dispose()
            ' Clearing the reference is what makes HasWordDocument report False afterwards.
            WordDocument = Nothing
            InMemoryStream.Close()
            InMemoryStream.Dispose()
        Catch ex As Exception
            Throw New WordExecption("Unable to close template file.", ex)
        End Try
    End Sub

    Public Function PreviewDocumentAsHtml() As String Implements IWordDao.PreviewDocumentAsHtml
        Dim resultHtml As String
        Try
            Dim wordDocXml As XmlDocument = New XmlDocument()
            ' With no resolver, loading the body markup follows no external references.
            wordDocXml.XmlResolver = Nothing
            ' Only the body's in-memory markup is transformed, so the preview shows edits from
            ' GenerateMainDocument even before any save, but no headers or footers.
            wordDocXml.LoadXml(WordDocument.MainDocumentPart.Document.OuterXml)
            Dim xslTransformation As XslCompiledTransform = New XslCompiledTransform()
            ' TrustedXslt lets the stylesheet use document() and embedded script, and the
            ' EmbeddedResource resolver supplies the stylesheet and anything it includes or
            ' imports. The stylesheet is compiled anew on each call.
            xslTransformation.Load(TRANSFORMATIONFILE, XsltSettings.TrustedXslt, New EmbeddedResource())
            Dim htmlStream As MemoryStream = New MemoryStream()
            Dim htmlWriter As XmlWriter = XmlWriter.Create(htmlStream)
            xslTransformation.Transform(wordDocXml, htmlWriter)
            ' The writer must be flushed before reading, and the stream rewound below, or
            ' ReadToEnd would return an empty or partial string.
            htmlWriter.Flush()
            Dim htmlStreamReader = New StreamReader(htmlStream)
            htmlStream.Seek(0, SeekOrigin.Begin)
            resultHtml = htmlStreamReader.ReadToEnd()
            htmlWriter.Close()
            htmlStreamReader.Close()
            htmlStream.Close()
            htmlStreamReader.Dispose()
            htmlWriter = Nothing
            htmlStream.Dispose()
            wordDocXml = Nothing
        Catch ex As Exception
            Throw New WordExecption("Unable to convert word document to html.", ex)
        End Try
        Return resultHtml
    End Function

    ''' <summary>
    ''' True from a successful OpenTemplate until CloseTemplate.
    ''' </summary>
    Public ReadOnly Property HasWordDocument() As Boolean Implements IWordDao.HasWordDocument
        Get
            Return WordDocument IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' Works on each top-level body element whose text contains find, swapping in the element's
    ''' markup: with find "[Name]" and replaceWith "Ann", &lt;w:t&gt;Hi [Name]&lt;/w:t&gt; becomes
    ''' &lt;w:t&gt;Hi Ann&lt;/w:t&gt;. A placeholder whose characters are split across several runs
    ''' passes the text check but is not found in the markup, so it stays as it was. replaceWith
    ''' enters the markup as is, so it is parsed as XML, not as plain text.
    ''' </summary>
    Private Sub FindAndReplacePlaceHolder(ByVal find As String, ByVal replaceWith As String)
        Dim mainDocumentPartElements As IEnumerator(Of OpenXmlElement) = FindMainDocumentPartElements(find).GetEnumerator()
        While mainDocumentPartElements.MoveNext()
            mainDocumentPartElements.Current.InnerXml = mainDocumentPartElements.Current.InnerXml.Replace(find, replaceWith)
        End While
    End Sub

    ''' <summary>
    ''' The whole top-level element holding the placeholder, usually its paragraph, is swapped for
    ''' the table, so any other text in that element goes with it.
    ''' </summary>
    Private Sub FindAndReplacePlaceHolder(ByVal find As String, ByVal replaceTable As Table)
        ' The matches come back as a separate list, so the body can be changed while looping over
        ' them.
        Dim mainDocumentPartElements As IEnumerator(Of OpenXmlElement) = FindMainDocumentPartElements(find).GetEnumerator()
        While mainDocumentPartElements.MoveNext()
            ' Each placeholder gets a copy, as an element can have only one parent.
            WordDocument.MainDocumentPart.Document.FirstChild.ReplaceChild(replaceTable.CloneNode(True), mainDocumentPartElements.Current)
        End While
    End Sub

    ''' <summary>
    ''' Only direct children of the body are checked, but InnerText covers all their descendants, so
    ''' a placeholder inside a table cell matches the enclosing table. An empty find matches every
    ''' child, and the text overload then throws, since String.Replace rejects an empty search
    ''' string.
    ''' </summary>
    Private Function FindMainDocumentPartElements(ByVal find As String) As IList(Of OpenXmlElement)
        Dim openXmlElementList As IList(Of OpenXmlElement) = New List(Of OpenXmlElement)
        Dim currentOpenXmlElement As IEnumerator(Of OpenXmlElement) = _
            WordDocument.MainDocumentPart.Document.FirstChild.ChildElements.GetEnumerator()
        While currentOpenXmlElement.MoveNext()
            If currentOpenXmlElement.Current.InnerText.Contains(find) Then
                openXmlElementList.Add(currentOpenXmlElement.Current)
            End If
        End While
        Return openXmlElementList
    End Function

    Private Function CreateTable(ByVal tableData As WordTableData) As Table
        ' Border sizes are in eighths of a point, so 6 gives 0.75 pt single lines on every outer
        ' and inner edge.
        Dim borderStyleValue As EnumValue(Of BorderValues) = BorderValues.Single
        Dim borderSizeValue As UInt32Value = 6
        Dim tableTopBorder As New TopBorder()
        tableTopBorder.Val = borderStyleValue
        tableTopBorder.Size = borderSizeValue
        Dim tableBottomBorder As New BottomBorder()
        tableBottomBorder.Val = borderStyleValue
        tableBottomBorder.Size = borderSizeValue
        Dim tableLeftBorder As New LeftBorder()
        tableLeftBorder.Val = borderStyleValue
        tableLeftBorder.Size = borderSizeValue
        Dim tableRightBorder As New RightBorder()
        tableRightBorder.Val = borderStyleValue
        tableRightBorder.Size = borderSizeValue
        Dim tableInsideHorizontalBorder As New InsideHorizontalBorder()
        tableInsideHorizontalBorder.Val = borderStyleValue
        tableInsideHorizontalBorder.Size = borderSizeValue
        Dim tableInsideVerticalBorder As New InsideVerticalBorder()
        tableInsideVerticalBorder.Val = borderStyleValue
        tableInsideVerticalBorder.Size = borderSizeValue

        ' In the order the schema gives: top, left, bottom, right, then the inside borders.
        Dim borders As New TableBorders(tableTopBorder, tableLeftBorder, tableBottomBorder, tableRightBorder, _
                                                tableInsideHorizontalBorder, tableInsideVerticalBorder)

        Dim tblProperties As New TableProperties(borders)
        Dim tbl As New Table()

        ' Properties, then grid, then rows is the order the schema requires for a table; the grid
        ' gets no column entries.
        tbl.Append(tblProperties)
        tbl.Append(New TableGrid())


        ' Reused as the cell buffer for each row and cleared after every AddRow, so cells already
        ' placed in a row are not added to the next one.
        Dim tableRowElements As IList(Of OpenXmlElement) = New List(Of OpenXmlElement)()
        ' One bold, gray-shaded header cell per entry in TableHeaders, all in the first row.
        Dim currentTableHeader As IEnumerator(Of String) = tableData.TableHeaders.GetEnumerator()
        While currentTableHeader.MoveNext()
            Dim headerCell As TableCell = New TableCell()
            Dim paragraph1 As Paragraph = New Paragraph()
            Dim run1 As Run = New Run()
            Dim run1Properties1 As RunProperties = New RunProperties()
            Dim tcPr As TableCellProperties = New TableCellProperties()
            Dim headerText As Text = New Text()
            Dim bold1 As Bold = New Bold()

            headerText.Text = currentTableHeader.Current
            Dim shading1 As Shading = New Shading
            ' A plain fill: the pattern is required, and the fill is hex without a leading #.
            shading1.Val = ShadingPatternValues.Clear
            shading1.Color = "auto"
            shading1.Fill = "909090"

            tcPr.Append(shading1)
            run1Properties1.Append(bold1)
            run1.Append(run1Properties1)
            run1.Append(headerText)
            paragraph1.Append(run1)
            ' The cell's properties come before its paragraph, as the schema orders them.
            headerCell.Append(tcPr)
            headerCell.Append(paragraph1)
            tableRowElements.Add(headerCell)

        End While
        ' The header row is added even when TableHeaders is empty, giving a row with no cells.
        AddRow(tbl, tableRowElements)
        tableRowElements.Clear()

        ' TableData is a flat list read in row order, and every TableHeaders.Count values close a
        ' row. With 3 headers and 7 values, rows get values 1–3 and 4–6, and the 7th never reaches
        ' the table. With no headers, i is at least 1 after the increment and never equals 0, so
        ' no data rows are added.
        Dim currentTableData As IEnumerator(Of String) = tableData.TableData.GetEnumerator()
        Dim i As Integer = 0
        While currentTableData.MoveNext()
            i = i + 1
            ' Data cells carry no formatting of their own beyond the table borders.
            Dim tc As TableCell = New TableCell(New Paragraph(New Run(New Text(currentTableData.Current))))
            tableRowElements.Add(tc)
            If i = tableData.TableHeaders.Count Then
                i = 0
                AddRow(tbl, tableRowElements)
                tableRowElements.Clear()
            End If
        End While
        Return tbl
    End Function

    Private Sub AddRow(ByVal targetTable As Table, ByVal rowElements As IList(Of OpenXmlElement))
        Dim newRow As TableRow = New TableRow(rowElements)
        Dim rowSize As TableRowHeight = New TableRowHeight()
        ' Heights are in twentieths of a point, so 284 is 14.2 pt, and Exact keeps the row at that
        ' height even when its text needs more.
        rowSize.Val = 284
        rowSize.HeightType = HeightRuleValues.Exact
        Dim rowProperties As TableRowProperties = New TableRowProperties()
        rowProperties.Append(rowSize)
        newRow.TableRowProperties = rowProperties
        targetTable.Append(newRow)
    End Sub

    Private Property InMemoryStream() As MemoryStream
        Get
            Return m_MemoryStream
        End Get
        Set(ByVal value As MemoryStream)
            m_MemoryStream = value
        End Set
    End Property

    Private Property WordDocument() As WordprocessingDocument
        Get
            Return m_WordDocument
        End Get
        Set(ByVal value As WordprocessingDocument)
            m_WordDocument = value
        End Set
    End Property

    Public Sub GenerateMainDocument(ByVal wordData As IList(Of AbstractWordData)) _
        Implements IWordDao.GenerateMainDocument
        Try

            ' Items are applied in list order, each to the result of the ones before it, so a
            ' replacement text holding a later item's placeholder gets replaced too. Items of any
            ' other DataType are skipped.
            Dim currentWordData As IEnumerator(Of AbstractWordData) = wordData.GetEnumerator()
            While currentWordData.MoveNext()
                Select Case currentWordData.Current.DataType
                    Case AbstractWordData.WordDataType.WordText
                        ' replace by words in rowData
                        FindAndReplacePlaceHolder(currentWordData.Current.SearchValue, _
                                                  DirectCast(currentWordData.Current, WordTextData).ReplaceWith)
                    Case AbstractWordData.WordDataType.WordTable
                        ' find placeholder and replace with table 
                        Dim tableData As WordTableData = DirectCast(currentWordData.Current, WordTableData)
                        Dim newTable As Table = CreateTable(tableData)
                        FindAndReplacePlaceHolder(currentWordData.Current.SearchValue, newTable)
                End Select
            End While

            ' Writes the body's changed markup into its part in the package stream; headers and
            ' footers are saved in their own methods.
            WordDocument.MainDocumentPart.Document.Save()
        Catch ex As Exception
            Throw New WordExecption("Unable to genererate main document.", ex)
        End Try
    End Sub

    Public Sub GenerateFooterDocument(ByVal wordData As IList(Of AbstractWordData)) _
            Implements IWordDao.GenerateFooterDocument
        Try
            ' Every footer part gets every text item, and table items are ignored. The replace
            ' runs on the whole footer's markup, with the same limits as
            ' FindAndReplacePlaceHolder: split placeholders stay, and the replacement is read as
            ' XML.
            Dim currentFooterPart As IEnumerator(Of FooterPart) = WordDocument.MainDocumentPart.FooterParts.GetEnumerator()
            Dim searchText As String
            Dim repacewith As String
            While currentFooterPart.MoveNext()
                Dim currentWordData As IEnumerator(Of AbstractWordData) = wordData.GetEnumerator()
                While currentWordData.MoveNext()
                    Select Case currentWordData.Current.DataType
                        Case AbstractWordData.WordDataType.WordText
                            searchText = currentWordData.Current.SearchValue
                            repacewith = DirectCast(currentWordData.Current, WordTextData).ReplaceWith
                            currentFooterPart.Current.Footer.InnerXml = _
                                currentFooterPart.Current.Footer.InnerXml.Replace(searchText, repacewith)
                            ' Each change is written back to the footer part right away.
                            currentFooterPart.Current.Footer.Save()
                    End Select
                End While
            End While
        Catch ex As Exception
            Throw New WordExecption("Unable to genererate footer.", ex)
        End Try
    End Sub

    Public Sub GenerateHeaderDocument(ByVal wordData As IList(Of AbstractWordData)) _
            Implements IWordDao.GenerateHeaderDocument
        Try
            ' Applies the same steps as GenerateFooterDocument to each header part.
            Dim currentHeaderPart As IEnumerator(Of HeaderPart) = WordDocument.MainDocumentPart.HeaderParts.GetEnumerator()
            Dim searchText As String
            Dim repacewith As String
            While currentHeaderPart.MoveNext()
                Dim currentWordData As IEnumerator(Of AbstractWordData) = wordData.GetEnumerator()
                While currentWordData.MoveNext()
                    Select Case currentWordData.Current.DataType
                        Case AbstractWordData.WordDataType.WordText
                            searchText = currentWordData.Current.SearchValue
                            repacewith = DirectCast(currentWordData.Current, WordTextData).ReplaceWith
                            currentHeaderPart.Current.Header.InnerXml = _
                                currentHeaderPart.Current.Header.InnerXml.Replace(searchText, repacewith)
                            currentHeaderPart.Current.Header.Save()
                    End Select
                End While
            End While
        Catch ex As Exception
            Throw New WordExecption("Unable to genererate header.", ex)
        End Try
    End Sub

End Class
