' Defines MetaInfo, a plain holder for an id with a page title and meta text. Also defines
' StringProcessing, a set of shared, stateless helpers. They trim a file path to its folder, join
' a customer contact row into one comma-separated address line, and pass text through the
' windows-1251 encoding. StringProcessing is declared outside the Data namespace, so it sits at
' the root namespace.
Imports System.Data
Imports System.Data.SqlClient
Imports LanvoLin.Configuration

Imports System.Text

Imports LanvoLin.Data
Imports LanvoLin.Payment
Imports System.Web
Imports System.Web.HttpContext

Namespace Data


    Public Class MetaInfo
        Public Property Id As String
        Public Property Title As String
        Public Property MetaKeywords As String
        Public Property MetaDescription As String
    End Class
End Namespace

Public Class StringProcessing

    Public Shared Function SplitPath(ByVal strPath As String) As String
        Dim newPath As String
        ' Cuts at the last backslash and drops it along with what follows, so "C:\a\b.txt" becomes
        ' "C:\a". With no backslash, LastIndexOf gives -1 and Substring throws
        ' ArgumentOutOfRangeException.
        newPath = strPath.Substring(0, strPath.LastIndexOf("\"))
        Return newPath
    End Function


    ''' <summary>
    ''' Fields are written in the order Country, Zone, City, Zip, Address, Phone, Email. Zone, Zip
    ''' and Phone are skipped when their trimmed value is "-", and the others when it is empty. The
    ''' untrimmed value is what gets written. For example, Country "RU", City "Moscow", Zone, Zip
    ''' and Phone "-", and Address and Email empty give "RU, Moscow".
    ''' </summary>
    Public Shared Function ConvertToLinedAddress(ByVal cc As CustomerContact.CustomerContactRow) As String

        Dim str As String = ""
        ' Starts False and becomes True once the first field is written; it only decides whether a
        ' separator is needed.
        Dim flagfillper As Boolean

        If (cc.Country.Trim() <> "") Then
            str = str + cc.Country
            If flagfillper = False Then
                flagfillper = True
            End If
        End If

        ' Once any field has been written, ", " is appended before each later non-empty field. No
        ' separator follows Email.
        If flagfillper AndAlso cc.Zone.Trim() <> "-" Then
            str = str + ", "
        End If

        If (cc.Zone.Trim() <> "-") Then
            str = str + cc.Zone
            If flagfillper = False Then
                flagfillper = True
            End If
        End If

        If flagfillper AndAlso cc.City.Trim() <> "" Then
            str = str + ", "
        End If

        If (cc.City.Trim() <> "") Then
            str = str + cc.City
            If flagfillper = False Then
                flagfillper = True
            End If
        End If

        If flagfillper AndAlso cc.Zip.Trim() <> "-" Then
            str = str + ", "
        End If

        If (cc.Zip.Trim() <> "-") Then
            str = str + cc.Zip
            If flagfillper = False Then
                flagfillper = True
            End If
        End If

        If flagfillper AndAlso cc.Address.Trim() <> "" Then
            str = str + ", "
        End If

        If (cc.Address.Trim() <> "") Then
            str = str + cc.Address
            If flagfillper = False Then
                flagfillper = True
            End If
        End If

        If flagfillper AndAlso cc.Phone.Trim() <> "-" Then
            str = str + ", "
        End If

        If (cc.Phone.Trim() <> "-") Then
            ' The phone number is preceded by the fixed label "тел. ", unlike every other field.
            str = str + "тел. " + cc.Phone
            If flagfillper = False Then
                flagfillper = True
            End If
        End If

        If flagfillper AndAlso cc.Email.Trim() <> "" Then
            str = str + ", "
        End If

        If (cc.Email.Trim() <> "") Then
            str = str + cc.Email
            If flagfillper = False Then
                flagfillper = True
            End If
        End If

        Return str

    End Function

    ''' <summary>
    ''' Encodes the text as UTF-8 bytes, converts them to windows-1251 and decodes them back into a
    ''' .NET string. Characters with a windows-1251 mapping survive unchanged. Characters without
    ''' one come back as the encoder's replacement character, '?' by default.
    ''' </summary>
    Public Shared Function GetWindows1251(ByVal utfText As String) As String
        Dim encodingDst As Text.Encoding = System.Text.Encoding.GetEncoding("windows-1251")
        Dim encodingSrc As Text.Encoding = System.Text.Encoding.GetEncoding("UTF-8")
        Dim bytesSrc As Byte() = encodingSrc.GetBytes(utfText)
        Dim bytesDst As Byte() = System.Text.Encoding.Convert(encodingSrc, encodingDst, bytesSrc, 0, bytesSrc.Length)
        Return encodingDst.GetString(bytesDst, 0, bytesDst.Length)
    End Function
End Class
