Namespace Global.AltaTor.Quotes.Data

    ''' <summary>
    ''' The signatures, a 1-based list kept with the settings. Each has a name, a mail program,
    ''' the path its files are written to (path &amp; ".htm" and path &amp; ".txt"), its own quote
    ''' file ("" for the selected ones) and its template, in which the quote goes where the
    ''' placeholder stands. An index outside 1..Count is no signature.
    ''' </summary>
    Public Class Signature

        Public Enum eMailerType
            Manual
            MSOutlook
            Exchange
            OutlookExpress
            Thunderbird
            WindowsMail
        End Enum

        ''' <summary>
        ''' Html is the template as the editor shows it; Rich is that HTML and Other the plain
        ''' text, each with the quote in place of the placeholder.
        ''' </summary>
        Public Enum eSignatureType
            Html
            Rich
            Other
        End Enum

        Private Const CPlaceholder As String = "<Quote will be inserted here>"
        Private Const CNewSignature As String = "A new signature"

        Private mSettings As New Support.Settings

        Public ReadOnly Property Count() As Integer
            Get
                Return CInt(Val(mSettings.Read("Signatures")))
            End Get
        End Property

        Public Function Name(ByVal index As Integer) As String
            Return Field(index, "Name")
        End Function

        Public Function Exists(ByVal signatureName As String) As Boolean
            For Index As Integer = 1 To Count
                If String.Compare(Name(Index), signatureName, True) = 0 Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Manual adds a signature still to be named. A mail program gets one signature named
        ''' after it, written where that program reads it; 0 when it has one already.
        ''' </summary>
        Public Function Add(ByVal type As eMailerType, ByVal html As String, ByVal text As String, ByVal quote As String) As Integer
            Dim MailerName As String
            Dim Folder As String = ""

            Select Case type
                Case eMailerType.Manual
                    Return Add(CNewSignature, "", html, text, quote)
                Case eMailerType.MSOutlook, eMailerType.Exchange
                    MailerName = "Outlook"
                    Folder = mSettings.OutlookSignaturePath
                Case eMailerType.OutlookExpress
                    MailerName = "Outlook Express"
                Case eMailerType.Thunderbird
                    MailerName = "Thunderbird"
                Case Else
                    MailerName = "Windows Mail"
            End Select
            If Exists(MailerName) Then Return 0
            If Folder = "" Then Folder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & MailerName & "\"
            Return Add(MailerName, Folder & "Quotes", html, text, quote)
        End Function

        ''' <summary>
        ''' A signature named after the last part of the path, its files at that path.
        ''' </summary>
        Public Function Add(ByVal path As String, ByVal html As String, ByVal text As String, ByVal quote As String) As Integer
            Return Add(Quotes.LastPart(path), path, html, text, quote)
        End Function

        Public Sub Save(ByVal index As Integer, ByVal html As String, ByVal text As String, ByVal quote As String)
            If InRange(index) Then
                SetField(index, "Html", html)
                SetField(index, "Text", text)
                Write(index, quote)
            End If
        End Sub

        Public Function Read(ByVal type As eSignatureType, ByVal index As Integer, Optional ByVal quote As String = "") As String
            Select Case type
                Case eSignatureType.Html
                    Return Field(index, "Html")
                Case eSignatureType.Rich
                    ' The editor may hold the placeholder encoded or as it was typed.
                    Return Field(index, "Html").Replace(System.Web.HttpUtility.HtmlEncode(CPlaceholder), System.Web.HttpUtility.HtmlEncode(quote)).Replace(CPlaceholder, System.Web.HttpUtility.HtmlEncode(quote))
                Case Else
                    Return Field(index, "Text").Replace(CPlaceholder, quote)
            End Select
        End Function

        Public Function File(ByVal type As eSignatureType, ByVal index As Integer) As String
            If Field(index, "Path") = "" Then Return ""
            If type = eSignatureType.Other Then Return Field(index, "Path") & ".txt"
            Return Field(index, "Path") & ".htm"
        End Function

        Public Property QuoteFile(ByVal index As Integer) As String
            Get
                Return Field(index, "QuoteFile")
            End Get
            Set(ByVal value As String)
                If InRange(index) Then
                    SetField(index, "QuoteFile", value)
                    SetField(index, "QuotePos", "0")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Writes the files of the signature with this quote, or with the next one of its own
        ''' quote file when it has one.
        ''' </summary>
        Public Sub ChangeQuote(ByVal index As Integer, ByVal quote As String)
            Dim OwnFile As String = QuoteFile(index)
            Dim Pos As Integer

            If InRange(index) Then
                If OwnFile <> "" Then
                    Pos = CInt(Val(Field(index, "QuotePos")))
                    quote = Quotes.NextQuote(New String() {OwnFile}, OwnFile, Pos)
                    SetField(index, "QuotePos", CStr(Pos))
                End If
                Write(index, quote)
            End If
        End Sub

        ''' <summary>
        ''' Removes the signature and its files; the ones after it move up one place.
        ''' </summary>
        Public Sub Remove(ByVal index As Integer)
            If InRange(index) Then
                If File(eSignatureType.Rich, index) <> "" Then
                    IO.File.Delete(File(eSignatureType.Rich, index))
                    IO.File.Delete(File(eSignatureType.Other, index))
                End If
                For Index2 As Integer = index To Count - 1
                    For Each Item As String In New String() {"Name", "Path", "QuoteFile", "QuotePos", "Html", "Text"}
                        SetField(Index2, Item, Field(Index2 + 1, Item))
                    Next
                Next
                mSettings.Save("Signatures", CStr(Count - 1))
            End If
        End Sub

        Public Sub RemoveAll()
            For Index As Integer = Count To 1 Step -1
                Remove(Index)
            Next
        End Sub

        Private Function Add(ByVal signatureName As String, ByVal path As String, ByVal html As String, ByVal text As String, ByVal quote As String) As Integer
            Dim Index As Integer = Count + 1

            SetField(Index, "Name", signatureName)
            SetField(Index, "Path", path)
            SetField(Index, "QuoteFile", "")
            SetField(Index, "QuotePos", "0")
            SetField(Index, "Html", html)
            SetField(Index, "Text", text)
            mSettings.Save("Signatures", CStr(Index))
            Write(Index, quote)
            Return Index
        End Function

        Private Sub Write(ByVal index As Integer, ByVal quote As String)
            Dim Path As String = Field(index, "Path")

            If Path <> "" Then
                Directory.CreateDirectory(Path.Substring(0, Path.Length - Quotes.LastPart(Path).Length))
                IO.File.WriteAllText(File(eSignatureType.Rich, index), Read(eSignatureType.Rich, index, quote))
                IO.File.WriteAllText(File(eSignatureType.Other, index), Read(eSignatureType.Other, index, quote))
            End If
        End Sub

        Private Function InRange(ByVal index As Integer) As Boolean
            Return index >= 1 And index <= Count
        End Function

        Private Function Field(ByVal index As Integer, ByVal item As String) As String
            If Not InRange(index) Then Return ""
            Return mSettings.Read("Signature" & index & "." & item)
        End Function

        Private Sub SetField(ByVal index As Integer, ByVal item As String, ByVal value As String)
            mSettings.Save("Signature" & index & "." & item, value)
        End Sub

    End Class

End Namespace
