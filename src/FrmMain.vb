' Collects business listings from a listings site, finds contact email addresses on each
' business's own website, and stores the results in the PostCard.mdb database beside the program,
' opened through the Jet OLE DB provider. On load the form checks the stored registration keys and
' fills the category and location trees from that database. Start sets the trial flag and calls
' Superpages, which builds search URLs, fetches pages with getPageSource, splits them into listing
' blocks with getArray1 and hands the blocks to superpagesDetailInfo. That method extracts the
' fields, gathers addresses through getPageDetails, updates the counter labels and calls insert1
' after duplicate and trial checks. The shared flgStop field is polled between steps so a run can
' end early; the run stays on the UI thread, and Application.DoEvents calls let Stop clicks get
' through.
#Region "Libraries"
Imports System
Imports System.Collections
Imports System.Data
Imports System.Drawing
Imports System.Collections.Generic
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Net
Imports System.Text
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Math
Imports Microsoft.VisualBasic
Imports System.Data.OleDb.OleDbCommand
Imports System.Diagnostics
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
#End Region
Public Class FrmMain
#Region "Variables"
    ''' <summary>
    ''' Run gate polled throughout a run. BtnStart sets it True; BtnStop, the trial limits and an
    ''' exception in Superpages set it False. Each long loop tests it and exits, usually after
    ''' writing the stop message to rtburl.
    ''' </summary>
    Dim flgStop As Boolean = True
    ''' <summary>
    ''' Per-run counters shown on the labels. Superpages zeroes the first five of these at the start
    ''' of every run; intmatchlisting is not zeroed there, but superpagesDetailInfo overwrites it
    ''' after each listing.
    ''' </summary>
    Public intsearching As Integer = 0
    Public intsearched As Integer = 0
    Public intwebsite As Integer = 0
    Public totalpages As Integer = 0
    Public intphonenumber As Integer = 0
    Public intname As Integer = 0
    ''' <summary>
    ''' Set to intsearched after each processed listing. In trial mode a value above 21 ends the
    ''' run, so the 22nd listing of a run triggers the trial message instead of an insert.
    ''' </summary>
    Public intmatchlisting As Integer = 0
#End Region
#Region "Components"
    Private Sub FrmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub
    ''******************************************************************************************************************
    ''*********************************************CALLING FUNCTION HERE************************************************
    ''******************************************************************************************************************

    Private Sub FrmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strregisterkey, strprocuctkey As String
        strregisterkey = DbOpration.getregisrationkey()
        strprocuctkey = DbOpration.getprocuctkey()
        Dim flg As Boolean
        ' valication compares the stored product key with the stored registration key. When it
        ' returns True the activation button and menu item are hidden; otherwise both are shown so
        ' the user can register.
        flg = DbOpration.valication(strprocuctkey, strregisterkey)
        If (flg = True) Then
            btnActivate.Visible = False
            ActivteToolStripMenuItem.Visible = False
        Else
            btnActivate.Visible = True
            ActivteToolStripMenuItem.Visible = True
        End If
        ' Both loaders return at once when their tree already has nodes, so a second call adds
        ' nothing.
        LoadLocation()
        LoadCategory()
    End Sub

#End Region
#Region "GetPageSource"
    ''' <summary>
    ''' Fetches one page and passes its HTML on through GetLead to GetLeadURL. strURL is ByRef but
    ''' is not changed here.
    ''' </summary>
    Public Sub StartScrapping(ByRef strURL As String)
        Dim strsource As String = ""
        strsource = getPageSource(strURL)

        GetLead(strsource)
    End Sub
#End Region
#Region "GetLead"
    Public Sub GetLead(ByRef StrSource As String)
        GetLeadURL(StrSource)
    End Sub
#End Region
#Region "GetLeadURL"
    ''' <summary>
    ''' Runs one pass per "resimg" div found in the page. Each pass slices the source up to and
    ''' including the first closing script tag, then walks the "&lt;TD class=SRC&gt;" cells in
    ''' order: after each cell is read, listingPage is moved past that cell's opening so the next
    ''' IndexOf finds the following cell. Any exception in a pass is swallowed and the loop goes on
    ''' to the next pass.
    ''' </summary>
    Public Sub GetLeadURL(ByVal source As String)
        Dim listingCount As Integer = System.Text.RegularExpressions.Regex.Matches(source, "<div class=""resimg"">").Count
        Dim listingPage As String = ""
        For i As Integer = 0 To listingCount - 1
            Dim i1, i2, i3, i4, i5, i6, i7 As String
            Try
                ' The slice is taken from the full source on every pass, so each pass begins at
                ' the same place.
                listingPage = source.Substring(0, source.IndexOf("</script>") + "</script>".Length)

                i4 = listingPage.Substring(listingPage.IndexOf("<TD class=SRC>") + "<TD class=SRC>".Length)
                listingPage = i4
                If (i4.IndexOf("<BR><A") <> -1) Then
                    i3 = i4.Substring(i4.IndexOf("<BR><A") + "<BR><A".Length)
                    i3 = i3.Substring(0, i3.IndexOf(">"))
                    i3 = replaceTag(i3)
                    i3 = i3.Replace("href=", "")
                    i3 = i3.Replace("mailto:", "")

                Else
                    i3 = "N/A"
                End If

                ' The first cell's text is cut at its closing anchor when there is one, and
                ' otherwise at the next tag.
                If Not (i4.IndexOf("</A>") = -1) Then

                    i4 = i4.Substring(0, i4.IndexOf("</A>"))
                    i4 = replaceTag(i4)

                Else
                    i4 = i4.Substring(0, i4.IndexOf("<"))
                    i4 = replaceTag(i4)
                End If
                ' Second cell: everything up to its closing TD, with the tags stripped.
                i5 = listingPage.Substring(listingPage.IndexOf("<TD class=SRC>") + "<TD class=SRC>".Length)
                listingPage = i5
                i5 = i5.Substring(0, i5.IndexOf("</TD>"))
                i5 = replaceTag(i5)

                i2 = listingPage.Substring(listingPage.IndexOf("<TD class=SRC>") + "<TD class=SRC>".Length)
                listingPage = i2
                ' Third cell. When it holds a link, i2 is the text up to the closing anchor;
                ' otherwise it is the text up to the first tag. In both cases i1 is the text after
                ' the first line break up to the next tag, or "N/A" when the cell has no break.
                If (i2.IndexOf("</A>") <> -1) Then
                    If (i2.IndexOf("<BR>") <> -1) Then
                        i1 = i2.Substring(i2.IndexOf("<BR>") + "<BR>".Length)
                        i1 = i1.Substring(0, i1.IndexOf("<"))
                        i1 = replaceTag(i1)
                    Else
                        i1 = "N/A"
                    End If
                    i2 = i2.Substring(0, i2.IndexOf("</A>"))
                    i2 = replaceTag(i2)
                Else
                    If (i2.IndexOf("<BR>") <> -1) Then
                        i1 = i2.Substring(i2.IndexOf("<BR>") + "<BR>".Length)
                        i1 = i1.Substring(0, i1.IndexOf("<"))
                    Else
                        i1 = "N/A"
                    End If
                    i2 = i2.Substring(0, i2.IndexOf("<"))
                    i2 = replaceTag(i2)
                End If
                ' Fourth cell, read the same way as the second. listingPage is not moved on past
                ' it.
                i6 = listingPage.Substring(listingPage.IndexOf("<TD class=SRC>") + "<TD class=SRC>".Length)
                i6 = i6.Substring(0, i6.IndexOf("</TD>"))
                i6 = replaceTag(i6)

                ' When the first cell's text has a space, it is trimmed and split at the first
                ' space. For example, "Acme Plumbing Co" gives i7 = "Acme" and i2 = "Plumbing Co",
                ' which replaces the value read from the third cell. With no space, i2 takes the
                ' whole text.
                If Not (i4.IndexOf(" ") = -1) Then
                    i4 = i4.Trim
                    i7 = i4.Substring(0, i4.IndexOf(" "))
                    i2 = i4.Substring(i4.IndexOf(" ") + " ".Length)
                Else
                    i2 = i4
                End If

            Catch ex As Exception

            End Try
        Next
    End Sub
#End Region
#Region "Insert into MstLocation"
    ''' <summary>
    ''' Adds one MstLocation row. OLE DB binds the "?" placeholders by position and ignores the
    ''' parameter names, so the AddWithValue calls must stay in the same order as the column list.
    ''' Single quotes in the name are stored as double quotes, and a Nothing URL is stored as "". On
    ''' any failure the connection is closed and a message box is shown.
    ''' </summary>
    Public Sub insertIntoLocation(ByVal LocationName As String, ByVal StateID As Integer, ByVal LocationURL As String)
        Dim ObjCon As New OleDb.OleDbConnection
        Try
            LocationName = LocationName.Replace("'", """")
            Dim strConnstring As String = Application.StartupPath & "\PostCard.mdb"
            Dim strCon As String = "Provider=Microsoft.Jet.OLEDB.4.0;data source=" & strConnstring
            ObjCon = New OleDb.OleDbConnection(strCon)
            Dim ObjCmd As New OleDb.OleDbCommand("insert into  MstLocation(Location,StateID,LocationURL) values(?,?,?)", ObjCon)
            ObjCmd.Parameters.AddWithValue("@Location", LocationName)
            ObjCmd.Parameters.AddWithValue("@StateID", StateID)
            ObjCmd.Parameters.AddWithValue("@LocationURL", If(LocationURL, ""))
            ObjCon.Open()
            ObjCmd.ExecuteNonQuery()
            ObjCon.Close()

        Catch ex As Exception
            ObjCon.Close()
            MessageBox.Show("Problem occurs while insert record")
        End Try
    End Sub
#End Region
    'Source 1
    '*****************************************************************************************************************************
    '*************************************GETTING PAGE SOURCE OF ANY INPUT URL****************************************************
    '*****************************************************************************************************************************
#Region "getpageSource PCL"
    ''' <summary>
    ''' Plain HTTP GET that reads the whole response body into one string. Any exception, such as a
    ''' bad URL, a network error or an HTTP error status that GetResponse throws for, makes it
    ''' return "". Callers treat "" as a failed fetch and call again. The DoEvents calls let the
    ''' form repaint and handle a Stop click while a run is busy. With no declared return type the
    ''' function returns Object, which converts to String when callers assign it.
    ''' </summary>
    Public Function getPageSource(ByVal url As String)
        Dim strsource As String = ""
        Try
            Dim objStreamReader As StreamReader
            Application.DoEvents()
            Dim webReq As HttpWebRequest = WebRequest.Create(url)
            Dim httpResp As HttpWebResponse = webReq.GetResponse()
            objStreamReader = New StreamReader(httpResp.GetResponseStream())
            Application.DoEvents()
            Application.DoEvents()
            strsource = objStreamReader.ReadToEnd()
            objStreamReader.Close()
            Application.DoEvents()
            Application.DoEvents()
            Return strsource
        Catch ex As Exception
        End Try
        Return strsource
    End Function
