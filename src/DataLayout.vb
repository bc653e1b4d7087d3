''' <summary>
''' The buffer layout and the state that the modules and forms share. Row r of a buffer (5 to
''' RDstopline) holds radio address (r - 5) * 8: bytes 0 to 3 the header 57 HH LL 08, 4 to 11
''' the data.
''' </summary>
Module DataLayout
    Public Runcode As Boolean
    Public Const RDstopline As Integer = 38
    Public Const PPAddr As Integer = 5

    Public ReadData(0 To RDstopline, 0 To 11) As Byte
    Public CopyReadData(0 To RDstopline, 0 To 11) As Byte
    Public StrWrite(0 To RDstopline) As String
    Public WriteBuf(0 To 212, 0 To 11) As Byte
    Public ComD(0 To 212) As Integer
    Public RRW() As Byte
    Public DatFirstName As String = "Analog1"

    Public PassWordFlag, MIMACLEAR, ReadBeginL As Boolean
    Public RXFQMin, RXFQMax As Single
    Public Com1Max As Integer

    Public LangFlag As Boolean '中文
    Public LangStr(0 To 1422) As String

    Public Sub LangLoad()
        LangFlag = Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName = "zh"
        If LangFlag Then
            LangStr(6) = "提示"
            LangStr(1417) = "握手失败"
            LangStr(1418) = "读取成功"
            LangStr(1419) = "读取失败"
            LangStr(1420) = "写入成功"
            LangStr(1421) = "写入失败"
            LangStr(1422) = "密码错误"
        Else
            LangStr(6) = "Information"
            LangStr(1417) = "Handshake failed"
            LangStr(1418) = "Read finished"
            LangStr(1419) = "Read failed"
            LangStr(1420) = "Write finished"
            LangStr(1421) = "Write failed"
            LangStr(1422) = "Wrong password"
        End If
    End Sub

    Public Sub MsgboxCH(ByVal Prompt As String, ByVal TitleIndex As Integer)
        MessageBox.Show(Prompt, LangStr(TitleIndex))
    End Sub
End Module
