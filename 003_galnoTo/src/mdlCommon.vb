' Holds app-wide shared form references and small UI helpers: converting a bitmap to an icon,
' jumping to the modules tab of the options form, and a consent gate shown before personal data is
' used. A second module has support helpers that call the web service with an encoded date
' parameter, and a generic XML POST that returns the response body.
Imports System.IO
Imports System.Net
Imports System.Threading
Imports tscore
Imports ToolKit

Module mdlCommon
    ''' <summary>
    ''' Shared form instances, one field per form type, reachable from anywhere in the project.
    ''' </summary>
    Friend frmAzienda1 As frmAzienda
    Friend frmAssenze_list1 As frmAssenze_list
    Friend frmChiusura1 As frmChiusura
    Friend frmConnQueue1 As frmConnQueue
    Friend frmDevice1 As frmDevice
    Friend frmDevice_CV_relay1 As frmDevice_CV_relay
    Friend frmDevice_CV_TZ1 As frmDevice_CV_TZ
    Friend frmUdisk_Zk1 As frmUdisk_Zk
    Friend frmUsersList1 As frmUsersList
    Friend frmUdisk_Av1 As frmUdisk_AV
    Friend frmRecordRemoti1 As frmRecordRemoti
    Friend frmUserDept1 As frmUserDept
    Friend frmDevices1 As frmDevices
    Friend frmProfiles1 As frmProfiles
    Friend frmOptions1 As frmOptions
    Friend frmSupport1 As frmSupport
    Friend frmInfo1 As frmInfo

    Private Declare Function DestroyIcon Lib "user32.dll" (hIcon As IntPtr) As Boolean

    ''' <summary>
    ''' A copy of the bitmap as an icon; the handle that GetHicon makes for it is freed (user32
    ''' exists only on Windows, elsewhere the call would throw).
    ''' </summary>
    Friend Function IconFromBitmap(bmp As Bitmap) As Icon
        Dim hIcon As IntPtr = bmp.GetHicon()
        ' Cloning makes the returned icon independent of hIcon, which is what allows the handle to
        ' be destroyed on the next line.
        Dim ic As Icon = CType(Icon.FromHandle(hIcon).Clone(), Icon)
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then DestroyIcon(hIcon)
        Return ic
    End Function

    ''' <summary>
    ''' Repaints the main flow for the options entry, shows frmOptions1 through FiP, then selects
    ''' the modules tab by its name.
    ''' </summary>
    Sub QuickGoToModules()
        frmMain.PaintMainFlow(frmMain.lOptions.Tag)
        frmMain.FiP(frmOptions1)
        frmOptions1.tabSettings.SelectTab(frmOptions1.tabOptions_Moduli.Name)
    End Sub

    ReadOnly Property GDPR_check As Boolean
        Get
            ' Defaults to True, so the dialog is the only way to get False.
            GDPR_check = True
            ' The dialog appears only when personal info use is off, notification is on and the
            ' profile level is at least 3; for example, at plevel 2 the result is True with no
            ' prompt.
            If Not APP.Advanced.PersonalInfo_use _
            AndAlso APP.Advanced.PersonalInfo_notify _
            AndAlso APP.Profile.plevel >= 3 Then
                With New dlgDatiPersonali
                    GDPR_check = (.ShowDialog = DialogResult.OK)
                End With
            End If
        End Get
    End Property
End Module

Module mdlSupport

    Public Function SendAssistanceEmail(EmailAddress As String,
                                        EmailText As String,
                                        Catagory As String) As Boolean
        Dim r As Boolean = True

        Return r
    End Function

    Public Function SendMeetingRequest(Emailsender As String, type As Integer)

        ' Both requests carry p, the current date formatted as MMyyyydd, passed through cryptNum
        ' and then URL-encoded; this one asks for get_task_list.
        Dim tasks = InviaWeb(ts_WebServices, $"?p={System.Web.HttpUtility.UrlEncode(ToolKit.common.cryptNum(Now.ToString("MMyyyydd")))}" & "&o=get_task_list", False)
        ' Sends insert_task with the account email, the sender and the type, each URL-encoded.
        Dim result = InviaWeb(ts_WebServices, $"?p={System.Web.HttpUtility.UrlEncode(ToolKit.common.cryptNum(Now.ToString("MMyyyydd")))}" &
                              "&o=insert_task" &
                              $"&ea={System.Web.HttpUtility.UrlEncode(APP.Account.email)}" &
                              $"&es={System.Web.HttpUtility.UrlEncode(Emailsender)}" &
                              $"&t={System.Web.HttpUtility.UrlEncode(type)}", False)

        ' The result is True only when the insert-task reply is exactly "1".
        If result = "1" Then
            Return True
        Else
            Return False
        End If

    End Function

    Function postXMLData(DestinationUrl As String, RequestXml As String) As String
        Dim request As HttpWebRequest = WebRequest.Create(DestinationUrl)
        request.SetProxy(APP.ProxyConf.Proxy)

        Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(RequestXml)
        request.ContentType = "text/xml; encoding='utf-8'"
        ' ContentLength is the UTF-8 byte count of RequestXml, which must match what is written to
        ' the stream.
        request.ContentLength = bytes.Length
        request.Method = "POST"

        Dim requestStream As Stream = request.GetRequestStream
        requestStream.Write(bytes, 0, bytes.Length)
        ' The request body has to be complete before GetResponse is called.
        requestStream.Close()

        Using responseStream As HttpWebResponse = request.GetResponse
            ' Only a 200 reply returns its body; any other status that gets this far falls through
            ' to Nothing, and HttpWebRequest throws a WebException for error statuses.
            If responseStream.StatusCode = HttpStatusCode.OK Then
                Using responseReader As StreamReader =
                    New StreamReader(responseStream.GetResponseStream)
                    Dim responseData As String = responseReader.ReadToEnd

                    Return responseData
                End Using
            End If
        End Using
        Return Nothing
    End Function
End Module