#End Region
    '*****************************************************************************************************************************
    '*************************************REPLACING TAGS**************************************************************************
    '*****************************************************************************************************************************
    Public Function replacetags(ByVal str As String)
        ' Deletes every run of text from "<" to the next ">" and drops "&nbsp;"; entities are not
        ' decoded here.
        str = Regex.Replace(str, "<[^>]*>", "")
        str = str.Replace("&nbsp;", "")
        Return str
    End Function
    '*****************************************************************************************************************************
    '*************************************REPLACING TAGS**************************************************************************
    '*****************************************************************************************************************************
    Public Function replaceStr(ByVal str As String) As String
        Dim astr As String
        str = str.Trim()
        str = str.Replace("%2D", "-")
        str = str.Replace("<BR>", " ")
        str = str.Replace("<br>", " ")
        ' Tags are removed before entities are decoded, so "&lt;b&gt;" ends up as a literal "<b>".
        str = Regex.Replace(str, "<[^>]*>", "")
        ' In VB these strings are two-character literals, a backslash followed by a letter, not
        ' control characters; the real carriage return, line feed and tab are removed further down
        ' through vbCr, vbLf and vbTab.
        str = str.Replace("\r", "")
        str = str.Replace("\n", "")
        str = str.Replace("\t", "")
        str = str.Replace("<BR />", "")
        str = str.Replace("<BR/>", " ")
        str = str.Replace("<BR>", "")
        str = str.Replace("<p>", "")
        str = str.Replace("<P>", "")
        str = str.Replace("<i>", "")
        str = str.Replace("</i>", "")
        str = str.Replace("  ", " ")
        str = str.Replace("&nbsp;", "")
        str = str.Replace("&quot;", """")
        str = str.Replace("&amp;", "&")
        str = str.Replace("Â", "")
        str = str.Replace("&lt;", "<")
        str = str.Replace("&gt;", ">")
        str = str.Replace("&euro;", "")
        str = str.Replace("&Aacute;", "A")
        str = str.Replace("&aacute;", "a")
        str = str.Replace("&Acirc;", "A")
        str = str.Replace("&acirc;", "a")
        str = str.Replace("&acute;", "'")
        str = str.Replace("&AElig;", "A")
        str = str.Replace("&Agrave;", "A")
        str = str.Replace("&aring;", "a")
        str = str.Replace("&Atilde;", "A")
        str = str.Replace("&aacute;", "a")
        str = str.Replace("&Aring;", "A")
        str = str.Replace("&agrave;", "a")
        str = str.Replace("&auml;", "a")
        str = str.Replace("&brvbar;", "")
        str = str.Replace("&Ccedil;", "C")
        str = str.Replace("&euml;", "e")
        str = str.Replace("&eacute;", "e")
        str = str.Replace("&fnof;", "f")
        str = str.Replace("&copy;", "")
        str = str.Replace("&Eacute;", "E")
        str = str.Replace("&Iacute;", "I")
        str = str.Replace("&iuml;", "i")
        str = str.Replace("&laquo;", "")
        str = str.Replace("&curren;", "")
        str = str.Replace("&Oacute;", "O")
        str = str.Replace("&oacute;", "o")
        str = str.Replace("&otilde;", "o")
        str = str.Replace("&ograve;", "o")
        str = str.Replace("&Oslash;", "")
        str = str.Replace("&ntilde;", "n")
        str = str.Replace("&plusmn;", "")
        str = str.Replace("&Uacute;", "")
        str = str.Replace("&omega;", "")
        str = str.Replace("&chi;", "")
        str = str.Replace("&Sigma;", "")
        str = str.Replace("&upsilon;", "")
        str = str.Replace("&Pi;", "")
        str = str.Replace("&Tau;", "")
        str = str.Replace("&Omicron;", "")
        str = str.Replace("&beta;", "")
        str = str.Replace("&alpha;", "")
        str = str.Replace("&Psi;", "")
        str = str.Replace("&psi;", "")
        str = str.Replace("&thetasym;", "")
        str = str.Replace("&lambda;", "")
        str = str.Replace("&Lambda;", "")
        str = str.Replace("&delta;", "")
        str = str.Replace("&le;", "")
        str = str.Replace("&bull;", "")
        str = str.Replace("&lsaquo;", "")
        str = str.Replace("&rsaquo;", "")
        str = str.Replace("&Dagger;", "")
        str = str.Replace("&Pi;", "")
        str = str.Replace("&Omicron;", "")
        str = str.Replace("&Gamma;", "")
        str = str.Replace("&omega;", "")
        str = str.Replace("&Omega;", "")

        ' Removes the actual control characters, so text that ran over several lines in the HTML
        ' is joined with no separator between the parts.
        str = str.Replace(vbCr, "")
        str = str.Replace(vbLf, "")
        str = str.Replace(vbTab, "")
        str = str.Replace("<BR>", "")

        str = str.Replace("è", "e")
        str = str.Replace("é", "e")
        str = str.Replace("ô", "o")

        str = str.Replace("À", "A")
        str = str.Replace("Á", "A")
        str = str.Replace("Â", "A")
        str = str.Replace("Ã", "A")
        str = str.Replace("Ä", "A")
        str = str.Replace("Å", "A")
        str = str.Replace("Ç", "C")
        str = str.Replace("Ä", "A")
        str = str.Replace("È", "E")
        str = str.Replace("É", "E")
        str = str.Replace("Ê", "E")
        str = str.Replace("Ë", "E")
        str = str.Replace("Ì", "I")
        str = str.Replace("Í", "I")
        str = str.Replace("Î", "I")
        str = str.Replace("Ï", "I")
        str = str.Replace("Ð", "D")
        str = str.Replace("Ñ", "N")
        str = str.Replace("Ò", "o")
        str = str.Replace("Ó", "o")
        str = str.Replace("Ô", "o")
        str = str.Replace("Õ", "o")
        str = str.Replace("Ö", "o")
        str = str.Replace("Ù", "U")
        str = str.Replace("Ú", "U")
        str = str.Replace("Û", "U")
        str = str.Replace("Ü", "U")
        str = str.Replace("Ý", "Y")
        str = str.Replace("ß", "B")

        str = str.Replace("à", "a")
        str = str.Replace("á", "a")
        str = str.Replace("â", "a")
        str = str.Replace("ã", "a")
        str = str.Replace("ä", "a")
        str = str.Replace("å", "a")
        str = str.Replace("è", "e")
        str = str.Replace("é", "e")
        str = str.Replace("ê", "e")
        str = str.Replace("ë", "e")
        str = str.Replace("ì", "i")
        str = str.Replace("í", "i")
        str = str.Replace("î", "i")
        str = str.Replace("ï", "i")
        str = str.Replace("ñ", "n")
        str = str.Replace("ò", "o")
        str = str.Replace("ó", "o")
        str = str.Replace("ô", "o")
        str = str.Replace("õ", "o")
        str = str.Replace("ö", "o")
        str = str.Replace("ù", "u")
        str = str.Replace("ú", "u")
        str = str.Replace("û", "u")
        str = str.Replace("ü", "u")
        str = str.Replace("ý", "y")
        str = str.Replace("ÿ", "y")
        str = str.Replace("Ā", "A")
        str = str.Replace("ā", "a")
        str = str.Replace("Ă", "A")
        str = str.Replace("ă", "a")
        str = str.Replace("Ą", "A")
        str = str.Replace("ą", "a")
        str = str.Replace("Ć", "c")
        str = str.Replace("ć", "c")
        str = str.Replace("Ĉ", "C")
        str = str.Replace("ĉ", "c")

        ' The optional "amp;" group lets each pattern catch a plain reference and one whose
        ' ampersand was encoded a second time. The "&amp;" replacement above has already turned
        ' one level of that encoding back into "&".
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#34;", """")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#96;", "'")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#168;", """")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#170;", "a")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#173;", "-")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#175;", "-")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#180;", "'")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#183;", ".")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#184;", ",")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#192;", "A")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#194;", "A")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#195;", "A")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#196;", "A")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#197;", "A")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#198;", "A")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#199;", "C")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#200;", "E")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#201;", "E")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#202;", "E")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#203;", "E")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#204;", "I")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#205;", "I")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#206;", "I")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#207;", "I")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#208;", "D")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#209;", "N")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#210;", "O")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#211;", "O")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#212;", "O")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#213;", "O")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#214;", "O")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#215;", "x")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#216;", "O")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#217;", "U")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#218;", "U")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#219;", "U")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#220;", "U")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#221;", "Y")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#224;", "a")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#225;", "a")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#226;", "a")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#227;", "a")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#228;", "a")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#229;", "a")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#230;", "a")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#231;", "c")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#232;", "e")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#233;", "e")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#234;", "e")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#235;", "e")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#236;", "i")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#237;", "i")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#238;", "i")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#239;", "i")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#240;", "o")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#241;", "n")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#242;", "o")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#243;", "o")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#244;", "o")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#245;", "o")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#246;", "o")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#248;", "o")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#249;", "u")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#250;", "u")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#251;", "u")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#252;", "u")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#253;", "y")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#255;", "y")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#338;", "O")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#339;", "o")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#352;", "S")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#353;", "s")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#376;", "Y")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#710;", "^")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#8211;", "-")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#8212;", "-")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#8216;", "'")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#8217;", "'")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#8218;", ",")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#8220;", """")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#8221;", """")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#8230;", "…")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#8240;", "%")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#8242;", "'")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#8243;", """")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#8254;", "-")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#8260;", "/")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#8722;", "-")
        str = System.Text.RegularExpressions.Regex.Replace(str, "&(amp;)?#8727;", "*")
        ' Zero-padded forms are listed on their own because the patterns above match only the
        ' unpadded digits.
        str = str.Replace("&#034;", """")
        str = str.Replace("&#039;", "'")
        ' Any decimal reference not handled above is deleted outright; hexadecimal references do
        ' not match [0-9]+ and are left as they are.
        str = System.Text.RegularExpressions.Regex.Replace(str, "&#[0-9]+;", "")

        ' The "N/A" default is set before the hyphen trimming, so input that held only a hyphen,
        ' such as "-", comes back as "" and not "N/A".
        If str = "" Then
            str = "N/A"
        End If
        str = str.Trim()
        ' Only one hyphen is removed at each end. For example, "-Main St-" becomes "Main St".
        If (str.StartsWith("-")) Then
            str = str.Substring(1)

        End If
        If (str.EndsWith("-")) Then
            str = str.Substring(0, str.Length - 1)
        End If
        ' A single Replace pass does not close every gap: four spaces become two. The loop repeats
        ' until no double space is left.
        While (str.Contains("  "))
            str = str.Replace("  ", " ")
        End While
        Return str
    End Function
#Region "Replacing Tags"
    ''' <summary>
    ''' Light clean-up used by GetLeadURL. The input is trimmed before the tags are stripped, so
    ''' spaces left behind by a removed tag stay in the result, and every hyphen becomes a space.
    ''' For example, "&lt;b&gt;Jo-Ann&lt;/b&gt; " becomes "Jo Ann".
    ''' </summary>
    Public Function replaceTag(ByVal str As String) As String
        str = str.Trim()
        str = System.Text.RegularExpressions.Regex.Replace(str, "<[^>]*>", "")
        str = str.Replace("&amp;", "&")
        str = str.Replace("-", " ")
        Return str
    End Function
#End Region
    ''' <summary>
    ''' startStr and endStr are case-insensitive regex patterns, with only "?" escaped, so
    ''' characters such as ".", "(" or "[" act as regex syntax. The returned text runs from just
    ''' after the first match of the start pattern to the first match of the end pattern after it.
    ''' For example, with "&gt;" and "&lt;/a&gt;" on "&lt;a href=x&gt;Acme&lt;/a&gt;" it returns
    ''' "Acme". If either pattern finds nothing, it returns "".
    ''' </summary>
    Public Function getSubString(ByVal sourceStr As String, ByVal startStr As String, ByVal endStr As String)
        startStr = matchStr(sourceStr, startStr)
        If startStr <> "" Then
            Dim startIndex As Integer = sourceStr.IndexOf(startStr) + startStr.Length
            endStr = matchStr(sourceStr.Substring(startIndex), endStr)
            If endStr <> "" Then
                ' The end is located again by searching from startIndex, so an earlier copy of the
                ' end text before the start is never used.
                Dim endIndex As Integer = sourceStr.IndexOf(endStr, startIndex)
                sourceStr = sourceStr.Substring(startIndex, endIndex - startIndex)
                Return sourceStr
            End If
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Escaping "?" lets URL-style query text match literally. Match.Value is "" when nothing
    ''' matches, which getSubString relies on to detect a miss.
    ''' </summary>
    Public Function matchStr(ByVal sor As String, ByVal patern As String)
        patern = patern.Replace("?", "\?")
        Dim match As Match = Regex.Match(sor, patern, RegexOptions.IgnoreCase)
        Return match.Value
    End Function
#Region "Superpages"
    ''' <summary>
    ''' With a keyword, searches it in every stored location; otherwise every checked subcategory in
    ''' every checked city. Any exception ends the run and leaves its message in the status box.
    ''' </summary>
    Public Sub Superpages(ByRef Keyword As String)
        Try
            intsearching = 0
            intsearched = 0
            intwebsite = 0
            intphonenumber = 0
            intname = 0
            ' listings() declared this way is a String array, filled by getArray1 with one element
            ' per listing block.
            Dim strkey, suburl, pagesource, listings(), strCity, strState As String
            Dim catarray As New ArrayList
            Dim locarray As New ArrayList
            suburl = ""
            pagesource = ""
            listings = Nothing
            strCity = ""
            strState = ""
            If Keyword <> "" Then
                strkey = Keyword.Trim
            Else
                strkey = ""
            End If

            If strkey <> "" Then
                ' The query has no filter, so keyword mode goes through every stored location.
                ' Column 0 is the city name and column 1 the state short name, and both go into
                ' the L parameter of the search URL.
                Dim cmdText As String = "SELECT MstLocation.Location as Location, MstState.sStateName as sStateName FROM MstLocation INNER JOIN MstState ON MstLocation.StateID = MstState.StateID;"
                Dim strconstring As String = Application.StartupPath & "\PostCard.mdb"
                Application.DoEvents()
                Dim strCon As String = "Provider=Microsoft.Jet.OLEDB.4.0;data source=" & strconstring
                Dim DS As New DataSet
                Dim DMview As New OleDb.OleDbDataAdapter(cmdText, strCon)
                DMview.Fill(DS)
                Dim CIDTable As DataTable = DS.Tables(0)
                If IsNothing(CIDTable) Then
                    Exit Sub
                End If
                strState = ""
                For i As Integer = 0 To CIDTable.Rows.Count - 1
                    strCity = CIDTable.Rows(i)(0).ToString().Trim()
                    strState = CIDTable.Rows(i)(1).ToString().Trim()
                    ' Unlike the category branch, spaces in the keyword are not changed to "+"
                    ' here; the keyword goes into the C parameter exactly as typed, after
                    ' trimming.
                    suburl = "http://yellowpages.superpages.com/listings.jsp?C=" & strkey & "&OO=1&STYPE=S&F=1&L=" & strCity & "+" & strState.Trim & "&EG=2&paging=1&MCBP=true"
                    rtburl.Text = "Currently processing :" & suburl
                    If (flgStop = False) Then
                        rtburl.Text = "Process Stoped!!"
                        Exit Sub
                    End If
                    pagesource = getPageSource(suburl)
                    ' A page carrying the site's error-text class is skipped whole, with no
                    ' listings and no paging. The test runs before the retries, so an empty first
                    ' fetch still goes on to up to seven more attempts. If all eight fail, the
                    ' empty page yields no listings and a result count of 0.
                    If (pagesource.Contains("class=""errortext""") = False) Then
                        If pagesource = "" Then
                            pagesource = getPageSource(suburl)
                        End If
                        If pagesource = "" Then
                            pagesource = getPageSource(suburl)
                        End If
                        If pagesource = "" Then
                            pagesource = getPageSource(suburl)
                        End If
                        If pagesource = "" Then
                            pagesource = getPageSource(suburl)
                        End If
                        If pagesource = "" Then
                            pagesource = getPageSource(suburl)
                        End If
                        If pagesource = "" Then
                            pagesource = getPageSource(suburl)
                        End If
                        If pagesource = "" Then
                            pagesource = getPageSource(suburl)
                        End If
                        If (flgStop = False) Then
                            rtburl.Text = "Process Stoped!!"
                            Exit Sub
                        End If
                        Dim detailinformation As String = ""
                        ' Picks the part of the page holding the listings. With the "All Listings"
                        ' marker, only the text after it is kept, which drops the sponsored block
                        ' before it. With neither marker, the whole page is used. With a sponsored
                        ' heading but no marker, detailinformation stays "", which getArray1 turns
                        ' into one empty element and so into no listings.
                        If (pagesource.Contains("<h2>Sponsored Results</h2>") = False) And (pagesource.Contains("<b>All&nbsp;Listings</b>") = False) Then
                            detailinformation = "<b>All&nbsp;Listings</b>" + pagesource
                        End If
                        If pagesource.Contains("<b>All&nbsp;Listings</b>") Then
                            detailinformation = pagesource.Substring(pagesource.IndexOf("<b>All&nbsp;Listings</b>") + "<b>All&nbsp;Listings</b>".Length)
                        End If
                        ' Splitting at each listing heading leaves the text before the first
                        ' heading in element 0, which superpagesDetailInfo skips by starting at
                        ' index 1.
                        listings = getArray1(detailinformation, "<h3 class=")
                        ' The city is stored in the Location column and the state short name in
                        ' State.
                        superpagesDetailInfo(listings, suburl, strkey, strCity, strState)
                        Dim countpageno, urlpageno, strsource As String
                        Dim j As Integer
                        countpageno = ""
                        urlpageno = ""
                        ' PI offset of the second page; it grows by 15 for each further page, so
                        ' page k is requested with PI = 15 × k.
                        j = 15
                        ' Reads the total result count shown on the first page. When the span is
                        ' missing, getSubString gives "" and replaceStr turns it into "N/A". That
                        ' is not numeric, so the count becomes 0 and no further pages are fetched.
                        strsource = getSubString(pagesource, "<span class=""lgtxt"">", "Results found for")
                        strsource = replaceStr(strsource)
                        If strsource = "" Then
                            GoTo loop1
                        End If
                        If Not IsNumeric(strsource) Then
                            strsource = 0
                        End If

                        ' countpageno is a String. The CInt result, the division and the loop
                        ' bound below depend on VB's implicit conversion between strings and
                        ' numbers.
                        countpageno = CInt(strsource)

                        ' Rounded up, so a last part page is read too: 45 results give 3 pages and
                        ' 40 give 2.67, also 3; both fetch the first page plus PI=15 and PI=30.
                        countpageno = CInt(Math.Ceiling(countpageno / 15))

                        If (flgStop = False) Then

                            rtburl.Text = "Process Stoped!!"
                            Exit Sub
                        End If
                        ' Page 1 is already done, so this loop fetches pages 2 to countpageno. A
                        ' count of 0 or 1 skips it entirely.
                        For k As Integer = 1 To countpageno - 1
                            If (flgStop = False) Then
                                Exit Sub
                            End If
                            urlpageno = suburl + "&PI=" & j & ""
                            ' The paged URL goes through replaceStr as well, which trims it, turns
                            ' "%2D" into a hyphen and collapses double spaces.
                            urlpageno = replaceStr(urlpageno)
                            Dim detailinformation1 As String = ""
                            pagesource = getPageSource(urlpageno)
                            If pagesource = "" Then
                                pagesource = getPageSource(urlpageno)
                            End If
                            If pagesource = "" Then
                                pagesource = getPageSource(urlpageno)
                            End If
                            If pagesource = "" Then
                                pagesource = getPageSource(urlpageno)
                            End If
                            If pagesource = "" Then
                                pagesource = getPageSource(urlpageno)
                            End If
                            If pagesource = "" Then
                                pagesource = getPageSource(urlpageno)
                            End If
                            If pagesource = "" Then
                                pagesource = getPageSource(urlpageno)
                            End If
                            If pagesource = "" Then
                                pagesource = getPageSource(urlpageno)
                            End If
                            If (pagesource.Contains("<h2>Sponsored Results</h2>") = False) And (pagesource.Contains("<b>All&nbsp;Listings</b>") = False) Then
                                detailinformation1 = "<b>All&nbsp;Listings</b>" + pagesource
                            End If
                            If pagesource.Contains("<b>All&nbsp;Listings</b>") Then
                                detailinformation1 = pagesource.Substring(pagesource.IndexOf("<b>All&nbsp;Listings</b>") + "<b>All&nbsp;Listings</b>".Length)
                            End If
                            ' Each extra page is handled the same way as the first: retried until
                            ' it returns text, reduced to the listings part, split into blocks and
                            ' passed on.
                            listings = getArray1(detailinformation1, "<h3 class=")
                            If (flgStop = False) Then
                                rtburl.Text = "Process Stoped!!"
                                Exit Sub
                            End If
                            superpagesDetailInfo(listings, urlpageno, strkey, strCity, strState)
                            j = j + 15
                            If (flgStop = False) Then
                                rtburl.Text = "Process Stoped!!"
                                Exit Sub
                            End If

                        Next
