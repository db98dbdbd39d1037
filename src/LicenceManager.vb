' Activates and rechecks a licence by posting the email, product key and product name as JSON to a
' licence server and scanning the text of its reply. ActivateLicenceAsync tries each entry of
' ValidProducts in order through CheckOneProductAsync, and on the first success SaveLicence writes
' the three values to the licence file. CheckSavedLicenceAsync reads that file back and rechecks
' only the saved product. Failures come back as a result or as False, and ActivateLicenceAsync
' uses the shared mismatch message to tell a refusing server apart from one it could not reach.
Option Strict On
Option Explicit On

Imports System.IO
Imports System.Net.Http
Imports System.Text
Imports System.Threading.Tasks

''' <summary>
''' Message holds text for the user on success and failure alike, but ProductName is set only on
''' success.
''' </summary>
Public Class LicenceCheckResult
    Public Property Success As Boolean = False
    Public Property Message As String = ""
    Public Property ProductName As String = ""
End Class

Public Module LicenceManager
    ''' <summary>
    ''' Set only at the end of CheckOneProductAsync, after the server answered without a success.
    ''' ActivateLicenceAsync compares against it to swap in its own wording.
    ''' </summary>
    Private Const LicenceMismatchMessage As String = "The licence did not match this product."

    ''' <summary>
    ''' Tried in this order during activation. The first product the server accepts is the one
    ''' saved.
    ''' </summary>
    Private ReadOnly ValidProducts As String() = {
        "Computer Game Booster Pro - Lifetime",
        "ValdaNix Pro+"
    }

    ''' <summary>
    ''' Overwrites any earlier licence file with one key=value pair per line, in the format
    ''' CheckSavedLicenceAsync parses. The folder is created first so a first run can write the
    ''' file. Nothing is caught here, so a write failure propagates out of ActivateLicenceAsync.
    ''' </summary>
    Private Sub SaveLicence(ByVal CustomerEmail As String, ByVal ProductKey As String, ByVal ProductName As String)
        Directory.CreateDirectory(GlobalVariables.ComputerGameBoosterFolder)
        Using oWriter As New StreamWriter(GlobalVariables.ComputerGameBoosterLicenceFile, False)
            oWriter.WriteLine("email=" & CustomerEmail)
            oWriter.WriteLine("product-key=" & ProductKey)
            oWriter.WriteLine("product=" & ProductName)
        End Using
    End Sub

    ''' <summary>
    ''' Backslashes are escaped before quotes so the backslashes added for quotes are not doubled.
    ''' Line breaks are dropped rather than escaped, so a pasted key "ABCD" plus CR LF is sent as
    ''' "ABCD". A Nothing argument throws, and CheckOneProductAsync's catch turns that into a
    ''' failure message.
    ''' </summary>
    Private Function EscapeJson(ByVal TextValue As String) As String
        Return TextValue.Replace("\", "\\").Replace("""", "\""").Replace(vbCr, "").Replace(vbLf, "")
    End Function

    Public Async Function CheckSavedLicenceAsync() As Task(Of Boolean)
        If Not File.Exists(GlobalVariables.ComputerGameBoosterLicenceFile) Then
            Return False
        End If

        Try
            Dim strEmail As String = ""
            Dim strProductKey As String = ""
            Dim strProductName As String = ""
            Dim strLines As String() = File.ReadAllLines(GlobalVariables.ComputerGameBoosterLicenceFile)

            For Each strLine As String In strLines
                ' Prefixes match case-insensitively, and a later line with the same prefix
                ' overrides an earlier one. "product-key=" does not start with "product=" because
                ' of the hyphen, so no line fills both values.
                If strLine.StartsWith("email=", StringComparison.OrdinalIgnoreCase) Then
                    strEmail = strLine.Substring("email=".Length).Trim
                End If
                If strLine.StartsWith("product-key=", StringComparison.OrdinalIgnoreCase) Then
                    strProductKey = strLine.Substring("product-key=".Length).Trim
                End If
                If strLine.StartsWith("product=", StringComparison.OrdinalIgnoreCase) Then
                    strProductName = strLine.Substring("product=".Length).Trim
                End If
            Next

            ' An empty product key is still sent. Only a missing email or product name skips the
            ' server call.
            If strEmail = "" OrElse strProductName = "" Then
                Return False
            End If

            ' The saved licence counts only while the server still confirms it, so no connection
            ' makes this return False.
            Dim oResult As LicenceCheckResult = Await CheckOneProductAsync(strEmail, strProductKey, strProductName)
            Return oResult.Success
        Catch
            Return False
        End Try
    End Function

    Public Async Function ActivateLicenceAsync(ByVal CustomerEmail As String, ByVal ProductKey As String) As Task(Of LicenceCheckResult)
        Dim oResult As LicenceCheckResult = Nothing

        ' Each product is a separate request, so a key that matches none costs one request per
        ' entry, each bounded by the 15-second timeout.
        For Each strProductName As String In ValidProducts
            oResult = Await CheckOneProductAsync(CustomerEmail, ProductKey, strProductName)

            If oResult.Success Then
                SaveLicence(CustomerEmail, ProductKey, strProductName)
                Return oResult
            End If
        Next

        ' This is reached only when no product matched. A server that could not be asked, or that
        ' timed out, is reported as such; one that answered gets the message below.
        If oResult.Message <> LicenceMismatchMessage Then
            Return oResult
        End If

        ' Reached only after the server answered and refused every product.
        Return New LicenceCheckResult With {
            .Success = False,
            .Message = "The email address or product key could not be verified."
        }
    End Function

    Private Async Function CheckOneProductAsync(ByVal CustomerEmail As String, ByVal ProductKey As String, ByVal ProductName As String) As Task(Of LicenceCheckResult)
        Dim oResult As New LicenceCheckResult

        Try
            Dim strEmail As String = EscapeJson(CustomerEmail)
            Dim strKey As String = EscapeJson(ProductKey)
            Dim strProduct As String = EscapeJson(ProductName)
            Dim strJson As String = "{""email"":""" & strEmail & """,""product_key"":""" & strKey & """,""product"":""" & strProduct & """}"

            Using oClient As New HttpClient
                ' A request running past 15 seconds raises TaskCanceledException, which is
                ' reported below as a slow server.
                oClient.Timeout = TimeSpan.FromSeconds(15)

                Using oContent As New StringContent(strJson, Encoding.UTF8, "application/json")
                    Dim oHttpResponse As HttpResponseMessage = Await oClient.PostAsync("https://valdanix.com/wp-json/sr-license-manager/v1/check-license", oContent)
                    Dim strResponse As String = Await oHttpResponse.Content.ReadAsStringAsync
                    ' Spaces and line breaks are stripped and the text lower-cased so the reply's
                    ' formatting does not matter. For example, {"Valid": true} becomes
                    ' {"valid":true}.
                    Dim strCleanResponse As String = strResponse.Replace(" ", "").Replace(vbCr, "").Replace(vbLf, "").ToLower

                    If oHttpResponse.IsSuccessStatusCode Then
                        ' A plain substring test: either flag set to true anywhere in the reply
                        ' counts. A non-success status skips this test and falls through to the
                        ' mismatch message.
                        If strCleanResponse.Contains("""valid"":true") OrElse strCleanResponse.Contains("""success"":true") Then
                            oResult.Success = True
                            oResult.ProductName = ProductName
                            oResult.Message = "Computer Game Booster Pro has been activated successfully."
                            Return oResult
                        End If
                    End If
                End Using
            End Using
        Catch ex As TaskCanceledException
            oResult.Message = "The licence server took too long to respond."
            Return oResult
        Catch ex As HttpRequestException
            oResult.Message = "Computer Game Booster could not connect to the licence server."
            Return oResult
        Catch
            oResult.Message = "Computer Game Booster could not check the licence."
            Return oResult
        End Try

        ' Reached when the server answered with an error status, or answered without either true
        ' flag.
        oResult.Message = LicenceMismatchMessage
        Return oResult
    End Function

End Module
