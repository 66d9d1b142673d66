' Reads an RSS feed when the form loads and shows up to five items in FlowLayoutPanel1, each as a
' date label, a title label and a "click here" link. LoadControls builds these controls in feed
' order and stores each item's URL in its link's Tag. LinkClicked reads that Tag back when a link
' is clicked. Any exception while loading is swallowed, so a bad item ends the loop and leaves the
' panel holding only the items added before it.
Imports System.xml
Imports JalnoRen.Business
Imports System.Data.SqlClient
Imports NortaNix
Imports JalnoRen.SasControls
Imports EVDEREL
Imports JalnoRen

<System.CLSCompliant(False)> _
Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadControls()
    End Sub

    Private Sub LoadControls()
        Try

            Dim link As String = "http://forum.example/default.aspx?g=rsstopic&pg=4&ft=0&f=10"
            Dim c As New RSSChannel(link)

            Dim articles As Xml.XmlNodeList = c.GetXMLDoc("rss/channel/item")
            Dim i As Integer = 0
            For Each xmlArticle As Xml.XmlNode In articles

                Dim item As New RSSItem()

                With item
                    i += 1
                    Dim strTitle As String = xmlArticle.SelectSingleNode("title").InnerText
                    Dim pubDate As String = xmlArticle.SelectSingleNode("pubDate").InnerText
                    Dim strLink As String = xmlArticle.SelectSingleNode("link").InnerText

                    Dim strArray() As String
                    ' The first split drops the weekday before the comma, and the second keeps
                    ' only the text before the first "-". For example, "Mon, 05 Jun 2006 10:00:00
                    ' -0500" becomes " 05 Jun 2006 10:00:00 ". A pubDate without a comma makes
                    ' strArray(1) fail, and the outer Catch then ends the whole loop.
                    strArray = Split(pubDate, ",", 2)
                    strArray = Split(strArray(1), "-", 2)

                    ' The string is converted to Date implicitly, so unparsable text throws here
                    ' and also stops the loop.
                    Dim dt1 As Date = strArray(0)
                    Dim thisTimeZone As TimeZone = TimeZone.CurrentTimeZone

                    Dim objDate As New System.Windows.Forms.Label
                    objDate.AutoSize = True
                    objDate.Text = dt1.ToLongDateString & " " & dt1.ToLongTimeString
                    objDate.ForeColor = Color.FromArgb(149, 144, 140)
                    objDate.Font = New Font("Arial", 7, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

                    Me.FlowLayoutPanel1.Controls.Add(objDate)

                    Dim objItemText As New System.Windows.Forms.Label

                    objItemText.AutoSize = True
                    objItemText.Text = strTitle
                    objItemText.Font = New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

                    ' The prefix tests are lowercased, so titles match in any case: update notices
                    ' are shown in red, FAQ and training items in blue, and all other titles in
                    ' black.
                    If strTitle.ToLower.StartsWith("update available:") Then
                        objItemText.ForeColor = Color.FromArgb(192, 0, 0)
                    ElseIf strTitle.ToLower.StartsWith("new faq:") Or strTitle.ToLower.StartsWith("new training tidbit:") Then
                        objItemText.ForeColor = Color.FromArgb(0, 85, 149)
                    Else

                        objItemText.ForeColor = Color.Black
                    End If

                    Me.FlowLayoutPanel1.Controls.Add(objItemText)

                    Dim objItemLink As New LinkLabel

                    objItemLink.Text = "click here"
                    ' The URL travels in Tag so that one shared LinkClicked handler can serve
                    ' every generated link.
                    objItemLink.Tag = strLink
                    objItemLink.Font = New Font("Arial", 9, FontStyle.Underline, GraphicsUnit.Point, CType(0, Byte))
                    objItemLink.LinkColor = Color.FromArgb(0, 85, 149)
                    AddHandler objItemLink.LinkClicked, AddressOf LinkClicked

                    Me.FlowLayoutPanel1.Controls.Add(objItemLink)

                    ' i is counted once per item, so the loop stops right after the fifth item has
                    ' been added.
                    If i >= 5 Then
                        Exit For
                    End If

                End With
            Next

        Catch exError As Exception


        End Try
    End Sub



    ''' <summary>
    ''' Besides the generated links, this also handles the designer's LinkLabel1. A missing Tag
    ''' makes ToString throw, and the empty Catch ignores it.
    ''' </summary>
    Private Sub LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            Dim link As LinkLabel = DirectCast(sender, LinkLabel)
            Dim target As Uri = Nothing
            ' Only absolute http or https URLs are opened, so any other scheme or relative text is
            ' ignored.
            If Uri.TryCreate(link.Tag.ToString(), UriKind.Absolute, target) AndAlso _
               (target.Scheme = Uri.UriSchemeHttp OrElse target.Scheme = Uri.UriSchemeHttps) Then
                System.Diagnostics.Process.Start(target.AbsoluteUri)
            End If
        Catch exError As Exception
        End Try
    End Sub

End Class