' Target of the jump taken when no result count was read, skipping straight to the next location.
loop1:
                    End If
                Next
            Else
                ' Category mode. GetCheck returns the Name of every checked node and of every node
                ' above a checked one, parents first. Category Names are MainCategoryID numbers
                ' for top nodes and subcategory text for child nodes; location Names are state
                ' short names and city names.
                catarray = GetCheck(trvcategories.Nodes)
                locarray = GetCheck(trvlocation.Nodes)
                ' Nothing is fetched unless at least one category and one location are selected;
                ' each missing choice shows its own message and ends the run.
                If catarray.Count = 0 Then
                    MessageBox.Show("Please Select Categories")
                    Exit Sub
                Else
                    If locarray.Count = 0 Then
                        MessageBox.Show("Please Select location")
                        Exit Sub
                    Else
                        strState = ""
                        For i As Integer = 0 To locarray.Count - 1
                            ' GetCheck lists a state node before its children, checked or not when
                            ' a city under it is. A two-character Name, the state's sStateName,
                            ' therefore sets strState for the city nodes that follow it.
                            If (locarray(i).ToString().Trim.Length = 2) Then
                                strState = locarray(i).ToString().Trim
                            End If
                            strCity = locarray(i).ToString().Trim
                            ' Only names longer than two characters are searched; state short
                            ' names are passed over.
                            If strCity.Length > 2 Then
                                For j As Integer = 0 To catarray.Count - 1
                                    ' Every checked subcategory is searched in every checked city,
                                    ' so the number of searches is cities × subcategories, each
                                    ' with its own paging.
                                    If catarray(j) <> "" Then
                                        strkey = catarray(j)
                                        ' Spaces become "+" for the URL query; insert1 turns them
                                        ' back into spaces before storing the category.
                                        strkey = strkey.Replace(" ", "+")
                                        ' Top category nodes carry their numeric MainCategoryID as
                                        ' Name, and GetCheck lists them ahead of their children.
                                        ' This test skips them, so only subcategory names are
                                        ' searched; a subcategory whose name is all digits is
                                        ' skipped too.
                                        If Not IsNumeric(strkey) Then

                                            suburl = "http://yellowpages.superpages.com/listings.jsp?C=" & strkey & "&OO=1&STYPE=S&F=1&L=" & strCity & "+" & strState & "&EG=2&paging=1&MCBP=true"
                                            rtburl.Text = "Currently processing :" & suburl
                                            If (flgStop = False) Then
                                                rtburl.Text = "Process Stoped!!"
                                                Exit Sub
                                            End If
                                            pagesource = getPageSource(suburl)
                                            ' Same fetch, retry, marker and paging steps as the
                                            ' keyword branch, applied to one city and subcategory
                                            ' pair.
                                            If (pagesource.Contains("class=""errortext""") = False) Then


                                                If pagesource = "" Then
                                                    pagesource = getPageSource(suburl)
                                                End If
                                                If pagesource = "" Then
                                                    pagesource = getPageSource(suburl)
                                                End If
                                                If pagesource = "" Then
                                                    pagesource = getPageSource(suburl)
                                                End If
                                                If pagesource = "" Then
                                                    pagesource = getPageSource(suburl)
                                                End If
                                                If pagesource = "" Then
                                                    pagesource = getPageSource(suburl)
                                                End If
                                                If pagesource = "" Then
                                                    pagesource = getPageSource(suburl)
                                                End If
                                                If pagesource = "" Then
                                                    pagesource = getPageSource(suburl)
                                                End If
                                                If (flgStop = False) Then
                                                    rtburl.Text = "Process Stoped!!"
                                                    Exit Sub
                                                End If
                                                Dim detailinformation As String = ""
                                                If (pagesource.Contains("<h2>Sponsored Results</h2>") = False) And (pagesource.Contains("<b>All&nbsp;Listings</b>") = False) Then
                                                    detailinformation = "<b>All&nbsp;Listings</b>" + pagesource
                                                End If
                                                If pagesource.Contains("<b>All&nbsp;Listings</b>") Then
                                                    detailinformation = pagesource.Substring(pagesource.IndexOf("<b>All&nbsp;Listings</b>") + "<b>All&nbsp;Listings</b>".Length)
                                                End If
                                                listings = getArray1(detailinformation, "<h3 class=")
                                                superpagesDetailInfo(listings, suburl, strkey, strCity, strState)
                                                Dim countpageno, urlpageno, strsource As String
                                                ' j1 is used because j is already the counter of the
                                                ' enclosing loop over categories.
                                                Dim j1 As Integer
                                                countpageno = ""
                                                urlpageno = ""
                                                j1 = 15
                                                strsource = getSubString(pagesource, "<span class=""lgtxt"">", "Results found for")
                                                strsource = replaceStr(strsource)
                                                If strsource = "" Then
                                                    ' No result count read: skip paging and go on to the
                                                    ' next category.
                                                    GoTo [loop]
                                                End If
                                                If Not IsNumeric(strsource) Then
                                                    strsource = 0
                                                End If

                                                countpageno = CInt(strsource)

                                                countpageno = CInt(Math.Ceiling(countpageno / 15))

                                                If (flgStop = False) Then
                                                    rtburl.Text = "Process Stoped!!"
                                                    Exit Sub
                                                End If
                                                For p As Integer = 1 To countpageno - 1
                                                    If (flgStop = False) Then
                                                        Exit Sub
                                                    End If
                                                    urlpageno = suburl + "&PI=" & j1 & ""
                                                    urlpageno = replaceStr(urlpageno)
                                                    Dim detailinformation1 As String = ""
                                                    pagesource = getPageSource(urlpageno)
                                                    If pagesource = "" Then
                                                        pagesource = getPageSource(urlpageno)
                                                    End If
                                                    If pagesource = "" Then
                                                        pagesource = getPageSource(urlpageno)
                                                    End If
                                                    If pagesource = "" Then
                                                        pagesource = getPageSource(urlpageno)
                                                    End If
                                                    If pagesource = "" Then
                                                        pagesource = getPageSource(urlpageno)
                                                    End If
                                                    If pagesource = "" Then
                                                        pagesource = getPageSource(urlpageno)
                                                    End If
                                                    If pagesource = "" Then
                                                        pagesource = getPageSource(urlpageno)
                                                    End If
                                                    If pagesource = "" Then
                                                        pagesource = getPageSource(urlpageno)
                                                    End If
                                                    If (pagesource.Contains("<h2>Sponsored Results</h2>") = False) And (pagesource.Contains("<b>All&nbsp;Listings</b>") = False) Then
                                                        detailinformation1 = "<b>All&nbsp;Listings</b>" + pagesource
                                                    End If
                                                    If pagesource.Contains("<b>All&nbsp;Listings</b>") Then
                                                        detailinformation1 = pagesource.Substring(pagesource.IndexOf("<b>All&nbsp;Listings</b>") + "<b>All&nbsp;Listings</b>".Length)
                                                    End If
                                                    listings = getArray1(detailinformation1, "<h3 class=")
                                                    superpagesDetailInfo(listings, urlpageno, strkey, strCity, strState)
                                                    j1 = j1 + 15
                                                    If (flgStop = False) Then
                                                        rtburl.Text = "Process Stoped!!"
                                                        Exit Sub
                                                    End If
                                                Next
