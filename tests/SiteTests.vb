Imports System.Net
Imports Machine

'最新版の取得と、それによる更新の組み立ての規則です。サイトはスタンドインが答えます。
Public Class SiteTests

    Private ReadOnly Site As String = Environment.GetEnvironmentVariable("SITE")
    ''' <summary>
    ''' {0} is the patch number and fills both the folder and the file name. Patch 1 gives
    ''' 9.1.1/misc/AdbeRdrUpd911_all_incr.msp, the same path Publish creates.
    ''' </summary>
    Private Const Patches As String = "https://ardownload.adobe.com/pub/adobe/reader/win/9.x/9.1.{0}/misc/AdbeRdrUpd91{0}_all_incr.msp"

    'ardownload.adobe.com にだけつながらないプロキシです。
    Private Class SilentReaderSite
        Implements IWebProxy

        Private ReadOnly Proxy As IWebProxy = WebRequest.DefaultWebProxy

        Public Property Credentials As ICredentials Implements IWebProxy.Credentials

        Public Function GetProxy(ByVal destination As Uri) As Uri Implements IWebProxy.GetProxy
            ' Requests to the patch host are sent to a local proxy address on port 1, where they
            ' are expected to get no answer. Every other host keeps the proxy already in use.
            Return If(destination.Host = "ardownload.adobe.com", New Uri("http://127.0.0.1:1"), Proxy.GetProxy(destination))
        End Function

        Public Function IsBypassed(ByVal host As Uri) As Boolean Implements IWebProxy.IsBypassed
            ' Nothing is bypassed, so every request goes through GetProxy.
            Return False
        End Function
    End Class

    Private Shared Function WithReaderSiteSilent(ByVal probe As Func(Of Object)) As Object
        Dim Proxy As IWebProxy = WebRequest.DefaultWebProxy
        WebRequest.DefaultWebProxy = New SilentReaderSite()
        Try
            Return probe()
        Finally
            ' The default proxy is shared by the whole process, so it is restored even when the
            ' probe throws.
            WebRequest.DefaultWebProxy = Proxy
        End Try
    End Function

    ''' <summary>
    ''' With 9.1.0 no patches are published and the base release is the latest; with 9.1.3, patches
    ''' 1 to 3 are published.
    ''' </summary>
    <Theory>
    <InlineData("9.1.0")>
    <InlineData("9.1.3")>
    Public Sub LatestReaderIsTheLastPatchFound(ByVal published As String)
        Publish(Site, latestReader:=published)
        Using Program As New Form1()
            Assert.Equal(published, Program.GetLatestAdobeReaderVersion())
        End Using
    End Sub

    <Fact>
    Public Sub LatestReaderIsUnknownWhenThePatchSiteDoesNotAnswer()
        Publish(Site, latestReader:="9.1.3")
        Using Program As New Form1()
            Assert.Equal("-1", WithReaderSiteSilent(Function() Program.GetLatestAdobeReaderVersion()))
        End Using
    End Sub

    <Fact>
    Public Sub CheckUrlExistsTellsFoundNotFoundAndNoAnswer()
        Publish(Site, latestReader:="9.1.1")
        Using Program As New Form1()
            ' With only patch 1 published, patch 1 is found and patch 2 is not, while a silent
            ' host gives error instead of notfound.
            Assert.Equal("found", Program.CheckUrlExists(String.Format(Patches, 1)))
            Assert.Equal("notfound", Program.CheckUrlExists(String.Format(Patches, 2)))
            Assert.Equal("error", WithReaderSiteSilent(Function() Program.CheckUrlExists(String.Format(Patches, 1))))
        End Using
    End Sub

    ''' <summary>
    ''' The same minor (9.1.1 to 9.1.3) needs only a patch. A newer minor needs the installer, and
    ''' also a patch when the latest is above p = 0.
    ''' </summary>
    <Theory>
    <InlineData("8.1.2", "9.1.0", True, False)>
    <InlineData("9.1.1", "9.1.3", False, True)>
    <InlineData("8.1.2", "9.1.3", True, True)>
    Public Sub VersionCheckPlansReaderInstallerOrPatchOrBoth(ByVal installed As String, ByVal latest As String, ByVal installer As Boolean, ByVal patch As Boolean)
        Install(reader:=installed)
        Publish(Site, latestReader:=latest)
        ' VersionCheck is called directly on this thread, so this timer runs inside its boxes.
        ' With no start confirmation, OK answers the result and Texts(1) is the plan that No
        ' declines.
        Using Program As New Form1(), Boxes As New Dialogs(DialogResult.OK, DialogResult.No)
            Program.VersionCheck()
            Assert.Equal(installer, Boxes.Texts(1).Contains("・Readerのインストール"))
            Assert.Equal(patch, Boxes.Texts(1).Contains("・Reader用パッチのインストール"))
        End Using
    End Sub

End Class
