' Holds serial-port settings and the config and CSV file paths, and saves and loads the settings
' as XML. All settings are kept as strings in aryValueData, at the positions given by pIndex.
' aryKeyName supplies the XML key at each matching position. Typed properties convert to and from
' those strings. ReadParameter fills the array from the config file, and WriteParameter replaces
' the file with the current array. Both create the file with current values when it is missing.
' Failures return False and leave the exception text in errMessage.
Imports System.IO
Imports System.IO.Ports
Imports System.Xml
Imports System.Reflection

Public Class paramClass

    Private strConfigPath As String = ""
    Private strTmpConfigPath As String = ""
    Private strInCsvPath As String = ""
    Private strOutCsvPath As String = ""
    ''' <summary>
    ''' Each value, 0 through 11, indexes both aryKeyName and aryValueData. Adding a setting means
    ''' extending this enum, both arrays and valParamCount together.
    ''' </summary>
    Private Enum pIndex As Integer
        iPortName = 0
        iBaudRate
        iDataBits
        iParity
        iStopBits
        iHandshake
        iDtrEnable
        iRtsEnable
        iSpaceDisp
        iCodeDisp
        iAllCodeDisp
        iInterval
    End Enum
    ''' <summary>
    ''' Bounds the loops in ReadParameter and NewParameter. It must equal the length of both arrays,
    ''' or those loops miss entries or go out of range.
    ''' </summary>
    Private valParamCount As Integer = 12
    ''' <summary>
    ''' The order must follow pIndex. These strings are the keys written to the file.
    ''' </summary>
    Private aryKeyName As String() = New String() {"PortName", "BaudRate", "DataBits", "Parity", "StopBits", _
                                                   "Handshake", "DtrEnable", "RtsEnable", "SpaceDisp", _
                                                   "CodeDisp", "AllCodeDisp", "Interval"}
    ''' <summary>
    ''' Defaults, in pIndex order. They stay in effect until ReadParameter overwrites them. They are
    ''' also what gets written when no config file exists yet.
    ''' </summary>
    Private aryValueData As String() = New String() {"COM1", "57600", "8", "None", "1", _
                                                     "None", "True", "True", "False", _
                                                     "False", "False", "200"}
    ''' <summary>
    ''' Reset to empty at the start of ReadParameter and WriteParameter. It holds the last exception
    ''' message whenever one of them returns False.
    ''' </summary>
    Private strErrMessage As String = ""

    Public Property ConfigPath() As String
        Get
            Return strConfigPath
        End Get
        Set(ByVal value As String)
            strConfigPath = value
        End Set
    End Property

    Public Property InCsvPath() As String
        Get
            Return strInCsvPath
        End Get
        Set(ByVal value As String)
            strInCsvPath = value
        End Set
    End Property

    Public Property OutCsvPath() As String
        Get
            Return strOutCsvPath
        End Get
        Set(ByVal value As String)
            strOutCsvPath = value
        End Set
    End Property

    Public Property PortName() As String
        Get
            Return aryValueData(pIndex.iPortName)
        End Get
        Set(ByVal value As String)
            aryValueData(pIndex.iPortName) = value
        End Set
    End Property

    Public Property BaudRate() As Integer
        Get
            ' The string is converted only when read. Non-numeric text loaded from the file makes
            ' this getter throw, not ReadParameter.
            Return CInt(aryValueData(pIndex.iBaudRate))
        End Get
        Set(ByVal value As Integer)
            aryValueData(pIndex.iBaudRate) = CStr(value)
        End Set
    End Property

    Public Property DataBits() As Integer
        Get
            Return CInt(aryValueData(pIndex.iDataBits))
        End Get
        Set(ByVal value As Integer)
            aryValueData(pIndex.iDataBits) = CStr(value)
        End Set
    End Property

    Public Property Parity() As Parity
        Get
            ' The comparison ignores case. Any other text, such as "Mark", reads as None. The
            ' setter likewise stores Mark and Space as "None".
            Dim str As String = LCase(aryValueData(pIndex.iParity))

            If str = "odd" Then
                Return Parity.Odd
            ElseIf str = "even" Then
                Return Parity.Even
            End If
            Return Parity.None
        End Get
        Set(ByVal value As Parity)
            Select Case value
                Case Parity.Odd
                    aryValueData(pIndex.iParity) = "Odd"
                Case Parity.Even
                    aryValueData(pIndex.iParity) = "Even"
                Case Else
                    aryValueData(pIndex.iParity) = "None"
            End Select
        End Set
    End Property

    Public Property StopBits() As StopBits
        Get
            Dim str As String = LCase(aryValueData(pIndex.iStopBits))

            ' Only the exact text "2" gives Two. "1.5" reads as One, and the setter writes
            ' anything but Two as "1".
            If str = "2" Then
                Return StopBits.Two
            End If
            Return StopBits.One
        End Get
        Set(ByVal value As StopBits)
            Select Case value
                Case StopBits.Two
                    aryValueData(pIndex.iStopBits) = "2"
                Case Else
                    aryValueData(pIndex.iStopBits) = "1"
            End Select
        End Set
    End Property

    Public Property Handshake() As Handshake
        Get
            Dim str As String = LCase(aryValueData(pIndex.iHandshake))

            ' "rts" in any case is the only value recognized. XOnXOff and the combined modes read
            ' as None and are written back as "None".
            If str = "rts" Then
                Return Handshake.RequestToSend
            End If
            Return Handshake.None
        End Get
        Set(ByVal value As Handshake)
            Select Case value
                Case Handshake.RequestToSend
                    aryValueData(pIndex.iHandshake) = "Rts"
                Case Else
                    aryValueData(pIndex.iHandshake) = "None"
            End Select
        End Set
    End Property

    Public Property DtrEnable() As Boolean
        Get
            ' Only "false", in any case, gives False. Empty text, "0" or any other value reads as
            ' True. SpaceDisp, CodeDisp, AllCodeDisp and RtsEnable follow the same rule.
            Dim str As String = LCase(aryValueData(pIndex.iDtrEnable))

            If str = "false" Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            If value = False Then
                aryValueData(pIndex.iDtrEnable) = "False"
            Else
                aryValueData(pIndex.iDtrEnable) = "True"
            End If
        End Set
    End Property

    Public Property RtsEnable() As Boolean
        Get
            Dim str As String = LCase(aryValueData(pIndex.iRtsEnable))

            If str = "false" Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            If value = False Then
                aryValueData(pIndex.iRtsEnable) = "False"
            Else
                aryValueData(pIndex.iRtsEnable) = "True"
            End If
        End Set
    End Property

    Public Property SpaceDisp() As Boolean
        Get
            Dim str As String = LCase(aryValueData(pIndex.iSpaceDisp))

            If str = "false" Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            If value = False Then
                aryValueData(pIndex.iSpaceDisp) = "False"
            Else
                aryValueData(pIndex.iSpaceDisp) = "True"
            End If
        End Set
    End Property

    Public Property CodeDisp() As Boolean
        Get
            Dim str As String = LCase(aryValueData(pIndex.iCodeDisp))

            If str = "false" Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            If value = False Then
                aryValueData(pIndex.iCodeDisp) = "False"
            Else
                aryValueData(pIndex.iCodeDisp) = "True"
            End If
        End Set
    End Property

    Public Property AllCodeDisp() As Boolean
        Get
            Dim str As String = LCase(aryValueData(pIndex.iAllCodeDisp))

            If str = "false" Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            If value = False Then
                aryValueData(pIndex.iAllCodeDisp) = "False"
            Else
                aryValueData(pIndex.iAllCodeDisp) = "True"
            End If
        End Set
    End Property

    Public Property Interval() As Integer
        Get
            ' No range check is applied. The value comes back exactly as stored, with a default of
            ' 200.
            Return CInt(aryValueData(pIndex.iInterval))
        End Get
        Set(ByVal value As Integer)
            aryValueData(pIndex.iInterval) = CStr(value)
        End Set
    End Property

    Public ReadOnly Property errMessage() As String
        Get
            Return strErrMessage
        End Get
    End Property

    Public Function ReadParameter() As Boolean
        Dim i As Integer
        Dim docXml As XmlDocument
        Dim node As XmlNode
        Dim nodepath As String

        strErrMessage = ""
        ' A missing file is not an error. The current values, normally the defaults, are written
        ' out, and the method returns True.
        If Not System.IO.File.Exists(strConfigPath) Then
            If Not NewParameter() Then
                Return False
            End If
        Else
            docXml = New XmlDocument
            Try
                Call docXml.Load(strConfigPath)
            Catch ex As Exception
                strErrMessage = ex.Message
                Return False
            End Try
            ' A key absent from the file keeps its current value. If a key appears twice,
            ' SelectSingleNode takes the first match.
            For i = 0 To valParamCount - 1
                'XMLファイルから値を取得する
                nodepath = "configuration/serialSettings/param[@key='" & aryKeyName(i) & "']"
                node = docXml.SelectSingleNode(nodepath)
                If Not node Is Nothing Then
                    aryValueData(i) = node.Attributes.GetNamedItem("value").Value
                End If
            Next
        End If

        Return True
    End Function

    Public Function WriteParameter() As Boolean
        strErrMessage = ""
        If Not System.IO.File.Exists(strConfigPath) Then
            If Not NewParameter() Then
                Return False
            End If
        Else
            ' File.Move throws if the destination exists, so a tmp.config left by an interrupted
            ' earlier write is removed first.
            If System.IO.File.Exists(strTmpConfigPath) Then
                Try
                    System.IO.File.Delete(strTmpConfigPath)
                Catch ex As Exception
                    strErrMessage = ex.Message
                    Return False
                End Try
            End If
            'リネーム Config->tmp
            Try
                ' The old file survives as tmp.config until the new one is saved. If NewParameter
                ' then fails, the method returns False with the previous settings still in
                ' tmp.config.
                System.IO.File.Move(strConfigPath, strTmpConfigPath)
            Catch ex As Exception
                strErrMessage = ex.Message
                Return False
            End Try

            ' Writes the whole in-memory set to strConfigPath, replacing content rather than
            ' merging into the old file.
            If Not NewParameter() Then
                Return False
            End If

            'tmp削除
            Try
                System.IO.File.Delete(strTmpConfigPath)
            Catch ex As Exception
                strErrMessage = ex.Message
                Return False
            End Try
        End If
        Return True
    End Function

    ''' <summary>
    ''' Builds a fresh document containing an XML declaration and configuration/serialSettings. Each
    ''' index adds one param element, for example key "BaudRate" with value "57600". Save overwrites
    ''' strConfigPath. ReadParameter's XPath relies on exactly this layout.
    ''' </summary>
    Private Function NewParameter() As Boolean
        Dim docXml As New XmlDocument
        Dim declXml As XmlDeclaration
        Dim paramElm As XmlElement
        Dim xmlnode As XmlNode
        Dim i As Integer

        declXml = docXml.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        'XmlDeclarationオブジェクトをドキュメントに追加
        docXml.AppendChild(declXml)
        'ルート要素を追加
        docXml.AppendChild(docXml.CreateElement("configuration"))

        'パラメータデータ書き込んで行く
        xmlnode = docXml("configuration")
        xmlnode.AppendChild(docXml.CreateElement("serialSettings"))
        ' The default indexer returns the first child element with the given name, here the
        ' serialSettings element just added.
        xmlnode = docXml("configuration")("serialSettings")

        For i = 0 To valParamCount - 1
            paramElm = docXml.CreateElement("param")
            'key属性を追加
            Call paramElm.SetAttribute("key", aryKeyName(i))
            'value属性を追加
            Call paramElm.SetAttribute("value", aryValueData(i))
            'XmlElementオブジェクトをドキュメントに追加
            xmlnode.AppendChild(paramElm)
        Next

        Try
            'XMLファイルに書き込む
            Call docXml.Save(strConfigPath)
        Catch ex As Exception
            strErrMessage = ex.Message
            Return False
        End Try

        Return True
    End Function

    Public Sub New()
        Dim asm As [Assembly] = [Assembly].GetExecutingAssembly
        Dim str As String = Path.GetDirectoryName(asm.Location)

        ' ChangeExtension swaps the assembly's extension, so Tool.exe gives Tool.config in the
        ' same folder. The temp and CSV paths are joined to that folder with a backslash.
        strConfigPath = Path.ChangeExtension(asm.Location, ".config")
        strTmpConfigPath = str & "\tmp.config"
        strInCsvPath = str & "\in.csv"
        strOutCsvPath = str & "\out.csv"
    End Sub

End Class