[loop]:

                                            End If
                                        End If
                                    End If

                                Next
                            End If
                        Next
                    End If
                End If
            End If
            ' A stopped run ends here without the catch, so BtnStart_Click's "All data collected"
            ' message is held back by the cleared flag.
            If (flgStop = False) Then
                rtburl.Text = "Process Stoped!!"
                Exit Sub
            End If
        Catch ex As Exception
            ' Any exception ends the whole run. The message stays on screen because clearing
            ' flgStop stops BtnStart_Click from overwriting it.
            rtburl.Text = ex.Message
            flgStop = False
        End Try

    End Sub
#End Region
#Region "GetArray"
    ''' <summary>
    ''' Splits source at every occurrence of startstr. Existing "~" characters are removed first so
    ''' that only the replaced markers cause splits. n markers give n + 1 elements; for example,
    ''' "a&lt;h3 class=x&lt;h3 class=y" gives "a", "x", "y". If source is Nothing, the exception is
    ''' caught and Nothing is returned.
    ''' </summary>
    Public Function getArray1(ByVal source As String, ByVal startstr As String)
        Dim tempArr() As String = Nothing
        Try
            source = source.Replace("~", "")

            source = source.Replace(startstr, "~")
            tempArr = source.Split("~")
        Catch ex As Exception
        End Try
        Return tempArr
    End Function
