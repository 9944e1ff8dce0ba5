' Compares one product across sites. btnstart_Click validates the URL, extracts an identifier with
' GetProductId, builds one link column per checked site plus three or six rows, and starts GetData
' on a background thread. GetData downloads each site's page, cuts values out of the HTML between
' StringTable markers, and writes them into the grid through Invoke before RemoveEmptyOnes hides
' blank rows and columns. That run's identifiers and layout flag later feed
' DataGridView1_CellContentClick, which builds the URL a clicked cell opens. cmdconvert_Click
' converts prices with GetRate, settings persist in a text file, and tmrupdate_Tick checks once
' for a newer version.
Imports System.Threading
Imports System.Net
Imports System.IO
Imports System.Globalization

''' <summary>
''' GetData only reads siteNames, productId and sixRowLayout, which btnstart_Click sets before
''' starting it. The two section identifiers are cleared by btnstart_Click and written by the
''' worker. Grid cells and the status label are touched from the worker only through Invoke.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' The signature mirrors GetAndAddRows so that method can pass itself to Invoke, so a change to
    ''' one parameter list means changing both.
    ''' </summary>
    Public Delegate Sub AddDataGridViewRowDelegate(ByVal value As String, ByVal columnName As String, ByVal rowIndex As Integer)
    ''' <summary>
    ''' Has no parameters, to match RemoveEmptyOnes, which Invoke receives with an empty argument
    ''' array.
    ''' </summary>
    Public Delegate Sub RemoveBlankGrid()
    ''' <summary>
    ''' Worker running GetData, replaced on each start. Timer1_Tick polls its IsAlive. Timer1 is
    ''' started only after tr.Start, so the handler never sees an unassigned thread.
    ''' </summary>
    Dim tr As Thread
    ''' <summary>
    ''' Holds the column names of the checked sites, in the order btnstart_Click adds the columns,
    ''' and is cleared and refilled on each start. The same string serves as a grid column Name, as
    ''' the host part of a GetData request and as a Select Case key.
    ''' </summary>
    Dim siteNames As New ArrayList
    ''' <summary>
    ''' True when productId lacks the StringTable.GetText(277987204) token. True picks six rows, the
    ''' per-site section parsers in GetData and the six-row URL set in
    ''' DataGridView1_CellContentClick. False keeps three rows and the GetLink overloads.
    ''' </summary>
    Dim sixRowLayout As Boolean
    ''' <summary>
    ''' Identifier parsed from the entered URL by GetProductId. It is inserted into every GetData
    ''' request and several click URLs, and it is the fallback for both section identifiers.
    ''' </summary>
    Dim productId As String
    ''' <summary>
    ''' False while Form1_Load restores the saved choices. During that time SaveSettings ignores the
    ''' CheckedChanged and SelectedIndexChanged events raised as each control is set, so the file is
    ''' not rewritten from a half-restored form.
    ''' </summary>
    Dim settingsApplied As Boolean
    ''' <summary>
    ''' Compared against the integer tmrupdate_Tick downloads. Only a strictly greater remote number
    ''' brings up the update prompt.
    ''' </summary>
    Dim currentversion As Integer = 5
    ''' <summary>
    ''' Holds the value from the first site that yields one; it is used in six-row click links and
    ''' falls back to productId.
    ''' </summary>
    Dim secondSectionProductId As String
    ''' <summary>
    ''' Filled by the same first-site-wins rule as secondSectionProductId, but from the first
    ''' section marker of each page. It is used by six-row rows 1 and 2.
    ''' </summary>
    Dim firstSectionProductId As String
    ''' <summary>
    ''' These suffixes go after StringTable.GetText(277985486) in click URLs and after
    ''' StringTable.GetText(277986048) in search URLs. They are picked by column name or by cbamazon
    ''' text, and a site with no matching case gets no suffix.
    ''' </summary>
    Dim amazon_uk_unit_link As String = StringTable.GetText(277984325)
    Dim amazon_usa_unit_link As String = StringTable.GetText(277984345)
    Dim amazon_de_unit_link As String = StringTable.GetText(277984365)
    Dim amazon_it_unit_link As String = StringTable.GetText(277984383)
    Dim amazon_fr_unit_link As String = String.Empty
    Dim amazon_es_unit_link As String = StringTable.GetText(277984275)
    Dim amazon_ca_unit_link As String = StringTable.GetText(277984295)
    ''' <summary>
    ''' Runs on the worker thread and calls itself again through Invoke, so the cell write happens
    ''' on the UI thread. The cell is found by column name and row index, as the DataGridView
    ''' (columnName, rowIndex) indexer expects.
    ''' </summary>
    Private Sub GetAndAddRows(value As String, columnName As String, ByVal rowIndex As Integer)
        ' InvokeRequired is true on the worker. Invoke blocks until the UI thread has run the
        ' re-entered call, so cells are written in the order GetData requests them, before the
        ' next page is fetched.
        If DataGridView1.InvokeRequired Then
            Dim d As New AddDataGridViewRowDelegate(AddressOf GetAndAddRows)
            Me.Invoke(d, New Object() {value, columnName, rowIndex})
        Else
            ' The column name must be one of the Names btnstart_Click gave the columns, and
            ' rowIndex must be below the row count it created (3 or 6). Otherwise the indexer
            ' throws. Control.Invoke rethrows that exception on the worker, where GetData's
            ' per-site Try catches it.
            DataGridView1(columnName, rowIndex).Value = value
        End If
    End Sub
    ''' <summary>
    ''' Worker-thread body started by btnstart_Click. It fetches one page per site in siteNames, in
    ''' the order btnstart_Click added them, fills that site's column, and hides empty rows and
    ''' columns at the end. The order matters because the first site that yields
    ''' secondSectionProductId or firstSectionProductId keeps it.
    ''' </summary>
    Private Sub GetData()
        ' With no site checked the loop does not run and both section identifiers fall back to
        ' productId. RemoveEmptyOnes then hides every row, since a grid without columns has no
        ' filled cell.
        For xc As Integer = 0 To siteNames.Count - 1
            Dim html As String
            Dim myStream As Stream
            Dim myStreamReader As StreamReader
            Dim myHTTPWebRequest As HttpWebRequest
            Dim myHTTPWebResponse As HttpWebResponse
            Try
                ' The request URL is the fixed prefix, then the column name with "_" turned into
                ' "." as the host part, then productId between the same marker and terminator that
                ' GetProductId(text) parsed it from. Any failure for one site is swallowed by the
                ' outer Try, and the loop moves on to the next site.
                myHTTPWebRequest = DirectCast(WebRequest.Create(StringTable.GetText(277983716) & siteNames.Item(xc).ToString.Replace("_"c, "."c) & StringTable.GetText(277983743) & productId & StringTable.GetText(277983624)), HttpWebRequest)
                ' Redirects are followed, so the HTML that is read belongs to the final page.
                myHTTPWebRequest.AllowAutoRedirect = True
                ' GetResponse throws a WebException for error status codes and network failures.
                ' The outer Catch then skips the site, leaving its column empty.
                myHTTPWebResponse = DirectCast(myHTTPWebRequest.GetResponse(), HttpWebResponse)
                myStream = myHTTPWebResponse.GetResponseStream
                myStreamReader = New StreamReader(myStream)
                ' The whole page is read into one string because every parser below searches it
                ' from the start with IndexOf.
                html = myStreamReader.ReadToEnd()
                myStreamReader.Close()
                myStream.Close()
                ' In the three-row layout, row 0 comes from the single-argument GetLink and rows 1
                ' and 2 from the two-argument overload with two different StringTable tokens.
                ' Neither overload catches exceptions, so a parse failure in one row abandons the
                ' rest of this site's rows.
                If sixRowLayout = False Then
                    GetAndAddRows(GetLink(html), siteNames.Item(xc).ToString, 0)
                    GetAndAddRows(GetLink(html, StringTable.GetText(277983632)), siteNames.Item(xc).ToString, 1)
                    GetAndAddRows(GetLink(html, StringTable.GetText(277983642)), siteNames.Item(xc).ToString, 2)
                Else
                    ' In the six-row layout, each site Name picks its own pair of section markers:
                    ' the first feeds rows 0–2 and the second rows 3–5. The columns added for
                    ' chkchina and chkjapan match no case, so they get no values here and
                    ' RemoveEmptyOnes hides them.
                    Select Case siteNames.Item(xc).ToString
                        Case StringTable.GetText(277983655)
                            ' This site is read with FindLink and GetPrice instead of
                            ' FindFirstLink and GetLink. Both catch their own errors and return an
                            ' empty string, so each row succeeds or stays empty on its own. This
                            ' case sets neither section identifier.
                            GetAndAddRows(FindLink(html, StringTable.GetText(277983665)), siteNames.Item(xc).ToString, 0)
                            GetAndAddRows(GetPrice(html, StringTable.GetText(277983665), StringTable.GetText(277983632)), siteNames.Item(xc).ToString, 1)
                            GetAndAddRows(GetPrice(html, StringTable.GetText(277983665), StringTable.GetText(277983642)), siteNames.Item(xc).ToString, 2)
                            GetAndAddRows(FindLink(html, StringTable.GetText(277983809)), siteNames.Item(xc).ToString, 3)
                            GetAndAddRows(GetPrice(html, StringTable.GetText(277983809), StringTable.GetText(277983632)), siteNames.Item(xc).ToString, 4)
                            GetAndAddRows(GetPrice(html, StringTable.GetText(277983809), StringTable.GetText(277983642)), siteNames.Item(xc).ToString, 5)
                        Case StringTable.GetText(277983825), StringTable.GetText(277983837)
                            ' One Try covers all six writes. The first call that throws leaves the
                            ' later rows of this site unwritten, while the identifier lookups
                            ' below still run.
                            Try
                                ' Rows 0 and 3 take a link from FindFirstLink. Rows 1–2 and 4–5
                                ' take values from the three-argument GetLink, using the same two
                                ' tokens as the three-row layout, with each pair scoped to its
                                ' section.
                                GetAndAddRows(FindFirstLink(html, StringTable.GetText(277983844)), siteNames.Item(xc).ToString, 0)
                                GetAndAddRows(GetLink(html, StringTable.GetText(277983844), StringTable.GetText(277983632)), siteNames.Item(xc).ToString, 1)
                                GetAndAddRows(GetLink(html, StringTable.GetText(277983844), StringTable.GetText(277983642)), siteNames.Item(xc).ToString, 2)
                                GetAndAddRows(FindFirstLink(html, StringTable.GetText(277983860)), siteNames.Item(xc).ToString, 3)
                                GetAndAddRows(GetLink(html, StringTable.GetText(277983860), StringTable.GetText(277983632)), siteNames.Item(xc).ToString, 4)
                                GetAndAddRows(GetLink(html, StringTable.GetText(277983860), StringTable.GetText(277983642)), siteNames.Item(xc).ToString, 5)
                            Catch ex As Exception

                            End Try
                            ' Filled only while still empty, so the first site in siteNames order
                            ' that yields a value keeps it. btnstart_Click clears both before each
                            ' run. Each lookup has its own Try, so a miss here cannot undo grid
                            ' values already written.
                            If secondSectionProductId = String.Empty Then
                                ' The status label belongs to the UI thread, so the worker sets it
                                ' through Invoke. In this case it changes only while
                                ' secondSectionProductId is still empty.
                                Me.Invoke(New MethodInvoker(Sub() ToolStripLabel1.Text = StringTable.GetText(277983748)))
                                Try
                                    ' FindFirstImage has no Try of its own. A throw here leaves
                                    ' the identifier empty, so a later site in siteNames can still
                                    ' supply it.
                                    secondSectionProductId = FindFirstImage(html, StringTable.GetText(277983860))
                                Catch ex As Exception

                                End Try
                            End If
                            If firstSectionProductId = String.Empty Then
                                Try
                                    firstSectionProductId = FindFirstImage(html, StringTable.GetText(277983844))
                                Catch ex As Exception

                                End Try
                            End If
                        ' Follows the same six-row pattern as the case above, with this site's own
                        ' marker pair. Here the first-section identifier is tried before the
                        ' second, which changes nothing because each field is checked on its own.
                        Case StringTable.GetText(277983765)
                            Try
                                GetAndAddRows(FindFirstLink(html, StringTable.GetText(277983772)), siteNames.Item(xc).ToString, 0)
                                GetAndAddRows(GetLink(html, StringTable.GetText(277983772), StringTable.GetText(277983632)), siteNames.Item(xc).ToString, 1)
                                GetAndAddRows(GetLink(html, StringTable.GetText(277983772), StringTable.GetText(277983642)), siteNames.Item(xc).ToString, 2)
                                GetAndAddRows(FindFirstLink(html, StringTable.GetText(277983790)), siteNames.Item(xc).ToString, 3)
                                GetAndAddRows(GetLink(html, StringTable.GetText(277983790), StringTable.GetText(277983632)), siteNames.Item(xc).ToString, 4)
                                GetAndAddRows(GetLink(html, StringTable.GetText(277983790), StringTable.GetText(277983642)), siteNames.Item(xc).ToString, 5)
                            Catch ex As Exception

                            End Try
                            If firstSectionProductId = String.Empty Then
                                Try
                                    firstSectionProductId = FindFirstImage(html, StringTable.GetText(277983772))
                                Catch ex As Exception

                                End Try
                            End If
                            If secondSectionProductId = String.Empty Then
                                Try
                                    secondSectionProductId = FindFirstImage(html, StringTable.GetText(277983790))
                                Catch ex As Exception

                                End Try
                            End If
                        ' Follows the same pattern, with StringTable entries 277983953 and
                        ' 277983964 as this site's two section markers.
                        Case StringTable.GetText(277983942)
                            Try
                                GetAndAddRows(FindFirstLink(html, StringTable.GetText(277983953)), siteNames.Item(xc).ToString, 0)
                                GetAndAddRows(GetLink(html, StringTable.GetText(277983953), StringTable.GetText(277983632)), siteNames.Item(xc).ToString, 1)
                                GetAndAddRows(GetLink(html, StringTable.GetText(277983953), StringTable.GetText(277983642)), siteNames.Item(xc).ToString, 2)
                                GetAndAddRows(FindFirstLink(html, StringTable.GetText(277983964)), siteNames.Item(xc).ToString, 3)
                                GetAndAddRows(GetLink(html, StringTable.GetText(277983964), StringTable.GetText(277983632)), siteNames.Item(xc).ToString, 4)
                                GetAndAddRows(GetLink(html, StringTable.GetText(277983964), StringTable.GetText(277983642)), siteNames.Item(xc).ToString, 5)

                            Catch ex As Exception

                            End Try
                            If firstSectionProductId = String.Empty Then
                                Try
                                    firstSectionProductId = FindFirstImage(html, StringTable.GetText(277983953))
                                Catch ex As Exception

                                End Try
                            End If
                            If secondSectionProductId = String.Empty Then
                                Try
                                    secondSectionProductId = FindFirstImage(html, StringTable.GetText(277983964))
                                Catch ex As Exception

                                End Try
                            End If
                        ' Follows the same pattern. Its second-section marker,
                        ' StringTable.GetText(277983877), is used by no other case.
                        Case StringTable.GetText(277983976)
                            Try
                                GetAndAddRows(FindFirstLink(html, StringTable.GetText(277983987)), siteNames.Item(xc).ToString, 0)
                                GetAndAddRows(GetLink(html, StringTable.GetText(277983987), StringTable.GetText(277983632)), siteNames.Item(xc).ToString, 1)
                                GetAndAddRows(GetLink(html, StringTable.GetText(277983987), StringTable.GetText(277983642)), siteNames.Item(xc).ToString, 2)
                                GetAndAddRows(FindFirstLink(html, StringTable.GetText(277983877)), siteNames.Item(xc).ToString, 3)
                                GetAndAddRows(GetLink(html, StringTable.GetText(277983877), StringTable.GetText(277983632)), siteNames.Item(xc).ToString, 4)
                                GetAndAddRows(GetLink(html, StringTable.GetText(277983877), StringTable.GetText(277983642)), siteNames.Item(xc).ToString, 5)
                            Catch ex As Exception

                            End Try
                            If firstSectionProductId = String.Empty Then
                                Try
                                    firstSectionProductId = FindFirstImage(html, StringTable.GetText(277983987))
                                Catch ex As Exception

                                End Try
                            End If
                            If secondSectionProductId = String.Empty Then
                                Try
                                    secondSectionProductId = FindFirstImage(html, StringTable.GetText(277983877))
                                Catch ex As Exception

                                End Try
                            End If
                        ' Follows the same pattern, with StringTable entries 277983900 and
                        ' 277983929 as its section markers.
                        Case StringTable.GetText(277983893)
                            Try
                                GetAndAddRows(FindFirstLink(html, StringTable.GetText(277983900)), siteNames.Item(xc).ToString, 0)
                                GetAndAddRows(GetLink(html, StringTable.GetText(277983900), StringTable.GetText(277983632)), siteNames.Item(xc).ToString, 1)
                                GetAndAddRows(GetLink(html, StringTable.GetText(277983900), StringTable.GetText(277983642)), siteNames.Item(xc).ToString, 2)
                                GetAndAddRows(FindFirstLink(html, StringTable.GetText(277983929)), siteNames.Item(xc).ToString, 3)
                                GetAndAddRows(GetLink(html, StringTable.GetText(277983929), StringTable.GetText(277983632)), siteNames.Item(xc).ToString, 4)
                                GetAndAddRows(GetLink(html, StringTable.GetText(277983929), StringTable.GetText(277983642)), siteNames.Item(xc).ToString, 5)
                            Catch ex As Exception

                            End Try
                            If firstSectionProductId = String.Empty Then
                                Try
                                    firstSectionProductId = FindFirstImage(html, StringTable.GetText(277983900))
                                Catch ex As Exception

                                End Try
                            End If
                            If secondSectionProductId = String.Empty Then
                                Try
                                    secondSectionProductId = FindFirstImage(html, StringTable.GetText(277983929))
                                Catch ex As Exception

                                End Try
                            End If
                        ' Its second section reuses StringTable.GetText(277983790), the marker the
                        ' StringTable.GetText(277983765) case uses for its second section, so
                        ' changing that marker affects both columns.
                        Case StringTable.GetText(277984078)
                            Try
                                GetAndAddRows(FindFirstLink(html, StringTable.GetText(277984089)), siteNames.Item(xc).ToString, 0)
                                GetAndAddRows(GetLink(html, StringTable.GetText(277984089), StringTable.GetText(277983632)), siteNames.Item(xc).ToString, 1)
                                GetAndAddRows(GetLink(html, StringTable.GetText(277984089), StringTable.GetText(277983642)), siteNames.Item(xc).ToString, 2)
                                GetAndAddRows(FindFirstLink(html, StringTable.GetText(277983790)), siteNames.Item(xc).ToString, 3)
                                GetAndAddRows(GetLink(html, StringTable.GetText(277983790), StringTable.GetText(277983632)), siteNames.Item(xc).ToString, 4)
                                GetAndAddRows(GetLink(html, StringTable.GetText(277983790), StringTable.GetText(277983642)), siteNames.Item(xc).ToString, 5)
                            Catch ex As Exception

                            End Try
                            If firstSectionProductId = String.Empty Then
                                Try
                                    firstSectionProductId = FindFirstImage(html, StringTable.GetText(277984089))
                                Catch ex As Exception

                                End Try
                            End If
                            If secondSectionProductId = String.Empty Then
                                Try
                                    secondSectionProductId = FindFirstImage(html, StringTable.GetText(277983790))
                                Catch ex As Exception

                                End Try
                            End If
                    End Select
                End If
            Catch ex As Exception

            End Try

        Next
        ' When no site produced a value, fall back to productId so the six-row links built in
        ' DataGridView1_CellContentClick still carry an identifier.
        If secondSectionProductId = String.Empty Then
            Try
                secondSectionProductId = productId
            Catch ex As Exception

            End Try
        End If
        If firstSectionProductId = String.Empty Then
            Try
                firstSectionProductId = productId
            Catch ex As Exception

            End Try
        End If
        ' Runs once after every site has been tried, so columns or rows that stayed empty for all
        ' sites are hidden together. It marshals itself onto the UI thread.
        RemoveEmptyOnes()
    End Sub
    ''' <summary>
    ''' Returns the value after the first of two markers, or after the fallback marker when the
    ''' first is absent, and an empty string when neither occurs. From the marker it drops text up
    ''' to and including the character where StringTable.GetText(277984037) matches, then keeps what
    ''' precedes StringTable.GetText(277984045).
    ''' </summary>
    Private Function GetLink(text As String) As String
        Dim w As Integer
        w = text.IndexOf(StringTable.GetText(277984104))
        If w = -1 Then
            w = text.IndexOf(StringTable.GetText(277984013))
        End If
        If w <> -1 Then
            ' Right with Len(text) - w keeps the text from the match onward. Example: a match at
            ' index 5 in a 20-character page keeps 15 characters, starting with the marker.
            text = Microsoft.VisualBasic.Right(text, Len(text) - w)
            w = text.IndexOf(StringTable.GetText(277984037))
            ' The extra -1 skips the matched character itself. With the delimiter at index 3 of a
            ' 15-character text, Right keeps 11 characters starting at index 4. If the delimiter
            ' is missing, w is -1 and the whole text is kept.
            text = Microsoft.VisualBasic.Right(text, Len(text) - w - 1)
            w = text.IndexOf(StringTable.GetText(277984045))
            ' If the terminator is missing, w is -1 and Left throws. This method has no Try, so
            ' the exception reaches GetData's per-site Catch.
            text = Microsoft.VisualBasic.Left(text, w)
        Else
            text = String.Empty
        End If

        Return text
    End Function
    ''' <summary>
    ''' Finds the value tied to one token by searching for StringTable.GetText(277984052) followed
    ''' by that token. It then jumps to StringTable.GetText(277984199), skips past the character at
    ''' StringTable.GetText(277984037), and stops before StringTable.GetText(277984211). No match on
    ''' the token gives an empty string.
    ''' </summary>
    Private Function GetLink(text As String, currency As String) As String
        Dim w As Integer
        w = text.IndexOf(StringTable.GetText(277984052) & currency)
        If w <> -1 Then
            text = Microsoft.VisualBasic.Right(text, Len(text) - w)
            w = text.IndexOf(StringTable.GetText(277984199))
            ' A missing delimiter gives w = -1, and Right with Len(text) + 1 returns the whole
            ' text, so the walk continues from the unchanged text.
            text = Microsoft.VisualBasic.Right(text, Len(text) - w)
            w = text.IndexOf(StringTable.GetText(277984037))
            text = Microsoft.VisualBasic.Right(text, Len(text) - w - 1)
            w = text.IndexOf(StringTable.GetText(277984211))
            text = Microsoft.VisualBasic.Left(text, w)
        Else
            text = String.Empty
        End If
        Return text

    End Function

    ''' <summary>
    ''' Pulls the product identifier out of the pasted URL. It is the inverse of the URL that
    ''' GetData builds: the identifier follows one marker and ends at a terminator.
    ''' The kept text starts 4 characters past the first marker's match, or 9 past the fallback
    ''' marker's match, so these offsets must track those marker strings. Without a terminator, the
    ''' rest of the URL is kept. btnstart_Click only calls this once the lowercased URL contains one
    ''' of the two markers, so the markers are looked up in the lowercased text here too.
    ''' </summary>
    Private Function GetProductId(text As String) As String
        Dim w As Integer
        ' The index found in the lowercased copy is applied to the original text, so the
        ' identifier keeps its case. This relies on lowercasing leaving the length unchanged.
        w = text.ToLower.IndexOf(StringTable.GetText(277983743))
        Dim data As String
        If w = -1 Then
            w = text.ToLower.IndexOf(StringTable.GetText(277984225))
            data = Microsoft.VisualBasic.Right(text, Len(text) - w - 9)
        Else
            data = Microsoft.VisualBasic.Right(text, Len(text) - w - 4)
        End If
        ' The terminator is searched case-sensitively, in text that has not been lowercased.
        w = data.IndexOf(StringTable.GetText(277983624))
        If w <> -1 Then
            data = Microsoft.VisualBasic.Left(data, w)
        End If
        Return data
    End Function

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        settingsApplied = False
        ' Settings live in a file in the application folder. When it is absent, the designer
        ' defaults stay and only the update timer starts.
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & StringTable.GetText(277984241)) Then

            Dim w As System.IO.TextReader = New StreamReader(My.Application.Info.DirectoryPath & StringTable.GetText(277984241))
            Dim mytext As String = w.ReadToEnd
            w.Close()
            ' Each box is checked when its token appears anywhere in the file, so line order does
            ' not matter. SaveSettings writes a different token for an unchecked box.
            If mytext.IndexOf(StringTable.GetText(277984133)) <> -1 Then
                chkaustria.Checked = True
            Else
                chkaustria.Checked = False
            End If
            If mytext.IndexOf(StringTable.GetText(277984157)) <> -1 Then
                chkcanada.Checked = True
            Else
                chkcanada.Checked = False
            End If
            If mytext.IndexOf(StringTable.GetText(277984178)) <> -1 Then
                chkchina.Checked = True
            Else
                chkchina.Checked = False
            End If
            If mytext.IndexOf(StringTable.GetText(277986376)) <> -1 Then
                chkfrance.Checked = True
            Else
                chkfrance.Checked = False
            End If
            If mytext.IndexOf(StringTable.GetText(277986401)) <> -1 Then
                chkgermany.Checked = True
            Else
                chkgermany.Checked = False
            End If
            If mytext.IndexOf(StringTable.GetText(277986425)) <> -1 Then
                chkitaly.Checked = True
            Else
                chkitaly.Checked = False
            End If
            If mytext.IndexOf(StringTable.GetText(277986319)) <> -1 Then
                chkjapan.Checked = True
            Else
                chkjapan.Checked = False
            End If
            If mytext.IndexOf(StringTable.GetText(277986341)) <> -1 Then
                chkspain.Checked = True
            Else
                chkspain.Checked = False
            End If
            If mytext.IndexOf(StringTable.GetText(277986363)) <> -1 Then
                chkuk.Checked = True
            Else
                chkuk.Checked = False
            End If
            If mytext.IndexOf(StringTable.GetText(277986508)) <> -1 Then
                chkusa.Checked = True
            Else
                chkusa.Checked = False
            End If
            ' Exactly one of the two radio buttons is set: rbdefault when its token is present,
            ' rbinternal otherwise. DataGridView1_CellContentClick reads rbdefault to choose
            ' between Process.Start and WebBrowser1.
            If mytext.IndexOf(StringTable.GetText(277986528)) <> -1 Then
                rbdefault.Checked = True
            Else
                rbinternal.Checked = True
            End If
            ' The currency is the text after its marker and before StringTable.GetText(277986453),
            ' the pair SaveSettings writes around cbcurrency.Text. The 18 skipped characters are
            ' counted from the start of the match, so they must stay in step with that marker
            ' string.
            Dim index As Integer = mytext.IndexOf(StringTable.GetText(277986554))
            Dim mydata = Microsoft.VisualBasic.Right(mytext, Len(mytext) - index - 18)
            index = mydata.IndexOf(StringTable.GetText(277986453))
            cbcurrency.Text = Microsoft.VisualBasic.Left(mydata, index)
            ' Repeats the extraction for cbamazon.Text, skipping 15 characters from the match of
            ' its own marker. That offset must stay in step with the marker SaveSettings writes.
            index = mytext.IndexOf(StringTable.GetText(277986460))
            mydata = Microsoft.VisualBasic.Right(mytext, Len(mytext) - index - 15)
            index = mydata.IndexOf(StringTable.GetText(277986482))
            cbamazon.Text = Microsoft.VisualBasic.Left(mydata, index)
        End If

        ' Set only after every control has been restored, so later user changes are saved.
        settingsApplied = True
        ' tmrupdate_Tick stops the timer on its first tick, so the version check runs once per
        ' launch.
        tmrupdate.Start()
    End Sub

    ''' <summary>
    ''' Downloads a conversion page for the two currency codes and returns the rate cut out of it.
    ''' It runs on the UI thread and has no Try, so network and parse errors go to cmdconvert_Click,
    ''' which shows the message in the status label.
    ''' </summary>
    Private Function GetRate(fromCurrency As String, toCurrency As String) As Double
        ToolStripLabel1.Text = StringTable.GetText(277986651) & fromCurrency & StringTable.GetText(277986672) & toCurrency
        Dim html As String
        Dim rate As Double
        Dim myHTTPWebResponse As HttpWebResponse
        Dim myStream As Stream
        Dim myStreamReader As StreamReader
        Dim w As Integer
        Dim url As String
        Dim myHTTPWebRequest As HttpWebRequest
        url = StringTable.GetText(277986685) & fromCurrency & StringTable.GetText(277986621) & toCurrency & StringTable.GetText(277986757)
        myHTTPWebRequest = DirectCast(WebRequest.Create(url), HttpWebRequest)
        myHTTPWebRequest.AllowAutoRedirect = True
        myHTTPWebResponse = DirectCast(myHTTPWebRequest.GetResponse(), HttpWebResponse)
        myStream = myHTTPWebResponse.GetResponseStream
        myStreamReader = New StreamReader(myStream)
        html = myStreamReader.ReadToEnd()
        myStreamReader.Close()
        myStream.Close()
        ' The number lies after StringTable.GetText(277986772), starts one character past the next
        ' StringTable.GetText(277986784), and ends before StringTable.GetText(277986792).
        w = html.IndexOf(StringTable.GetText(277986772))
        html = Microsoft.VisualBasic.Right(html, html.Length - w)
        w = html.IndexOf(StringTable.GetText(277986784))
        html = Microsoft.VisualBasic.Right(html, html.Length - w - 1)
        w = html.IndexOf(StringTable.GetText(277986792))
        html = Microsoft.VisualBasic.Left(html, w)
        rate = Convert.ToDouble(html)
        If rate.ToString <> html Then
            rate = Convert.ToDouble(html.Replace("."c, ","c))
        End If
        Return rate
    End Function

    Private Function ConvertValue(price As String, rate As Double, symbol As String) As String
        price = Trim(price)
        Dim value As Double
        Dim index As Integer
        index = price.IndexOfAny(New Char() {"1"c, "2"c, "3"c, "4"c, "5"c, "6"c, "7"c, "8"c, "9"c, "0"c})
        price = Microsoft.VisualBasic.Right(price, price.Length - index)
        value = Convert.ToDouble(price)
        If value.ToString <> price.Replace(StringTable.GetText(277986800), String.Empty) Then
            value = Convert.ToDouble(price.Replace("."c, ","c))
        End If
        value *= rate
        Return symbol & StringTable.GetText(277986810) & value.ToString
    End Function

    ''' <summary>
    ''' Reads a link text from one section of a page. The section starts at
    ''' StringTable.GetText(277986690) &amp; section &amp; StringTable.GetText(277986709) and ends
    ''' at the next StringTable.GetText(277986734). Inside it, the text starts at one of two
    ''' markers, skips past the character at StringTable.GetText(277984037), stops before
    ''' StringTable.GetText(277984045), and has three fixed tokens removed before trimming. A
    ''' failure, a missing section, or a result equal to StringTable.GetText(277986943) gives an
    ''' empty string.
    ''' </summary>
    Private Function FindLink(text As String, section As String) As String
        Try
            Dim w As Integer = text.IndexOf(StringTable.GetText(277986690) & section & StringTable.GetText(277986709))
            If w <> -1 Then
                text = Microsoft.VisualBasic.Right(text, text.Length - w)
                w = text.IndexOf(StringTable.GetText(277986734))
                ' Cutting at the section's end first stops the later searches from matching in
                ' another section of the page.
                text = Microsoft.VisualBasic.Left(text, w)
                w = text.IndexOf(StringTable.GetText(277986751))
                If w = -1 Then
                    ' If neither inner marker exists, w stays -1 and Right keeps the whole
                    ' section.
                    w = text.IndexOf(StringTable.GetText(277986899))
                End If
                text = Microsoft.VisualBasic.Right(text, text.Length - w)
                w = text.IndexOf(StringTable.GetText(277984037))
                text = Microsoft.VisualBasic.Right(text, text.Length - w - 1)
                w = text.IndexOf(StringTable.GetText(277984045))
                text = Microsoft.VisualBasic.Left(text, w)
                text = text.Replace(StringTable.GetText(277986916), String.Empty).Replace(StringTable.GetText(277986924), String.Empty)
                text = text.Replace(StringTable.GetText(277986932), String.Empty)
                text = Trim(text)
                If text = StringTable.GetText(277986943) Then
                    text = String.Empty
                End If
            Else
                text = String.Empty
            End If
        Catch ex As Exception
            text = String.Empty
        End Try
        Return text
    End Function

    ''' <summary>
    ''' Uses the same section bounds as FindLink. Inside them it finds
    ''' StringTable.GetText(277984052) followed by the given token, skips past the character at
    ''' StringTable.GetText(277984037), and keeps what precedes StringTable.GetText(277984045). A
    ''' missing section or token, or any exception, gives an empty string.
    ''' </summary>
    Private Function GetPrice(text As String, section As String, currency As String) As String
        Try
            Dim w As Integer = text.IndexOf(StringTable.GetText(277986690) & section & StringTable.GetText(277986709))
            If w <> -1 Then
                text = Microsoft.VisualBasic.Right(text, text.Length - w)
                w = text.IndexOf(StringTable.GetText(277986734))
                ' Because the text is first cut to this section, a token present only in the other
                ' section yields an empty string here instead of that section's value.
                text = Microsoft.VisualBasic.Left(text, w)
                w = text.IndexOf(StringTable.GetText(277984052) & currency)
                If w <> -1 Then
                    text = Microsoft.VisualBasic.Right(text, text.Length - w)
                    w = text.IndexOf(StringTable.GetText(277984037))
                    text = Microsoft.VisualBasic.Right(text, text.Length - w - 1)
                    w = text.IndexOf(StringTable.GetText(277984045))
                    text = Microsoft.VisualBasic.Left(text, w)
                Else
                    text = String.Empty
                End If
            Else
                text = String.Empty
            End If
        Catch ex As Exception
            text = String.Empty
        End Try
        Return text
    End Function

    ''' <summary>
    ''' Polls the worker started by btnstart_Click. Once GetData has returned, both buttons come
    ''' back and the timer stops, so it polls only during a run.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If Not tr.IsAlive Then
            btnstart.Enabled = True
            btncompare.Enabled = True
            Timer1.Stop()
        End If
    End Sub

    ''' <summary>
    ''' Hides each column whose cells are all empty, then each row whose cells are all empty. A cell
    ''' never written holds Nothing, which VB's string comparison treats as equal to String.Empty.
    ''' Nothing is made visible again here; btnstart_Click rebuilds columns and rows, so each run
    ''' starts fully visible.
    ''' </summary>
    Private Sub RemoveEmptyOnes()
        If DataGridView1.InvokeRequired Then
            Dim d As New RemoveBlankGrid(AddressOf RemoveEmptyOnes)
            Me.Invoke(d, New Object() {})
        Else
            For col As Integer = 0 To DataGridView1.Columns.Count - 1
                Dim found As Integer = 0
                For row As Integer = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1(col, row).Value <> String.Empty Then
                        found = 1
                        Exit For
                    End If
                Next
                If found = 0 Then
                    DataGridView1.Columns(col).Visible = False
                End If
            Next
            ' The row pass also checks columns the first pass hid. Those are all empty, so the
            ' outcome matches checking visible columns only.
            For row As Integer = 0 To DataGridView1.Rows.Count - 1
                Dim found As Integer = 0
                For col As Integer = 0 To DataGridView1.Columns.Count - 1
                    If DataGridView1(col, row).Value <> String.Empty Then
                        found = 1
                        Exit For
                    End If
                Next
                If found = 0 Then
                    DataGridView1.Rows(row).Visible = False
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns a link from one section. The section runs from StringTable.GetText(277986822) &amp;
    ''' section to the next StringTable.GetText(277986871). Inside it, the text starts at
    ''' StringTable.GetText(277987012), skips past the character at StringTable.GetText(277984037),
    ''' and stops before StringTable.GetText(277984045). The three-argument GetLink and
    ''' FindFirstImage use the same section bounds, so changing them affects all three.
    ''' </summary>
    Private Function FindFirstLink(text As String, section As String) As String
        Dim w As Integer = text.IndexOf(StringTable.GetText(277986822) & section)
        If w <> -1 Then
            Try
                text = Microsoft.VisualBasic.Right(text, text.Length - w)
                w = text.IndexOf(StringTable.GetText(277986871))
                ' If the section end is missing, w is -1 and Left throws, so the Catch returns an
                ' empty string.
                text = Microsoft.VisualBasic.Left(text, w)
                w = text.IndexOf(StringTable.GetText(277987012))
                text = Microsoft.VisualBasic.Right(text, text.Length - w)
                w = text.IndexOf(StringTable.GetText(277984037))
                text = Microsoft.VisualBasic.Right(text, text.Length - w - 1)
                w = text.IndexOf(StringTable.GetText(277984045))
                text = Microsoft.VisualBasic.Left(text, w)
            Catch ex As Exception
                text = String.Empty
            End Try
        Else
            text = String.Empty
        End If
        Return text
    End Function

    ''' <summary>
    ''' Works inside the same section as FindFirstLink. It finds StringTable.GetText(277984052)
    ''' followed by the token, moves 6 characters past the match of StringTable.GetText(277987058),
    ''' and keeps what precedes StringTable.GetText(277984045). A missing section or token, or any
    ''' exception, gives an empty string.
    ''' </summary>
    Private Function GetLink(text As String, section As String, currency As String) As String
        Dim w As Integer = text.IndexOf(StringTable.GetText(277986822) & section)
        Try
            If w <> -1 Then
                text = Microsoft.VisualBasic.Right(text, text.Length - w)
                w = text.IndexOf(StringTable.GetText(277986871))
                text = Microsoft.VisualBasic.Left(text, w)
                w = text.IndexOf(StringTable.GetText(277984052) & currency)
                If w <> -1 Then
                    text = Microsoft.VisualBasic.Right(text, text.Length - w)
                    w = text.IndexOf(StringTable.GetText(277987058))
                    ' The offset 6 is counted from the start of the match, so it must stay in step
                    ' with the StringTable.GetText(277987058) string. Example: a match at index 10
                    ' in a 40-character text keeps the last 24 characters, starting at index 16.
                    text = Microsoft.VisualBasic.Right(text, text.Length - w - 6)
                    w = text.IndexOf(StringTable.GetText(277984045))
                    text = Microsoft.VisualBasic.Left(text, w)
                Else
                    text = String.Empty
                End If
            Else
                text = String.Empty
            End If
        Catch ex As Exception
            text = String.Empty
        End Try
        Return text
    End Function

    ''' <summary>
    ''' Enter in the URL box runs the same path as the start button, including its caption and URL
    ''' checks.
    ''' </summary>
    Private Sub txtwebsite_KeyDown(sender As Object, e As KeyEventArgs) Handles txtwebsite.KeyDown
        If e.KeyCode = Keys.Return Then
            btnstart_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Converts one price cell, or a range when StringTable.GetText(277986945) appears in it. Each
    ''' number is multiplied by rate, rounded to 2 decimals, and prefixed with symbol and
    ''' StringTable.GetText(277986810). Each number is parsed from its first digit onward, so a
    ''' leading non-digit prefix is dropped. The method has no Try, so a parse failure reaches
    ''' cmdconvert_Click.
    ''' </summary>
    Private Function ConvertPrice(price As String, rate As Double, symbol As String) As String
        Dim separator As Char = CChar(CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
        Dim result As String = String.Empty
        Dim value As Double
        Dim index As Integer
        Dim lowValue As Double
        Dim highValue As Double
        Dim lowText As String
        Dim highText As String
        Dim position As Integer
        If price.IndexOf(StringTable.GetText(277986945)) = -1 Then
            price = Trim(price)
            index = price.IndexOfAny(New Char() {"1"c, "2"c, "3"c, "4"c, "5"c, "6"c, "7"c, "8"c, "9"c, "0"c})
            price = Microsoft.VisualBasic.Right(price, price.Length - index)
            value = Convert.ToDouble(price)
            ' When the printed value differs from the text (minus separator &
            ' StringTable.GetText(277986953)), the text is parsed again. If the separator equals
            ' StringTable.GetText(277986960), commas become dots; otherwise dots become commas.
            If value.ToString <> price.Replace(separator.ToString & StringTable.GetText(277986953), String.Empty) Then
                If CStr(separator) = StringTable.GetText(277986960) Then
                    value = Convert.ToDouble(price.Replace(","c, "."c))
                Else
                    value = Convert.ToDouble(price.Replace("."c, ","c))
                End If
            End If
            value *= rate
            ' Math.Round(value, 2) uses banker's rounding by default, so an exact midpoint goes to
            ' the even digit. Example: 19.99 with rate 1.1 gives about 21.989, which rounds to
            ' 21.99.
            value = Math.Round(value, 2)
            result = symbol & StringTable.GetText(277986810) & value.ToString
        Else
            ' For a range, the text splits at the first StringTable.GetText(277986945), and the
            ' high part starts one character past that match. Both halves are parsed like a single
            ' value, multiplied by the same rate, rounded separately, and joined by
            ' StringTable.GetText(277986968) with the symbol repeated. Example: halves parsing to
            ' 10 and 20 with rate 1.5 give 15 and 30.
            position = price.IndexOf(StringTable.GetText(277986945))
            lowText = Trim(Microsoft.VisualBasic.Left(price, position))
            highText = Trim(Microsoft.VisualBasic.Right(price, price.Length - position - 1))
            position = lowText.IndexOfAny(New Char() {"1"c, "2"c, "3"c, "4"c, "5"c, "6"c, "7"c, "8"c, "9"c, "0"c})
            lowText = Microsoft.VisualBasic.Right(lowText, lowText.Length - position)
            lowValue = Convert.ToDouble(lowText)
            If lowValue.ToString <> lowText.Replace(separator.ToString & StringTable.GetText(277986953), String.Empty) Then
                If CStr(separator) = StringTable.GetText(277986960) Then
                    lowValue = Convert.ToDouble(lowText.Replace(","c, "."c))
                Else
                    lowValue = Convert.ToDouble(lowText.Replace("."c, ","c))
                End If
            End If
            lowValue *= rate
            position = highText.IndexOfAny(New Char() {"1"c, "2"c, "3"c, "4"c, "5"c, "6"c, "7"c, "8"c, "9"c, "0"c})
            highText = Microsoft.VisualBasic.Right(highText, highText.Length - position)
            highValue = Convert.ToDouble(highText)
            If highValue.ToString <> highText.Replace(separator.ToString & StringTable.GetText(277986953), String.Empty) Then
                If CStr(separator) = StringTable.GetText(277986960) Then
                    highValue = Convert.ToDouble(highText.Replace(","c, "."c))
                Else
                    highValue = Convert.ToDouble(highText.Replace("."c, ","c))
                End If
            End If
            highValue *= rate
            lowValue = Math.Round(lowValue, 2)
            highValue = Math.Round(highValue, 2)
            result = symbol & StringTable.GetText(277986810) & lowValue.ToString & StringTable.GetText(277986968) & symbol & StringTable.GetText(277986810) & highValue.ToString
        End If
        Return result
    End Function

    ''' <summary>
    ''' Swallows every typed character, so the text changes only by picking a list entry.
    ''' cmdconvert_Click reads its first three characters as the target code.
    ''' </summary>
    Private Sub cbcurrency_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbcurrency.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Blocks typing in cbamazon too, whose trimmed text becomes part of the search URL in
    ''' btnsearch_Click.
    ''' </summary>
    Private Sub cbamazon_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbamazon.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Converts filled price cells to the currency chosen in cbcurrency, making one rate request
    ''' per column whose source currency differs. An empty selection only shows a message.
    ''' </summary>
    Private Sub cmdconvert_Click(sender As Object, e As EventArgs) Handles cmdconvert.Click
        If cbcurrency.Text <> String.Empty Then
            ' Only the first three characters are used, so list entries must start with the code.
            Dim currency As String = Microsoft.VisualBasic.Left(cbcurrency.Text, 3)
            Dim symbol As String = String.Empty
            Dim col As Integer
            Dim fromCurrency As String
            Dim rate As Double
            Dim row As Integer
            Dim failure As String = String.Empty
            ' Maps the target code to the symbol written in front of each converted value. One
            ' code is replaced by another before the rate request, and a code matching no case
            ' leaves the symbol empty.
            Select Case currency
                Case StringTable.GetText(277986978)
                    symbol = StringTable.GetText(277986978)
                Case StringTable.GetText(277986988)
                    currency = StringTable.GetText(277986998)
                    symbol = StringTable.GetText(277987136)
                Case StringTable.GetText(277987149)
                    symbol = StringTable.GetText(277987159)
                Case StringTable.GetText(277987167)
                    symbol = StringTable.GetText(277987177)
                Case StringTable.GetText(277987185)
                    symbol = StringTable.GetText(277987195)
                Case StringTable.GetText(277987074)
                    symbol = StringTable.GetText(277987195)
            End Select
            For col = 0 To DataGridView1.ColumnCount - 1
                ' Only rows 0–2 decide whether a column is processed. When one of them holds text,
                ' every non-empty row of that column is converted, including rows 3–5 of the
                ' six-row layout. Before the first run the grid has no columns, so the loop does
                ' nothing.
                If DataGridView1(col, 0).Value <> String.Empty Or DataGridView1(col, 1).Value <> String.Empty Or DataGridView1(col, 2).Value <> String.Empty Then
                    fromCurrency = String.Empty
                    ' Picks the source currency by column Name. The column added for chkcanada
                    ' maps to StringTable.GetText(277986998), the code substituted for
                    ' StringTable.GetText(277986988) above, so choosing that entry leaves the
                    ' column unconverted.
                    Select Case DataGridView1.Columns(col).Name
                        Case StringTable.GetText(277984078), StringTable.GetText(277983942), StringTable.GetText(277983765), StringTable.GetText(277983893), StringTable.GetText(277983976)
                            fromCurrency = StringTable.GetText(277986978)
                        Case StringTable.GetText(277983837)
                            fromCurrency = StringTable.GetText(277986998)
                        Case StringTable.GetText(277983655)
                            fromCurrency = StringTable.GetText(277987149)
                        Case StringTable.GetText(277983825)
                            fromCurrency = StringTable.GetText(277987167)
                        Case StringTable.GetText(277987084)
                            fromCurrency = StringTable.GetText(277987185)
                        Case StringTable.GetText(277987095)
                            fromCurrency = StringTable.GetText(277987074)
                    End Select
                    Try
                        ' Makes one rate request per column. A failure at any row stops that
                        ' column there, earlier rows keep their converted text, and the status
                        ' shows the error instead of completion.
                        If currency <> fromCurrency Then
                            Try
                                ' GetRate runs here on the UI thread, so the form waits for each
                                ' request to finish.
                                rate = GetRate(fromCurrency, currency)
                                For row = 0 To DataGridView1.Rows.Count - 1
                                    If DataGridView1(col, row).Value <> String.Empty Then
                                        DataGridView1(col, row).Value = ConvertPrice(CStr(DataGridView1(col, row).Value), rate, symbol)
                                    End If
                                Next
                            Catch ex As Exception
                                failure = ex.Message
                            End Try
                        End If
                    Catch ex As Exception

                    End Try
                End If
            Next
            ' The completion text is replaced by the last recorded failure, if any. A failure from
            ' a later column overwrites one from an earlier column.
            ToolStripLabel1.Text = StringTable.GetText(277987107)
            If failure <> String.Empty Then
                ToolStripLabel1.Text = failure
            End If
        Else
            MsgBox(StringTable.GetText(277987120))
        End If
    End Sub

    ''' <summary>
    ''' Acts only when the button shows the expected caption. The URL must contain one token and one
    ''' of the two markers GetProductId(text) looks for. Otherwise a message is shown and nothing
    ''' changes.
    ''' </summary>
    Private Sub btnstart_Click(sender As Object, e As EventArgs) Handles btnstart.Click
        ' When the caption differs from StringTable.GetText(277984783), the click does nothing.
        If btnstart.Text = StringTable.GetText(277984783) Then
            If txtwebsite.Text.ToLower.IndexOf(StringTable.GetText(277987295)) <> -1 And (txtwebsite.Text.ToLower.IndexOf(StringTable.GetText(277983743)) <> -1 Or txtwebsite.Text.ToLower.IndexOf(StringTable.GetText(277984225)) <> -1) Then
                siteNames.Clear()
                secondSectionProductId = String.Empty
                firstSectionProductId = String.Empty
                Dim website As String = txtwebsite.Text
                ' The first 7 lowercased characters are compared with
                ' StringTable.GetText(277987306). If they differ, that text is prepended before
                ' GetProductId parses the URL.
                If Microsoft.VisualBasic.Left(website.ToLower, 7) <> StringTable.GetText(277987306) Then
                    website = StringTable.GetText(277987306) & website
                End If
                ' Rebuilding both collections also drops the Visible flags RemoveEmptyOnes set in
                ' the previous run.
                DataGridView1.Rows.Clear()
                DataGridView1.Columns.Clear()
                ' The order of these blocks sets both the column order and the order in which
                ' GetData visits the sites in siteNames. Each column Name also serves as the host
                ' part of the request URL.
                If chkaustria.Checked Then
                    siteNames.Add(StringTable.GetText(277984078))
                    ' These must be link columns, because DataGridView1_CellContentClick acts only
                    ' on DataGridViewLinkColumn cells.
                    Dim austriaColumn As New DataGridViewLinkColumn
                    austriaColumn.HeaderText = StringTable.GetText(277984880)
                    austriaColumn.Name = StringTable.GetText(277984078)
                    DataGridView1.Columns.Add(austriaColumn)
                End If
                If chkcanada.Checked Then
                    siteNames.Add(StringTable.GetText(277983837))
                    Dim canadaColumn As New DataGridViewLinkColumn
                    canadaColumn.HeaderText = StringTable.GetText(277984850)
                    canadaColumn.Name = StringTable.GetText(277983837)
                    DataGridView1.Columns.Add(canadaColumn)
                End If
                If chkchina.Checked Then
                    siteNames.Add(StringTable.GetText(277987084))
                    Dim chinaColumn As New DataGridViewLinkColumn
                    chinaColumn.HeaderText = StringTable.GetText(277984694)
                    chinaColumn.Name = StringTable.GetText(277987084)
                    DataGridView1.Columns.Add(chinaColumn)
                End If
                If chkfrance.Checked Then
                    siteNames.Add(StringTable.GetText(277983942))
                    Dim franceColumn As New DataGridViewLinkColumn
                    franceColumn.HeaderText = StringTable.GetText(277984666)
                    franceColumn.Name = StringTable.GetText(277983942)
                    DataGridView1.Columns.Add(franceColumn)
                End If
                If chkgermany.Checked Then
                    siteNames.Add(StringTable.GetText(277983765))
                    Dim germanyColumn As New DataGridViewLinkColumn
                    germanyColumn.HeaderText = StringTable.GetText(277984764)
                    germanyColumn.Name = StringTable.GetText(277983765)
                    DataGridView1.Columns.Add(germanyColumn)
                End If
                If chkitaly.Checked Then
                    siteNames.Add(StringTable.GetText(277983893))
                    Dim italyColumn As New DataGridViewLinkColumn
                    italyColumn.HeaderText = StringTable.GetText(277984737)
                    italyColumn.Name = StringTable.GetText(277983893)
                    DataGridView1.Columns.Add(italyColumn)
                End If
                If chkjapan.Checked Then
                    siteNames.Add(StringTable.GetText(277987095))
                    Dim japanColumn As New DataGridViewLinkColumn
                    japanColumn.HeaderText = StringTable.GetText(277984708)
                    japanColumn.Name = StringTable.GetText(277987095)
                    DataGridView1.Columns.Add(japanColumn)
                End If
                If chkspain.Checked Then
                    siteNames.Add(StringTable.GetText(277983976))
                    Dim spainColumn As New DataGridViewLinkColumn
                    spainColumn.HeaderText = StringTable.GetText(277984555)
                    spainColumn.Name = StringTable.GetText(277983976)
                    DataGridView1.Columns.Add(spainColumn)
                End If
                If chkuk.Checked Then
                    siteNames.Add(StringTable.GetText(277983825))
                    Dim ukColumn As New DataGridViewLinkColumn
                    ukColumn.HeaderText = StringTable.GetText(277984529)
                    ukColumn.Name = StringTable.GetText(277983825)
                    DataGridView1.Columns.Add(ukColumn)
                End If
                If chkusa.Checked Then
                    siteNames.Add(StringTable.GetText(277983655))
                    Dim usaColumn As New DataGridViewLinkColumn
                    usaColumn.HeaderText = StringTable.GetText(277987320)
                    usaColumn.Name = StringTable.GetText(277983655)
                    DataGridView1.Columns.Add(usaColumn)
                End If
                ' Width 100 fits the three-row labels. It is widened to 150 below for the six-row
                ' labels.
                DataGridView1.RowHeadersWidth = 100
                productId = GetProductId(website)
                sixRowLayout = False
                ' The layout is decided here, before any row is added, because the row count and
                ' header texts depend on it. GetData and DataGridView1_CellContentClick read the
                ' same flag later.
                If productId.IndexOf(StringTable.GetText(277987204)) = -1 Then
                    sixRowLayout = True
                    DataGridView1.RowHeadersWidth = 150
                End If
                If Not sixRowLayout Then
                    ' These header cell values are the keys DataGridView1_CellContentClick matches
                    ' to build URLs, so they must stay equal to the Case values there.
                    DataGridView1.Rows.Add()
                    DataGridView1.Rows(0).HeaderCell.Value = StringTable.GetText(277987212)
                    DataGridView1.Rows.Add()
                    DataGridView1.Rows(1).HeaderCell.Value = StringTable.GetText(277987227)
                    DataGridView1.Rows.Add()
                    DataGridView1.Rows(2).HeaderCell.Value = StringTable.GetText(277987237)
                Else
                    DataGridView1.Rows.Add()
                    DataGridView1.Rows(0).HeaderCell.Value = StringTable.GetText(277987246)
                    DataGridView1.Rows.Add()
                    DataGridView1.Rows(1).HeaderCell.Value = StringTable.GetText(277985351)
                    DataGridView1.Rows.Add()
                    DataGridView1.Rows(2).HeaderCell.Value = StringTable.GetText(277985371)
                    DataGridView1.Rows.Add()
                    DataGridView1.Rows(3).HeaderCell.Value = StringTable.GetText(277985390)
                    DataGridView1.Rows.Add()
                    DataGridView1.Rows(4).HeaderCell.Value = StringTable.GetText(277985287)
                    DataGridView1.Rows.Add()
                    DataGridView1.Rows(5).HeaderCell.Value = StringTable.GetText(277985307)
                End If
                tr = New Thread(AddressOf GetData)
                ' A background thread does not keep the process alive, so closing the form ends a
                ' run still in progress.
                tr.IsBackground = True
                tr.Start()
                Timer1.Start()
                ' Both buttons stay disabled until Timer1_Tick sees the worker end, so a second
                ' run cannot replace tr and siteNames while GetData is still reading them.
                btnstart.Enabled = False
                btncompare.Enabled = False
            Else
                MsgBox(StringTable.GetText(277985326))
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the page behind a clicked link cell. The host comes from the column Name as in
    ''' GetData, the path is chosen by the row's header text and carries productId or a section
    ''' identifier, and a per-site suffix is appended.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        If TypeOf DataGridView1.Columns(e.ColumnIndex) Is DataGridViewLinkColumn Then
            Dim unitLink As String
            Dim url As String
            ' Every case builds the same host URL and differs only in the suffix. The columns
            ' added for chkaustria, chkchina, chkfrance and chkjapan fall to Case Else and get no
            ' suffix.
            Select Case DataGridView1.Columns(e.ColumnIndex).Name
                Case StringTable.GetText(277983655)
                    url = StringTable.GetText(277983716) & DataGridView1.Columns(e.ColumnIndex).Name.Replace("_"c, "."c)
                    unitLink = StringTable.GetText(277985486) & amazon_usa_unit_link
                Case StringTable.GetText(277983825)
                    url = StringTable.GetText(277983716) & DataGridView1.Columns(e.ColumnIndex).Name.Replace("_"c, "."c)
                    unitLink = StringTable.GetText(277985486) & amazon_uk_unit_link
                Case StringTable.GetText(277983765)
                    url = StringTable.GetText(277983716) & DataGridView1.Columns(e.ColumnIndex).Name.Replace("_"c, "."c)
                    unitLink = StringTable.GetText(277985486) & amazon_de_unit_link
                Case StringTable.GetText(277983893)
                    url = StringTable.GetText(277983716) & DataGridView1.Columns(e.ColumnIndex).Name.Replace("_"c, "."c)
                    unitLink = StringTable.GetText(277985486) & amazon_it_unit_link
                Case StringTable.GetText(277983976)
                    url = StringTable.GetText(277983716) & DataGridView1.Columns(e.ColumnIndex).Name.Replace("_"c, "."c)
                    unitLink = StringTable.GetText(277985486) & amazon_es_unit_link
                Case StringTable.GetText(277983837)
                    url = StringTable.GetText(277983716) & DataGridView1.Columns(e.ColumnIndex).Name.Replace("_"c, "."c)
                    unitLink = StringTable.GetText(277985486) & amazon_ca_unit_link
                Case Else
                    url = StringTable.GetText(277983716) & DataGridView1.Columns(e.ColumnIndex).Name.Replace("_"c, "."c)
                    unitLink = String.Empty
            End Select
            ' sixRowLayout still holds the layout of the last run, which matches the rows on screen.
            ' Three-row links use productId. In the six-row layout, rows 1–2 use
            ' firstSectionProductId and rows 3–5 use secondSectionProductId.
            If Not sixRowLayout Then
                ' Rows are matched by header text, not by index. A header matching no case leaves
                ' url as the bare host plus suffix.
                Select Case DataGridView1.Rows(e.RowIndex).HeaderCell.Value
                    Case StringTable.GetText(277987212)
                        url = url & StringTable.GetText(277983743) & productId & StringTable.GetText(277985499)
                    Case StringTable.GetText(277987227)
                        url = url & StringTable.GetText(277985506) & productId & StringTable.GetText(277985533)
                    Case StringTable.GetText(277987237)
                        url = url & StringTable.GetText(277985506) & productId & StringTable.GetText(277985448)
                End Select
            Else
                Select Case DataGridView1.Rows(e.RowIndex).HeaderCell.Value
                    Case StringTable.GetText(277987246)
                        url = url & StringTable.GetText(277983743) & productId & StringTable.GetText(277985499)
                    Case StringTable.GetText(277985351)
                        url = url & StringTable.GetText(277985506) & firstSectionProductId & StringTable.GetText(277985625)
                    Case StringTable.GetText(277985371)
                        url = url & StringTable.GetText(277985506) & firstSectionProductId & StringTable.GetText(277985548)
                    Case StringTable.GetText(277985390)
                        url = url & StringTable.GetText(277983743) & secondSectionProductId & StringTable.GetText(277985499)
                    Case StringTable.GetText(277985287)
                        url = url & StringTable.GetText(277985506) & secondSectionProductId & StringTable.GetText(277985733)
                    Case StringTable.GetText(277985307)
                        url = url & StringTable.GetText(277985506) & secondSectionProductId & StringTable.GetText(277985785)
                End Select
            End If
            url += unitLink
            ' With rbdefault checked, Process.Start opens the URL with the system's default
            ' handler. Otherwise the page loads in the embedded WebBrowser1.
            If rbdefault.Checked Then
                Process.Start(url)
            Else
                WebBrowser1.Navigate(url)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the whole settings file on each change: one line per checkbox with its on or off
    ''' token, one line for the radio choice, then cbcurrency and cbamazon. The last two are wrapped
    ''' in the marker and terminator Form1_Load cuts them out with. The method does nothing until
    ''' Form1_Load has finished.
    ''' </summary>
    Private Sub SaveSettings()
        If settingsApplied Then
            ' A StreamWriter opened with only a path replaces any existing file, so no stale lines
            ' remain.
            Dim w As New StreamWriter(My.Application.Info.DirectoryPath & StringTable.GetText(277984241))
            If chkaustria.Checked Then
                w.WriteLine(StringTable.GetText(277984133))
            Else
                w.WriteLine(StringTable.GetText(277985711))
            End If
            If chkcanada.Checked Then
                w.WriteLine(StringTable.GetText(277984157))
            Else
                w.WriteLine(StringTable.GetText(277985862))
            End If
            If chkchina.Checked Then
                w.WriteLine(StringTable.GetText(277984178))
            Else
                w.WriteLine(StringTable.GetText(277985886))
            End If
            If chkfrance.Checked Then
                w.WriteLine(StringTable.GetText(277986376))
            Else
                w.WriteLine(StringTable.GetText(277985911))
            End If
            If chkgermany.Checked Then
                w.WriteLine(StringTable.GetText(277986401))
            Else
                w.WriteLine(StringTable.GetText(277985807))
            End If
            If chkitaly.Checked Then
                w.WriteLine(StringTable.GetText(277986425))
            Else
                w.WriteLine(StringTable.GetText(277985830))
            End If
            If chkjapan.Checked Then
                w.WriteLine(StringTable.GetText(277986319))
            Else
                w.WriteLine(StringTable.GetText(277985855))
            End If
            If chkspain.Checked Then
                w.WriteLine(StringTable.GetText(277986341))
            Else
                w.WriteLine(StringTable.GetText(277986004))
            End If
            If chkuk.Checked Then
                w.WriteLine(StringTable.GetText(277986363))
            Else
                w.WriteLine(StringTable.GetText(277986029))
            End If
            If chkusa.Checked Then
                w.WriteLine(StringTable.GetText(277986508))
            Else
                w.WriteLine(StringTable.GetText(277985921))
            End If
            If rbdefault.Checked Then
                w.WriteLine(StringTable.GetText(277986528))
            Else
                w.WriteLine(StringTable.GetText(277985940))
            End If
            ' Form1_Load skips 18 and 15 characters past these two markers, so changing either
            ' marker string means changing its offset there.
            w.WriteLine(StringTable.GetText(277986554) & cbcurrency.Text & StringTable.GetText(277986453))
            w.WriteLine(StringTable.GetText(277986460) & cbamazon.Text & StringTable.GetText(277986482))
            w.Close()
        End If
    End Sub

    ''' <summary>
    ''' Each checkbox, the radio button and both combo boxes save as soon as they change; there is
    ''' no separate save step.
    ''' </summary>
    Private Sub chkaustria_CheckedChanged(sender As Object, e As EventArgs) Handles chkaustria.CheckedChanged
        SaveSettings()
    End Sub

    Private Sub chkcanada_CheckedChanged(sender As Object, e As EventArgs) Handles chkcanada.CheckedChanged
        SaveSettings()
    End Sub

    Private Sub chkchina_CheckedChanged(sender As Object, e As EventArgs) Handles chkchina.CheckedChanged
        SaveSettings()
    End Sub

    Private Sub chkfrance_CheckedChanged(sender As Object, e As EventArgs) Handles chkfrance.CheckedChanged
        SaveSettings()
    End Sub

    Private Sub chkgermany_CheckedChanged(sender As Object, e As EventArgs) Handles chkgermany.CheckedChanged
        SaveSettings()
    End Sub

    Private Sub chkitaly_CheckedChanged(sender As Object, e As EventArgs) Handles chkitaly.CheckedChanged
        SaveSettings()
    End Sub

    Private Sub chkjapan_CheckedChanged(sender As Object, e As EventArgs) Handles chkjapan.CheckedChanged
        SaveSettings()
    End Sub

    Private Sub chkspain_CheckedChanged(sender As Object, e As EventArgs) Handles chkspain.CheckedChanged
        SaveSettings()
    End Sub

    Private Sub chkuk_CheckedChanged(sender As Object, e As EventArgs) Handles chkuk.CheckedChanged
        SaveSettings()
    End Sub

    Private Sub chkusa_CheckedChanged(sender As Object, e As EventArgs) Handles chkusa.CheckedChanged
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Only rbdefault is handled. When both radio buttons share a container, checking rbinternal
    ''' unchecks rbdefault and raises this event, so both directions are saved.
    ''' </summary>
    Private Sub rbdefault_CheckedChanged(sender As Object, e As EventArgs) Handles rbdefault.CheckedChanged
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Builds a search URL from the trimmed cbamazon text and the query, with spaces turned into
    ''' '+' and other characters passed as typed. A cbamazon value with a matching case gets its
    ''' suffix after StringTable.GetText(277986048). The result always opens in WebBrowser1,
    ''' whatever rbdefault says.
    ''' </summary>
    Private Sub btnsearch_Click(sender As Object, e As EventArgs) Handles btnsearch.Click
        Dim url As String = StringTable.GetText(277985969) & Trim(cbamazon.Text) & StringTable.GetText(277986115) & Trim(txttwhattosearchfor.Text).Replace(" "c, "+"c)
        Select Case Trim(cbamazon.Text)
            Case StringTable.GetText(277983472)
                url = url & StringTable.GetText(277986048) & amazon_usa_unit_link
            Case StringTable.GetText(277983455)
                url = url & StringTable.GetText(277986048) & amazon_uk_unit_link
            Case StringTable.GetText(277983765)
                url = url & StringTable.GetText(277986048) & amazon_de_unit_link
            Case StringTable.GetText(277983893)
                url = url & StringTable.GetText(277986048) & amazon_it_unit_link
            Case StringTable.GetText(277983976)
                url = url & StringTable.GetText(277986048) & amazon_es_unit_link
            Case StringTable.GetText(277983837)
                url = url & StringTable.GetText(277986048) & amazon_ca_unit_link
        End Select
        WebBrowser1.Navigate(url)
    End Sub

    ''' <summary>
    ''' Enter in the search box runs the same search as btnsearch.
    ''' </summary>
    Private Sub txttwhattosearchfor_KeyDown(sender As Object, e As KeyEventArgs) Handles txttwhattosearchfor.KeyDown
        If e.KeyCode = Keys.Return Then
            btnsearch_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Copies the page shown in WebBrowser1 into the URL box and runs the normal start path. With
    ''' no page loaded, Url is Nothing and the box ends up empty, so btnstart_Click rejects it with
    ''' its message.
    ''' </summary>
    Private Sub btncompare_Click(sender As Object, e As EventArgs) Handles btncompare.Click
        txtwebsite.Text = WebBrowser1.Url?.ToString
        btnstart_Click(sender, e)
    End Sub

    Private Sub cbamazon_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbamazon.SelectedIndexChanged
        SaveSettings()
    End Sub

    Private Sub cbcurrency_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbcurrency.SelectedIndexChanged
        SaveSettings()
    End Sub

    Private Sub tmrupdate_Tick(sender As Object, e As EventArgs) Handles tmrupdate.Tick
        ' Stopping the timer first makes this a one-shot check, even when the request is slow.
        tmrupdate.Stop()
        Try
            Dim html As String
            Dim myStreamReader As StreamReader
            Dim myHTTPWebRequest As HttpWebRequest
            Dim myWebResponse As WebResponse
            Dim myStream As Stream
            Dim version As Integer
            Dim url As String = StringTable.GetText(277986084)
            myHTTPWebRequest = DirectCast(WebRequest.Create(url), HttpWebRequest)
            myWebResponse = myHTTPWebRequest.GetResponse()
            myStream = myWebResponse.GetResponseStream()
            myStreamReader = New StreamReader(myStream)
            html = myStreamReader.ReadToEnd()
            myStreamReader.Close()
            myStream.Close()
            myWebResponse.Close()
            ' CInt throws on any reply that is not an integer. The empty Catch then drops the
            ' check without a message, as it does for network errors.
            version = CInt(html)
            If version > currentversion Then
                Dim answer As MsgBoxResult = MsgBox(StringTable.GetText(277986297), MsgBoxStyle.YesNo, StringTable.GetText(277980227))
                If answer = MsgBoxResult.Yes Then
                    ' The updater must be in the application folder. If it is absent, only a
                    ' message is shown and the form stays open.
                    If Not File.Exists(My.Application.Info.DirectoryPath & StringTable.GetText(277980238)) Then
                        MsgBox(StringTable.GetText(277980266))
                    Else
                        ' The updater receives StringTable.GetText(277980183) as its arguments,
                        ' and the form closes right after starting it.
                        Process.Start(My.Application.Info.DirectoryPath & StringTable.GetText(277980238), StringTable.GetText(277980183))
                        Close()
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Selects the whole URL so a new one can be pasted over it.
    ''' </summary>
    Private Sub txtwebsite_DoubleClick(sender As Object, e As EventArgs) Handles txtwebsite.DoubleClick
        txtwebsite.SelectAll()
    End Sub

    ''' <summary>
    ''' Returns the value GetData stores as a section identifier. Within the same section bounds as
    ''' FindFirstLink, it moves 6 characters past StringTable.GetText(277980393) and stops at
    ''' StringTable.GetText(277980405). From the match of StringTable.GetText(277980413), or else
    ''' the marker GetProductId uses, it keeps the text between the next two occurrences of
    ''' GetProductId's terminator. It has no Try; GetData wraps each call.
    ''' </summary>
    Private Function FindFirstImage(text As String, section As String) As String
        Dim w As Integer = text.IndexOf(StringTable.GetText(277986822) & section)
        If w <> -1 Then
            text = Microsoft.VisualBasic.Right(text, text.Length - w)
            w = text.IndexOf(StringTable.GetText(277986871))
            text = Microsoft.VisualBasic.Left(text, w)
            w = text.IndexOf(StringTable.GetText(277980393))
            If w <> -1 Then
                text = Microsoft.VisualBasic.Right(text, text.Length - w - 6)
                w = text.IndexOf(StringTable.GetText(277980405))
                text = Microsoft.VisualBasic.Left(text, w)
                w = text.IndexOf(StringTable.GetText(277980413))
                If w = -1 Then
                    ' If this fallback is missing too, w stays -1 and the next Right keeps the
                    ' whole text.
                    w = text.IndexOf(StringTable.GetText(277983743))
                End If
                text = Microsoft.VisualBasic.Right(text, text.Length - w - 1)
                ' Example, with T standing for the terminator: if the text left by the previous
                ' step is "xTabcTrest", the first cut leaves "abcTrest" and the second keeps
                ' "abc". A missing second terminator makes Left throw.
                w = text.IndexOf(StringTable.GetText(277983624))
                text = Microsoft.VisualBasic.Right(text, text.Length - w - 1)
                w = text.IndexOf(StringTable.GetText(277983624))
                text = Microsoft.VisualBasic.Left(text, w)
            Else
                text = String.Empty
            End If
        Else
            text = String.Empty
        End If
        Return text
    End Function

End Class