#End Region
#Region "superpages Detail Info And Insert Into DataBase"
    ''' <summary>
    ''' Turns each listing block, from index 1, into one stored record: phones, fax, name, address
    ''' parts, zip and website, then email addresses from the website. It updates the counters and
    ''' labels and inserts the record unless it is a duplicate or a trial limit is reached. The
    ''' ByRef parameters reach insert1 unchanged except for strCategory, which insert1 rewrites. Any
    ''' exception abandons the remaining blocks of this page without a message.
    ''' </summary>
    Public Sub superpagesDetailInfo(ByRef restarr As String(), ByRef siteurl As String, ByRef strCategory As String, ByRef strLocation As String, ByRef strState As String)
        Try
            For i As Integer = 1 To restarr.Length - 1
                Dim phnoarr(), phno, fax, cname, street, website, emails As String
                phnoarr = Nothing
                phno = ""
                fax = ""
                cname = ""
                street = ""
                website = ""
                Dim emailarray As New ArrayList
                emails = ""
                Dim city As String = ""
                Dim pagesource As String = ""

                Dim state As String = ""
                Dim zipcode As String = ""

                ' Counted before any field is read, so lblsearching includes listings that are
                ' later skipped or fail.
                intsearching = intsearching + 1
                lblsearching.Text = intsearching
                If (flgStop = False) Then
                    rtburl.Text = "Process Stoped!!"
                    Exit Sub
                End If


                ' Each phone span becomes its own element. Every number not marked "(fax)" is
                ' appended to a comma list kept for now in street; for example, numbers A and B
                ' give ",A,B", trimmed to "A,B". Only the last fax span found is kept.
                phnoarr = getArray1(restarr(i), "<span class=""phonetxt""")
                For p As Integer = 1 To phnoarr.Length - 1
                    If phnoarr(p).Contains("(fax)") = False Then
                        phno = getSubString(phnoarr(p), ">", "</span>")
                        street += "," + phno
                    Else
                        fax = getSubString(phnoarr(p), ">", "</span>")
                        fax = fax.Replace("(fax)", "")
                    End If
                Next
                phno = street.TrimStart(",")
                phno = replaceStr(phno)
                fax = replaceStr(fax)

                ' The name runs from the first ">" of the block, the end of the heading tag, to
                ' the first closing anchor. Any anchor opening tag caught in between is removed by
                ' replaceStr.
                cname = getSubString(restarr(i), ">", "</a>")
                cname = replaceStr(cname)
                If (flgStop = False) Then
                    rtburl.Text = "Process Stoped!!"
                    Exit Sub
                End If

                ' The address paragraph is cut just before the zip span, and its line breaks
                ' become commas. If a marker is missing, the Substring call throws, the exception
                ' is swallowed, and street keeps whatever was cut so far.
                street = getSubString(restarr(i), "<p class=""address""", "</p")

                Try
                    street = street.Substring(street.IndexOf(">") + ">".Length)
                    street = street.Substring(0, street.IndexOf("<span class=""zipval"""))
                    street = street.Replace("<br/>", ",")
                Catch ex As Exception
                End Try
                street = replaceStr(street)
                Dim temp() As String = Nothing
                ' The comma-separated parts decide the split. Exactly two parts are read as city
                ' and state, and street is emptied. Otherwise the last part is the state, the one
                ' before it the city, and the rest the street. For example, "12 Main St,
                ' Springfield, IL" gives state "IL", city "Springfield" and street "12 Main St".
                temp = street.Split(",")
                zipcode = getSubString(restarr(i), "postalCode"">", "</span>")
                zipcode = replaceStr(zipcode)
                If temp.Length = 2 Then

                    city = temp(0)
                    city = replaceStr(city)

                    state = temp(1)
                    state = replaceStr(state).TrimEnd
                    street = ""
                Else
                    If (street.LastIndexOf(",") <> -1) Then
                        state = street.Substring(street.LastIndexOf(",")).Trim()
                        ' Replace removes every occurrence of the matched segment, not only the
                        ' last one, and the segment still includes its leading comma at this
                        ' point.
                        street = street.Replace(state, "")
                        state = state.Replace(",", "")
                    Else
                        state = ""
                    End If

                    state = replaceStr(state)
                    If (street.LastIndexOf(",") <> -1) Then
                        city = street.Substring(street.LastIndexOf(",")).Trim()
                        street = street.Replace(city, "")
                        city = city.Replace(",", "")
                    Else
                        city = ""
                    End If
                    city = replaceStr(city)
                    street = replaceStr(street)
                    street = replaceStr(street)
                End If

                If (flgStop = False) Then
                    rtburl.Text = "Process Stoped!!"
                    Exit Sub
                End If
                Dim itemArr() As String = Nothing
                ' The website link is looked for in the last block after a "nowrap" div. When the
                ' link text reads "Visit Web Site", the text before "http:" is taken instead.
                itemArr = getArray1(restarr(i), "<div style=""white-space: nowrap;"">")
                If itemArr.Length = 3 Then
                    website = getSubString(itemArr(2), ">", "</a>")
                ElseIf itemArr.Length = 2 Then
                    website = getSubString(itemArr(1), ">", "</a>")
                ElseIf itemArr.Length = 1 Then
                    website = getSubString(itemArr(0), "<a class=""url""", "</a></div>")
                End If
                ' LastIndexOf gives -1 when there is no ">", so the +1 keeps the whole string.
                website = website.Substring(website.LastIndexOf(">") + 1).Trim
                website = replaceStr(website)
                If (website = "Visit Web Site") Then
                    website = getSubString(If(itemArr.Length = 1, itemArr(0), itemArr(1)), "<a class=""url""", "http:")
                    website = replaceStr(website)
                End If
                If (website <> "") Then
                    website = getSubString(restarr(i), "&amp;LOC=http://", """")

                    If (website = "") Then
                        website = "N/A"
                    Else
                        website = "http://" & replaceStr(website)
                    End If

                End If
                ' With website "N/A", the fetch fails inside getPageSource and returns "", so no
                ' addresses are found.
                If (website <> "") Then
                    emailarray = getPageDetails(website)
                    For email As Integer = 0 To emailarray.Count - 1
                        Dim listed = LCase(emails).Contains(LCase(emailarray.Item(email)))
                        If listed = False Then
                            emails += "," & emailarray(email)
                        End If
                    Next
                    emails = emails.TrimStart(",")
                End If
                If flgStop = False Then
                    rtburl.Text = "Process Stoped!!"
                    Exit Sub
                End If
                If phno = "" Then

                    phno = "N/A"
                End If
                If emails = "" Then
                    emails = "N/A"
                End If
                ' Counters are raised only for fields holding a real value.
                If (website <> "N/A") Then
                    intwebsite = intwebsite + 1
                End If
                If (cname <> "N/A" And cname <> "") Then
                    intname = intname + 1
                End If
                If (phno <> "N/A") Then
                    intphonenumber = intphonenumber + 1
                End If
                lblphoneno.Text = intphonenumber
                intsearched = intsearched + 1
                lblsearched.Text = intsearched
                lblname.Text = intname
                lblwebsite.Text = intwebsite
                intmatchlisting = intsearched
                ' Here the joined email list is the second argument and is matched against the
                ' stored Websites column; insert1 checks again using the website itself.
                If (checkForDuplicate(phno, emails) > 0) Then
                Else
                    ' Trial limits: more than 60 rows already stored, or more than 21 listings
                    ' handled this run, shows a message and clears flgStop instead of inserting.
                    ' The check after this block then ends the loop.
                    If ScrapModule.trialflag = True Then
                        If CheckData() > 60 Then
                            MessageBox.Show("Your Trial period has expired, Please purchase the full version!", "Postcard Lead Generator", MessageBoxButtons.OK)
                            flgStop = False
                        ElseIf intmatchlisting > 21 Then
                            MessageBox.Show("This is Trial Version mode.", "Postcard Lead Generator", MessageBoxButtons.OK)
                            flgStop = False
                        Else
                            Call insert1(phno, emails, cname, siteurl, fax, street, city, state, zipcode, website, strCategory, strLocation, strState)
                        End If

                    Else
                        Call insert1(phno, emails, cname, siteurl, fax, street, city, state, zipcode, website, strCategory, strLocation, strState)
                    End If
                End If
                If (flgStop = False) Then
                    rtburl.Text = "Process Stoped!!"
                    Exit Sub
                End If
            Next

        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "insert into Database Method"
    ''' <summary>
    ''' Stores one listing as a MainScrapping row. It returns early when the run is stopped or when
    ''' checkForDuplicate finds the phone or website already stored. The nine "?" placeholders are
    ''' bound in the order the parameters are added, which must match the column list. Failures are
    ''' swallowed after the connection is closed.
    ''' </summary>
    Public Sub insert1(ByRef Phone As String, ByRef EmailAddress As String, ByRef Title As String, ByRef URL As String, ByRef Fax As String, ByRef Street As String, ByRef City As String, ByRef State As String, ByRef Zip As String, ByRef SiteURL As String, ByRef strCategory As String, ByRef strLocation As String, ByRef strState As String)
        Dim objcon As New System.Data.OleDb.OleDbConnection
        Try
            Dim strsql As String
            If flgStop = False Then
                rtburl.Text = "Process Stoped!!"
                Exit Sub
            End If
            If (checkForDuplicate(Phone, SiteURL) > 0) Then

                Exit Sub
            End If
            Dim strconstring As String = Application.StartupPath & "\PostCard.mdb"
            Application.DoEvents()
            Dim strCon As String
            Dim objcmd As OleDb.OleDbCommand
            strCon = "Provider=Microsoft.Jet.OLEDB.4.0;data source=" & strconstring
            objcon = New System.Data.OleDb.OleDbConnection(strCon)
            Application.DoEvents()
            ' strCategory is ByRef through superpagesDetailInfo back to Superpages' strkey, so
            ' this rewrite also changes the caller's variable. In keyword mode, later URLs built
            ' from that variable carry a space wherever a "+" was.
            strCategory = strCategory.Replace("+", " ")
            strsql = "insert into MainScrapping(BName,Street,PhNo,Websites,City,Zip,Category,Location,State) values (?,?,?,?,?,?,?,?,?)"
            objcmd = New OleDb.OleDbCommand(strsql, objcon)
            objcmd.CommandType = System.Data.CommandType.Text
            objcmd.Parameters.AddWithValue("@BName", If(Title, ""))
            objcmd.Parameters.AddWithValue("@Street", If(Street, ""))
            objcmd.Parameters.AddWithValue("@PhNo", If(Phone, ""))
            objcmd.Parameters.AddWithValue("@Websites", If(SiteURL, ""))
            objcmd.Parameters.AddWithValue("@City", If(City, ""))
            objcmd.Parameters.AddWithValue("@Zip", If(Zip, ""))
            objcmd.Parameters.AddWithValue("@Category", If(strCategory, ""))
            objcmd.Parameters.AddWithValue("@Location", If(strLocation, ""))
            objcmd.Parameters.AddWithValue("@State", If(strState, ""))
            objcon.Open()
            objcmd.ExecuteNonQuery()
            objcon.Close()
        Catch ex As Exception
            objcon.Close()
        End Try
    End Sub
#End Region
#Region "First regular expression match"
    ''' <summary>
    ''' Case-sensitive first match. It returns "" when nothing matches, which getPageDetails uses to
    ''' detect missing links.
    ''' </summary>
    Public Function firstMatch(ByVal sor As String, ByVal patern As String)
        Dim match As Match = Regex.Match(sor, patern)
        Return match.Value
    End Function
#End Region
#Region "email Extraction Expression"
    ''' <summary>
    ''' Returns every address-shaped match in page order, duplicates included. For example, "mail
    ''' info@acme-co.com now" yields "info@acme-co.com": "info", "@", "acme", "-co", then ".com". On
    ''' an exception the function reaches its end without a Return and so returns Nothing.
    ''' </summary>
    Public Function findEmailAddress(ByVal source As String)
        Dim matchlist As New ArrayList
        Try
            Dim match As Match


            Dim regExpr As String = "\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*"
            Dim r As New Regex(regExpr, RegexOptions.IgnoreCase)
            match = r.Match(source)
            While match.Success
                Dim matchVal As String = match.Value
                matchlist.Add(matchVal)
                match = match.NextMatch
            End While
            Return matchlist
        Catch

        End Try
    End Function
#End Region
#Region "Email Extraction from web site"
    Public Function getPageDetails(ByVal url As String) As ArrayList
        Try
            Dim homeSource, aboutUrl, contactUrl As String
            Dim emails, contactEmails, homeEmails As ArrayList
            Dim host As String
            homeSource = getPageSource(url)

            host = firstMatch(url, "//[^/]*")

            ' Only an anchor whose text begins with "about" or "contact" in any case, with no
            ' nested tag, counts, and only a double-quoted href is read.
            aboutUrl = firstMatch(firstMatch(homeSource, "<[Aa][^>]*>[Aa][Bb][Oo][Uu][Tt][^<]*</[Aa]>"), "[Hh][Rr][Ee][Ff]=""[^""]*")
            contactUrl = firstMatch(firstMatch(homeSource, "<[Aa][^>]*>[Cc][Oo][Nn][Tt][Aa][Cc][Tt][^<]*</[Aa]>"), "[Hh][Rr][Ee][Ff]=""[^""]*")


            aboutUrl = Regex.Replace(aboutUrl, "[Hh][Rr][Ee][Ff]=""", "")
            contactUrl = Regex.Replace(contactUrl, "[Hh][Rr][Ee][Ff]=""", "")

            If aboutUrl.StartsWith("http") Then
                ' Already a full address.
            ElseIf aboutUrl.StartsWith("/") Then
                If host <> "" Then
                    aboutUrl = "http:" & host & aboutUrl
                Else
                    aboutUrl = url
                End If
            ElseIf (aboutUrl.StartsWith("www")) Then
                aboutUrl = "http://" & aboutUrl
            Else
                If aboutUrl <> "" Then
                    aboutUrl = "http:" & host & "/" & aboutUrl
                End If
            End If

            If contactUrl.StartsWith("http") Then
                ' Already a full address.
            ElseIf contactUrl.StartsWith("/") Then
                If (host <> "") Then
                    contactUrl = "http:" & host & contactUrl
                Else
                    contactUrl = url
                End If
            ElseIf contactUrl.StartsWith("www") Then
                contactUrl = "http://" & contactUrl
            Else
                If contactUrl <> "" Then
                    contactUrl = "http:" & host & "/" & contactUrl
                End If
            End If

            Dim aboutSource, contactSource As String
            aboutSource = ""

            ' Pages whose links were not found are never fetched, and their email search runs on
            ' "".
            If aboutUrl <> "" Then
                aboutSource = getPageSource(aboutUrl)
            End If
            contactSource = ""
            If contactUrl <> "" Then
                contactSource = getPageSource(contactUrl)
            End If
            emails = findEmailAddress(aboutSource)
            contactEmails = findEmailAddress(contactSource)
            homeEmails = findEmailAddress(homeSource)
            For i As Integer = 0 To contactEmails.Count - 1
                emails.Add(contactEmails.Item(i))
            Next
            For j As Integer = 0 To homeEmails.Count - 1
                emails.Add(homeEmails.Item(j))
            Next
            Return emails
        Catch ex As Exception
        End Try
    End Function
#End Region
#Region "Check Data"
    ''' <summary>
    ''' Counts every stored MainScrapping row, not only rows from this run; the trial checks compare
    ''' the count with 60. It returns 0 on any failure.
    ''' </summary>
    Public Function CheckData() As Integer
        Dim objcon As New System.Data.OleDb.OleDbConnection
        Try
            Dim strsql As String
            Dim strconstring As String = Application.StartupPath & "\PostCard.mdb"
            Application.DoEvents()
            Dim strCon As String
            Dim objcmd As OleDb.OleDbCommand
            Dim numcount As Integer
            strCon = "Provider=Microsoft.Jet.OLEDB.4.0;data source=" & strconstring
            objcon = New System.Data.OleDb.OleDbConnection(strCon)
            Application.DoEvents()
            strsql = "select count(*) from MainScrapping"
            objcmd = New OleDb.OleDbCommand(strsql, objcon)
            objcmd.CommandType = System.Data.CommandType.Text
            objcon.Open()
            numcount = Convert.ToInt16(objcmd.ExecuteScalar())
            objcon.Close()
            Return numcount
        Catch ex As Exception
            objcon.Close()
            Return 0
        End Try
    End Function
#End Region
#Region "Checking Duplicate Records "
    ''' <summary>
    ''' Chooses the duplicate test by which values are present. A phone of "N/A" matches on Websites
    ''' only, and a website of "N/A" matches on PhNo only. Otherwise a match on either column counts
    ''' as a duplicate. When both are "N/A", the first branch runs and counts stored rows whose
    ''' Websites is "N/A". It returns 0 on any failure.
    ''' </summary>
    Public Function checkForDuplicate(ByVal Phone As String, ByVal Websites As String)
        Dim objcon As New System.Data.OleDb.OleDbConnection
        Try
            Dim strsql As String
            Dim strconstring As String = Application.StartupPath & "\PostCard.mdb"
            Application.DoEvents()
            Dim strCon As String
            Dim objcmd As OleDb.OleDbCommand
            Dim numcount As Integer
            strCon = "Provider=Microsoft.Jet.OLEDB.4.0;data source=" & strconstring
            objcon = New System.Data.OleDb.OleDbConnection(strCon)
            Application.DoEvents()
            If Phone = "N/A" Then
                strsql = "select count(*) from MainScrapping where Websites =?"
                objcmd = New OleDb.OleDbCommand(strsql, objcon)
                objcmd.Parameters.AddWithValue("@Websites", If(Websites, ""))
            ElseIf (Websites = "N/A") Then
                strsql = "select count(*) from MainScrapping where PhNo =?"
                objcmd = New OleDb.OleDbCommand(strsql, objcon)
                objcmd.Parameters.AddWithValue("@PhNo", If(Phone, ""))
            Else
                strsql = "select count(*) from MainScrapping where PhNo=? or Websites =?"
                objcmd = New OleDb.OleDbCommand(strsql, objcon)
                objcmd.Parameters.AddWithValue("@PhNo", If(Phone, ""))
                objcmd.Parameters.AddWithValue("@Websites", If(Websites, ""))
            End If

            objcmd.CommandType = System.Data.CommandType.Text
            objcon.Open()
            numcount = Convert.ToInt16(objcmd.ExecuteScalar())
            objcon.Close()
            Return numcount
        Catch ex As Exception
            objcon.Close()
            Return 0
        End Try
    End Function
#End Region
#Region "btnstop_click Event"
    ''' <summary>
    ''' Takes effect at the next flag check in the running loop; this handler can run only during
    ''' one of the run's DoEvents calls.
    ''' </summary>
    Private Sub BtnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStop.Click
        flgStop = False

    End Sub
#End Region
#Region "btnstart_click Event"
    Private Sub BtnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStart.Click
        Dim registrationkey, productkey As String
        ' Reset first so that only a fresh stop, a trial limit or an exception can end the coming
        ' run early.
        flgStop = True
        registrationkey = DbOpration.getregisrationkey()
        productkey = DbOpration.getprocuctkey()
        Dim flg As Boolean
        flg = (DbOpration.valication(productkey, registrationkey))
        If (flg = True) Then
            ScrapModule.trialflag = False
        Else
            ' An unregistered copy runs in trial mode, after the activation dialog has been shown
            ' modally.
            ScrapModule.trialflag = True
            Dim objr As New Dialog1
            objr.ShowDialog()
        End If
        If ScrapModule.trialflag = True Then
            ' When the stored-row limit is already passed, the flag is cleared here and Superpages
            ' stops at its first check, after the selection prompts in category mode.
            If CheckData() > 60 Then
                MessageBox.Show("Your Trial period has expired, Please purchase the full version!", "Postcard Lead Generator", MessageBoxButtons.OK)
                flgStop = False
            End If
        End If
        rtburl.Text = ""
        lblsearching.Text = "0"
        lblsearched.Text = "0"
        lblname.Text = "0"
        lblwebsite.Text = "0"
        lblphoneno.Text = "0"
        ' The whole run executes on the UI thread; the form responds only through the DoEvents
        ' calls inside it, so Start is off until the run returns.
        BtnStart.Enabled = False
        Superpages(txtkeywords.Text.Trim)
        BtnStart.Enabled = True
        ' Set once Superpages returns, unless the run was stopped: the stop message stays.
        If flgStop Then rtburl.Text = "All data collected"
    End Sub
#End Region

#Region "LoadCategory"
    ''' <summary>
    ''' Fills the category tree once: one top node per main category, with Text set to its name and
    ''' Name to its ID, and one child per subcategory, with its name as both Text and Name. Each
    ''' main category needs its own query, with the ID from the first query placed into the SQL
    ''' text. Any exception leaves the tree partly filled. With no declared type it returns 0 when
    ''' the tree was already filled and Nothing otherwise.
    ''' </summary>
    Public Function LoadCategory()
        trvcategories.Visible = True
        If trvcategories.Nodes.Count > 0 Then
            Return 0
        End If
        Try
            Dim cmdText As String = "select MainCategoryID,MainCategory from MstMainCategory"
            Dim strconstring As String = Application.StartupPath & "\PostCard.mdb"
            Application.DoEvents()
            Dim strCon As String = "Provider=Microsoft.Jet.OLEDB.4.0;data source=" & strconstring
            Dim DS As New DataSet
            Dim DMview As New OleDb.OleDbDataAdapter(cmdText, strCon)
            DMview.Fill(DS)
            Dim CIDTable As DataTable = DS.Tables(0)
            If IsNothing(CIDTable) Then
                Exit Function
            End If
            For i As Integer = 0 To CIDTable.Rows.Count - 1
                Dim nodMain As New TreeNode
                With nodMain
                    .Text = CIDTable.Rows(i)(1).ToString()
                    .Name = CIDTable.Rows(i)(0).ToString()
                End With
                trvcategories.Nodes.Add(nodMain)
                Dim cmdText1 As String = "SELECT " & _
                    "MstCategory.CateID, " & _
                    "MstCategory.MainCate, " & _
                    "MstCategory.SubCate, " & _
                    "MstCategory.CateURL, " & _
                    "MstMainCategory.MainCategoryID, " & _
                    "MstMainCategory.MainCategory " & _
                    "FROM MstCategory, " & _
                    "MstMainCategory " & _
                    "where MstMainCategory.MainCategoryID=MstCategory.MainCate and MstCategory.MainCate=" & CIDTable.Rows(i)(0).ToString() & ""
                Dim DS1 As New DataSet
                Dim DMview1 As New OleDb.OleDbDataAdapter(cmdText1, strCon)
                DMview1.Fill(DS1)
                Dim CIDTable1 As DataTable = DS1.Tables(0)
                If IsNothing(CIDTable1) Then
                    Exit Function
                End If
                For j As Integer = 0 To CIDTable1.Rows.Count - 1
                    Dim nodMain1 As New TreeNode
                    With nodMain1
                        .Text = CIDTable1.Rows(j)(2).ToString()
                        .Name = CIDTable1.Rows(j)(2).ToString()
                    End With
                    ' IndexOf finds the node just added, so each child goes under its own main
                    ' category.
                    trvcategories.Nodes(trvcategories.Nodes.IndexOf(nodMain)).Nodes.Add(nodMain1)
                Next
            Next
        Catch ex As Exception
        End Try
    End Function
#End Region
#Region "LoadLocation"
    ''' <summary>
    ''' Fills the location tree once. State nodes show the full state name but take the short name
    ''' as Name, which Superpages detects by its length of two. City nodes use the location name as
    ''' both Text and Name. Any exception leaves the tree partly filled.
    ''' </summary>
    Public Sub LoadLocation()
        trvlocation.Visible = True
        If trvlocation.Nodes.Count > 0 Then
            Return
        End If
        Try
            Dim cmdText As String = "select StateID,StateName,sStateName from MstState"
            Dim strconstring As String = Application.StartupPath & "\PostCard.mdb"
            Application.DoEvents()
            Dim strCon As String = "Provider=Microsoft.Jet.OLEDB.4.0;data source=" & strconstring
            Dim DS As New DataSet
            Dim DMview As New OleDb.OleDbDataAdapter(cmdText, strCon)
            DMview.Fill(DS)
            Dim CIDTable As DataTable = DS.Tables(0)
            If IsNothing(CIDTable) Then
                Exit Sub
            End If
            For i As Integer = 0 To CIDTable.Rows.Count - 1
                Dim nodMain As New TreeNode
                With nodMain
                    .Text = CIDTable.Rows(i)(1).ToString()
                    .Name = CIDTable.Rows(i)(2).ToString()
                End With


                trvlocation.Nodes.Add(nodMain)
                Dim cmdText1 As String = "SELECT " & _
                    "MstLocation.LocationID, " & _
                    "MstLocation.Location, " & _
                    "MstLocation.StateID, " & _
                    "MstLocation.LocationURL," & _
                    "MstState.StateURL " & _
                    "FROM MstLocation " & _
                    "INNER JOIN MstState ON (MstLocation.StateID = MstState.StateID) " & _
                    "where MstLocation.StateID=" & CIDTable.Rows(i)(0).ToString() & ""
                Dim DS1 As New DataSet
                Dim DMview1 As New OleDb.OleDbDataAdapter(cmdText1, strCon)
                DMview1.Fill(DS1)
                Dim CIDTable1 As DataTable = DS1.Tables(0)
                If IsNothing(CIDTable1) Then
                    Exit Sub
                End If
                For j As Integer = 0 To CIDTable1.Rows.Count - 1
                    Dim nodMain1 As New TreeNode
                    With nodMain1
                        .Text = CIDTable1.Rows(j)(1).ToString()
                        .Name = CIDTable1.Rows(j)(1).ToString()
                    End With
                    trvlocation.Nodes(trvlocation.Nodes.IndexOf(nodMain)).Nodes.Add(nodMain1)
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub
#End Region

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        ' Ends the process at once with exit code 1, without the normal form close that the Exit
        ' menu item goes through.
        Environment.Exit(1)
    End Sub
    '****************************************************************************************************************************************************
    '*******************************************************Change SelectAll to UNSelect all in TreeView*************************************************
    '****************************************************************************************************************************************************
#Region "CheckBox Process"
    ''' <summary>
    ''' Sets two levels directly. Each assignment also raises AfterCheck, which cascades the same
    ''' value to every node below.
    ''' </summary>
    Private Sub btnselectcategoriesall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnselectcategoriesall.Click
        Dim i, j As Integer
        For i = 0 To trvcategories.Nodes.Count - 1
            trvcategories.Nodes(i).Checked = True
            For j = 0 To trvcategories.Nodes(i).Nodes.Count - 1
                trvcategories.Nodes(i).Nodes(j).Checked = True
            Next
        Next
    End Sub
    Private Sub btnunselectcategoriesall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnunselectcategoriesall.Click
        Dim i, j As Integer
        For i = 0 To trvcategories.Nodes.Count - 1
            trvcategories.Nodes(i).Checked = False
            For j = 0 To trvcategories.Nodes(i).Nodes.Count - 1
                trvcategories.Nodes(i).Nodes(j).Checked = False
            Next
        Next
    End Sub
    Private Sub btnselectalllocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnselectalllocation.Click
        Dim i, j As Integer
        For i = 0 To trvlocation.Nodes.Count - 1
            trvlocation.Nodes(i).Checked = True
            For j = 0 To trvlocation.Nodes(i).Nodes.Count - 1
                trvlocation.Nodes(i).Nodes(j).Checked = True
            Next
        Next
    End Sub
    Private Sub btnunselectalllocations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnunselectalllocations.Click
        Dim i, j As Integer
        For i = 0 To trvlocation.Nodes.Count - 1
            trvlocation.Nodes(i).Checked = False
            For j = 0 To trvlocation.Nodes(i).Nodes.Count - 1
                trvlocation.Nodes(i).Nodes(j).Checked = False
            Next
        Next
    End Sub
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim obj As New Search
        obj.Show()
    End Sub
#End Region
    '*********************************************************************************************************************
    '************************************************LOCATION AND CATEGORY CHECKBOXES*************************************
    '*********************************************************************************************************************
#Region "Treeview"
    ''' <summary>
    ''' Depth-first walk returning Names with each parent ahead of its descendants. For example, an
    ''' unchecked state "IL" with a checked city "Springfield" gives "IL", "Springfield", which lets
    ''' Superpages read the state before its cities.
    ''' </summary>
    Private Function GetCheck(ByVal node As TreeNodeCollection) As ArrayList
        Dim catarray As New ArrayList
        For Each aTreeNode As TreeNode In node
            Dim checkedBelow As ArrayList = GetCheck(aTreeNode.Nodes)
            ' A node with checked nodes below it is listed too, ahead of them.
            If aTreeNode.Checked Or checkedBelow.Count > 0 Then
                catarray.Add(aTreeNode.Name)
            End If
            catarray.AddRange(checkedBelow)
        Next
        Return catarray
    End Function
    Private Sub trvcategories_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvcategories.AfterCheck
        ' Checking or unchecking a node gives all its descendants the same state. Each child
        ' assignment raises AfterCheck again for that child.
        If e.Node.Checked Then CheckNode(e.Node.Nodes) Else UnCheckNode(e.Node.Nodes)
    End Sub
    ''' <summary>
    ''' The returned node is Nothing in every case, since only Nothing is ever passed up; the work
    ''' is done by the Checked assignments.
    ''' </summary>
    Public Function CheckNode(ByVal _nodeCollection As TreeNodeCollection) As TreeNode
        Dim _node As TreeNode
        For Each _node In _nodeCollection
            _node.Checked = True
            Dim result As TreeNode = CheckNode(_node.Nodes)
            If Not result Is Nothing Then
                Return result
            End If
        Next
        Return Nothing
    End Function
    Public Function UnCheckNode(ByVal _nodeCollection As TreeNodeCollection) As TreeNode
        Dim _node As TreeNode
        For Each _node In _nodeCollection
            _node.Checked = False
            Dim result As TreeNode = UnCheckNode(_node.Nodes)
            If Not result Is Nothing Then
                Return result
            End If
        Next
        Return Nothing
    End Function
    Private Sub trvcategories_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvcategories.AfterSelect
    End Sub
    Private Sub trvlocation_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvlocation.AfterCheck
        ' Same cascade as the category tree, so checking a state selects all its cities.
        If e.Node.Checked Then CheckNode(e.Node.Nodes) Else UnCheckNode(e.Node.Nodes)
    End Sub
#End Region

    Private Sub btnOtherTools_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOtherTools.Click
        ' Opens the address in the default browser through the shell.
        System.Diagnostics.Process.Start("http://www.vendorsite.example/")
    End Sub

    Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        Dim objr As New Dialog1
        ' Modal here, while the menu item below opens the same dialog without blocking the form.
        objr.ShowDialog()
    End Sub
    Private Sub txtSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSupport.Click
        ' A mailto target makes the shell open the default mail program.
        System.Diagnostics.Process.Start("Mailto:support@vendorsite.example")
    End Sub
    Private Sub ActivteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActivteToolStripMenuItem.Click
        Dim objr As New Dialog1
        objr.Show()
    End Sub
    Private Sub BuyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        System.Diagnostics.Process.Start("http://www.vendorsite.example")
    End Sub
    Private Sub SupportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupportToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.vendorsite.example")
    End Sub
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.vendorsite.example")
    End Sub
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Closes through the normal form sequence, which raises FormClosing, unlike BtnExit.
        Me.Close()
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub
End Class
